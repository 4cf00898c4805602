' Builds a point-of-sale closing report and then opens the report print form. Rep_55 runs in one
' fixed order: sales grouped by key, class and type views, payments with tips and change rows, one
' header row per payment family, an analysis list of counts and amounts, then a tax lookup, an
' employee share, a commission total and the subtotal/tax/total split. Each step fills shared form
' fields first, either a query string or the strNomLx/strPluX/intCanx/decNetx/strNetx values, and
' then calls a helper that reads them. So the assignments must come before each helper call. Each
' finished DataView is stored in a mod* field before frmPdv_ImpReportes is shown. Leer_PrmPdv
' separately loads the single PdvPrm parameter row into license, server and prior-year sales
' fields.
Imports System.Data.SqlClient
Partial Public Class frmPdv_ReportesPos

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom with no early exit. Later sections depend on totals (mdecPro, mdecCam,
    ''' mdec91 to mdec99, int91 to int99 and others) that the Exhibe_ and Calcular_ calls are
    ''' expected to leave in form fields.
    ''' </summary>
    Private Sub Rep_55()
        ' The wait cursor is set again at several later points because Cursor.Current can revert
        ' once the form processes messages during the long queries.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' For example, mdecTc = 19.5 gives "TC:  19.50".
        mTc = "TC:  " & Format(mdecTc, "##0.00").ToString
        modRep = 67
        mEmpleado = ""
        mCorteEmp = ""

        '---------------------------------------------------------------------------      
        ' Codigos de Efectivo y Tarjetas
        '---------------------------------------------------------------------------

        'Reporte de Vta
        strTip = "SELECT * FROM vwTip "
        Exhibe_Tipos()
        ' Groups sale lines by the first character of the PLU, so PLU 1203 falls under aCve "1".
        ' PLUs whose first two characters compare as '88' or higher, such as 9100, are dropped.
        ' Voided ('V') and 'f'-flagged lines are dropped too, and only items whose PdvPlu_Vec has
        ' '0' at position 47 are kept.
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, " & _
                 "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " & _
                 "0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                 "FROM  PdvCdx INNER JOIN " & _
                 "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                 "WHERE  " & _
                 "(NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))  AND " & _
                 "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                 "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                 "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_Grid()
        ' Hides groups whose summed quantity is zero or negative.
        davCdx.RowFilter = "aCan > 0"
        modDataView = davCdx

        'Reporte de Cla
        strCdx = "SELECT * FROM vwTip "
        Exhibe_Ctas()
        Cargar_GridTipo()
        ' Each row is uppercased inside its own Try, so a row whose aDes cannot be uppercased (for
        ' example a null value) keeps its text and the loop goes on.
        For intI = 0 To davCdx.Count - 1
            Try
                davCdx.Item(intI).Item("aDes") = davCdx.Item(intI).Item("aDes").ToUpper()
            Catch exc As Exception
            End Try
        Next intI
        davCdx.RowFilter = "aCan > 0"
        modDataViewCla = davCdx

        'Reporte de Tip
        strCdx = "SELECT * FROM vwTpo "
        Exhibe_Ctas()
        Cargar_GridTpo()
        For intI = 0 To davCdx.Count - 1
            Try
                davCdx.Item(intI).Item("aDes") = davCdx.Item(intI).Item("aDes").ToUpper()
            Catch exc As Exception
            End Try
        Next intI
        davCdx.RowFilter = "aCan > 0"
        modDataViewTip = davCdx


        '---------------------------------------------------------------------------      
        ' Reporte Pagos
        '---------------------------------------------------------------------------
        ' Leer Plus ficticios y Plus reales a los que se les hizo Pago
        strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, COUNT(vwPag.aPlu) AS aCan, " & _
                 "0.00 AS aNet, 0.00 AS aDls, " & _
                 "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, SUM(vwPag.aTca) AS aTca, " & _
                 "SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1 " & _
                 "FROM   vwPag INNER JOIN " & _
                 "vwCta ON vwPag.aPtr = vwCta.aCon " & _
                 "WHERE (NOT (vwCta.aFolTxt = 'EntEfe' OR " & _
                 "vwCta.aFolTxt = 'Antici' OR " & _
                 "vwCta.aFolTxt = 'Certif' OR " & _
                 "vwCta.aFolTxt = 'Cancel')) " & _
                 "GROUP BY vwPag.aPlu, vwPag.aNomL, SUBSTRING(vwPag.aPlu, 1, 3) " & _
                 "HAVING (NOT (SUM(vwPag.aImp) = '0')) AND (NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) " & _
                 "ORDER BY vwPag.aPlu"
        Leer_Pag()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        mStaDlls = 0
        Exhibe_Pagos()
        intTip = 1
        intInd = 0
        Calcular_Pagos()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The tips and change rows are appended only when mdecPagos is positive, and each one only
        ' when its own amount is nonzero. A failed insert shows its message and the report carries
        ' on.
        If mdecPagos > 0 Then
            'Propinas
            If mdecPro <> 0 Then
                Try
                    With davPag.AddNew
                        .BeginEdit()
                        .Item("aPlu") = ""
                        .Item("aNoml") = "   Propinas"
                        .Item("aCan") = intNumPro
                        .Item("aNet") = mdecPro
                        .Item("aDls") = 0
                        .Item("aImp") = 0
                        .Item("aCam") = 0
                        .Item("aTca") = 0
                        .EndEdit()
                    End With
                Catch exc As System.Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            End If

            'Cambio
            If mdecCam <> 0 Then
                Try
                    With davPag.AddNew
                        .BeginEdit()
                        .Item("aPlu") = ""
                        .Item("aNoml") = "   Cambio"
                        .Item("aCan") = intNumCam
                        .Item("aNet") = mdecCam
                        .Item("aDls") = 0
                        .Item("aImp") = 0
                        .Item("aCam") = 0
                        .Item("aTca") = 0
                        .EndEdit()
                    End With
                Catch exc As System.Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            End If
        End If

        ' Cash net of change and tips, both taken as magnitudes. For example, collected 1000,
        ' change -50 and tips 30 give 1000 - 50 - 30 = 920.
        decEfeTot = mdecEfeCob - System.Math.Abs(mdecCam) - System.Math.Abs(mdecPro)
        modDataViewPag = davPag

        ' Leer Cabeceras 
        strPag2 = "SELECT  '-' As aPlu, '-' As aNomL, 0.00 AS aCan, 0.00 AS aNet, " & _
                  "0.00 AS aDls, 0.00 AS aImp, 0.00 AS aCam, 0.0000 AS aTca, " & _
                  "'-' AS Expr1 "
        Leer_Pag2()

        'Actualizar cabecera Efectivo
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Each block sets the four shared fields and then calls Asignar_vista2, which uses them. A
        ' header is added only when its net amount is nonzero. Codes run 91 to 99 with no 97.
        strNomLx = "EFECTIVO"
        strPluX = "91"
        intCanx = int91
        decNetx = decEfeTot
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Tarjetas
        strNomLx = "TARJETAS"
        strPluX = "92"
        intCanx = int92
        decNetx = mdec92
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Credito
        strNomLx = "CREDITO"
        strPluX = "93"
        intCanx = int93
        decNetx = mdec93
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Cort/Desc y Vuelos
        strNomLx = "CORT/DESC"
        strPluX = "94"
        intCanx = int94
        decNetx = mdec94
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Certificados de Regalo
        strNomLx = "CERTIFICADOS"
        strPluX = "95"
        intCanx = int95
        decNetx = mdec95
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Recompensas
        strNomLx = "RECOMPENSAS"
        strPluX = "96"
        intCanx = int96
        decNetx = mdec96
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Cuartos
        strNomLx = "CUARTOS"
        strPluX = "98"
        intCanx = int98
        decNetx = mdec98
        If decNetx <> 0 Then Asignar_vista2()

        'Actualizar cabecera Vales
        strNomLx = "VALES"
        strPluX = "99"
        intCanx = int99
        decNetx = mdec99
        If decNetx <> 0 Then Asignar_vista2()

        Try
            ' Removes the first row of davPag2. The empty Catch means an empty view causes no
            ' error.
            davPag2.Delete(0)
        Catch exc As System.Exception
        End Try

        modDataViewTipPag = davPag2

        '---------------------------------------------------------------------------      
        ' Reporte Analisis
        '---------------------------------------------------------------------------

        ' Leer Cabeceras
        strAnv = "SELECT  '-' As aCve, '-' As aPlu, '-' As aDes, " & _
                  "0.00 AS aCan, '-' AS aSub, '-' AS aVod, " & _
                  "0.00 AS aTot, 0.00 AS aPor "
        Leer_Anv()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Calcular_Analisis()

        ' Actualizar cabecera del folio
        strNomLx = "FOLIOS"
        strNetx = mintFol.ToString
        Asignar_Anv()
        ' Actualizar Folio Inicial:
        strNomLx = "  Inicial"
        strNetx = mstrFolIni
        Asignar_Anv()
        ' Actualizar Folio Final:
        strNomLx = "  Final"
        strNetx = mstrFolFin
        Asignar_Anv()

        strNomLx = "CUENTAS"
        strNetx = mCtas.ToString
        Asignar_Anv()
        ' Cuentas canceladas
        strNomLx = "  Canceladas totalmente"
        strNetx = mintCtaCanc.ToString
        Asignar_Anv()
        ' Cuentas Cortesia o descuento
        strNomLx = "  Con cortesia o descuento"
        strNetx = mintCtaCort.ToString
        Asignar_Anv()
        ' Actualizar Prom. de Ventas de la linea
        strNomLx = "  Promedio por cuenta"
        strNetx = Format(mPromCta, "##0.00").ToString
        Asignar_Anv()
        ' Actualizar la Cta y Tiempo Promedio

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


        'Actualizar cabecera de personas
        strNomLx = "PERSONAS"
        strNetx = mPers.ToString
        Asignar_Anv()
        'Hombres
        If mMuj > 0 Then
            strNomLx = "  Hombres"
            strNetx = mHom.ToString
            Asignar_Anv()
            'Mujeres
            strNomLx = "  Mujeres"
            strNetx = mMuj.ToString
            Asignar_Anv()
        End If

        ' Actualizar Promedio por personas
        strNomLx = "  Promedio por personas"
        strNetx = Format(mPromPer, "##0.00").ToString
        Asignar_Anv()

        ' Actualizar Cortesias y Descuentos
        strNomLx = "CORTESIAS Y DESCUENTOS"
        strNetx = Format(mdecCortDesc, "##0.00").ToString
        Asignar_Anv()

        'Código de cada descuento
        For intI = 0 To 4
            Try
                strCve = CType(davTip.Item(intI).Item("aCve"), String)
            Catch exc As Exception
                strCve = ""
            End Try
            If strCve <> "" Then
                'Nombre de cada descuento
                Try
                    strNomLx = davTip.Item(intI).Item("aDes").Trim()
                Catch exc As Exception
                    strNomLx = ""
                End Try
                ' Codes "1" to "5" pick the matching mDsc1 to mDsc5 total.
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
        Next intI

        ' Actualizar Cancelaciones
        strNomLx = "CANCELACIONES"
        strNetx = Format(mdecCanc, "##0.00").ToString
        Asignar_Anv()
        strNomLx = "  En cuentas"
        strNetx = mintCancCta.ToString
        Asignar_Anv()
        strNomLx = "  Plus cancelados"
        strNetx = mintCancPlu.ToString
        Asignar_Anv()

        ' Actualizar Transferencias
        strNomLx = "TRANSFERENCIAS"
        strNetx = Format(mdecTransf, "##0.00").ToString
        Asignar_Anv()
        strNomLx = "  Cuentas transferidas"
        strNetx = mintTransfCta.ToString
        Asignar_Anv()
        strNomLx = "  Plus transferidos"
        strNetx = mintTransfPlu.ToString
        Asignar_Anv()

        ' Actualizar propinas
        strNomLx = "PROPINAS"
        strNetx = Format(mdecProEje, "##0.00").ToString
        Asignar_Anv()
        strNomLx = "  Porcentaje en tarjetas"
        ' Rounded to one decimal place before display, so 12.345 shows as "12.3%".
        mdecPorProp = Math.Round(mdecPorProp, 1)
        strNetx = mdecPorProp.ToString & "%"
        Asignar_Anv()

        ' The AUDITORIA section is printed only when there is at least one cancelled folio, a
        ' modified payment form or an open account.
        If mTotFolCan > 0 Or mintFolMod > 0 Or mintCtaAbi > 0 Then
            ' Actualizar Auditoria
            strNomLx = "AUDITORIA"
            strNetx = " "
            Asignar_Anv()
            ' Actualizar Cancelaciones de Folios 
            strNomLx = "  Folios cancelados             " & mTotFolCan.ToString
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
            ' Deletes the first row of davAnv before the view is stored. Any failure is ignored.
            davAnv.Delete(0)
        Catch exc As Exception
        End Try
        modDataViewAnv = davAnv

        '-------------------------------------------------------
        ' Auditoria
        '-------------------------------------------------------
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' Sums aIva over accounts whose aStaAbi is '1', for the aStaEsEfe = '0' group only.
        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta " & _
                 "WHERE aStaAbi = " & PreparaStr("1") & _
                 "GROUP BY aStaEsEfe HAVING aStaEsEfe = " & PreparaStr("0")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' If the query fails, mdecIva is set to 0 and modRep keeps its earlier value of 67.
            mdecIva = cmdSum.ExecuteScalar
        Catch exc As Exception
            mdecIva = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        If mdecIva > 0 Then modRep = 40

        'Emp
        mCorteEmp = ""
        If mEmpleado <> "" Then
            ' Position 128 of mVecPdv decides whether the mdec94 amount counts toward the employee
            ' base. When the flag is "1" it is excluded.
            If Mid(mVecPdv, 128, 1) = "1" Then
                decCorte = mdec91 + mdec92 + mdecPro
            Else
                decCorte = mdec91 + mdec92 + mdecPro + mdec94
            End If
            If decCorte > 0 Then
                ' For example, a base of 2000 with mPropPorc 5 gives 2000 * 5 / 100 = 100.
                decPago = decCorte * (mPropPorc / 100)
                If decCorte = 0 Then
                    mCorteEmp = ""
                Else
                    mCorteEmp = mPropDes + "    " + Format(decPago, "##0.00").ToString
                End If
            End If
        End If

        'Comisión
        Calcular_Comision()
        mdecCms = 0
        ' Adds up aCms over every row of davCms. A positive sum is then negated so the commission
        ' shows as a deduction.
        For intJ = 0 To davCms.Count - 1
            mdecCms += davCms.Item(intJ).Item("aCms")
        Next intJ
        If mdecCms > 0 Then
            mdecCms = -1 * mdecCms
        End If

        'IVA
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecSub = decSubVtax - Math.Abs(mdec94)
            mdecIvaT = decTotIvax
            mdecTot = mdecSub + mdecIvaT
        Else
            decSubNet = decSubVtax - Math.Abs(mdec94)
            mdecSub = decSubNet / (1 + (mPorIva / 100))
            mdecIvaT = decSubNet - mdecSub
            mdecTot = decSubNet
        End If

        ' Calcular_Analisis runs again here, after the tax and total fields above have been set.
        Calcular_Analisis()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmv As New frmPdv_ImpReportes
        ' When bolGenRep is set, the print form opens minimized. ShowDialog blocks until the form
        ' closes, and the form is then disposed.
        If bolGenRep Then frmv.WindowState = FormWindowState.Minimized
        frmv.ShowDialog()
        frmv.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the PdvPrm row with key 0001 and reads columns by position. Each read has its own
    ''' fallback, so one bad or null column does not stop the others from loading.
    ''' </summary>
    Private Sub Leer_PrmPdv()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' These are cleared before the query, so a missing row leaves them empty rather than
            ' holding old values.
            strLicAnv = ""
            strSvrSql = ""

            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            'Leer Parámetros en pantalla (barra)
            If darPdv.HasRows Then
                If darPdv.Read Then

                    Try
                        strSvrSql = darPdv.GetString(67).Trim
                    Catch exc As Exception
                        strSvrSql = ""
                    End Try

                    Try
                        mVecLic = darPdv.GetString(75)
                    Catch exc As Exception
                        ' The fallback is 90 spaces, so the Mid call below still has characters to
                        ' read at positions 37 to 42 and yields an empty license code after Trim.
                        mVecLic = StrDup(90, " ")
                    End Try
                    Try
                        ' The license code is the six characters starting at position 37 of
                        ' mVecLic, trimmed.
                        strLicAnv = Mid(mVecLic, 37, 6).Trim
                    Catch exc As Exception
                        strLicAnv = ""
                    End Try

                    Try
                        ' Columns 80, 82, 83 and 84 hold the prior-year sales amounts. Each one
                        ' falls back to 0 when it cannot be read as a decimal.
                        mdecVtaUltAno = darPdv.GetDecimal(80)
                    Catch exc As Exception
                        mdecVtaUltAno = 0
                    End Try

                    Try
                        mdecVtaUltAno2 = darPdv.GetDecimal(82)
                    Catch exc As Exception
                        mdecVtaUltAno2 = 0
                    End Try

                    Try
                        mdecVtaUltAno3 = darPdv.GetDecimal(83)
                    Catch exc As Exception
                        mdecVtaUltAno3 = 0
                    End Try

                    Try
                        mdecVtaUltAno4 = darPdv.GetDecimal(84)
                    Catch exc As Exception
                        mdecVtaUltAno4 = 0
                    End Try

                End If

            End If
        Catch Exp As System.Exception
            ' A failure in opening or querying shows its message and ends the method. Fields read
            ' before the failure keep their new values.
            MessageBox.Show(Exp.Message.ToString)
        Finally
            ' Cleanup runs on every path. The command and reader are checked for Nothing because
            ' an early failure may leave them unset, and the connection is closed and disposed
            ' last.
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

End Class
