' Builds a point-of-sale summary report by running a series of SQL queries against the database in
' modstrcnnBDPdv, filling shared data views and module-level totals, and then opening
' frmPos_ImpReportes to show them. Rep_27B drives the sequence: item groups, payment rows, extra
' rows for tips and change, scalar sums, commissions, cancellations and cash movements. Results
' reach the print form only through fields such as modDataView, modDataViewPag,
' modDataViewCtaPerCan and modDataViewEsEfe, so each must be assigned before ShowDialog.
' Cancellation figures flow from Calcular_Cancelaciones into CtaPerCan, which appends rows to
' davCan through Asignar_Can.
Partial Public Class frmPos_ReportesPos
    Inherits Form

    Private Sub Rep_27B()
        ' modRep starts at 15 and becomes 40 further down when the summed aIva is positive; the
        ' per-employee share block runs only if mEmpleado is non-empty by that point.
        modRep = 15
        mEmpleado = ""
        mCorteEmp = ""


        ' Groups quantities and subtotals by the first PLU character, so PLUs "10234" and "15000"
        ' both land under aCve "1". The string comparison with '88' also drops every PLU starting
        ' with '9'. Voided 'V' and 'f' lines are excluded, and only groups whose character 47 of
        ' PdvPlu_Vec is '0' are kept.
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, " & _
        "'-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, " & _
        "SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
        "FROM  PdvCdx INNER JOIN " & _
        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
        "WHERE  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88'))  " & _
        "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) " & _
        "AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
        "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), " & _
        "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
        "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
        "ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_Grid()
        ' Hides groups whose summed quantity is zero or negative.
        davCdx.RowFilter = "aCan > 0"

        ' LEE LOS PAGOS
        strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, " & _
        "COUNT(vwPag.aPlu) AS aCan, " & _
        "0.00 AS aNet, 0.00 AS aDls, " & _
        "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, " & _
       "SUM(vwPag.aTca) AS aTca, SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1 " & _
        "FROM   vwPag INNER JOIN " & _
        "vwCta ON vwPag.aPtr = vwCta.aCon " & _
       "WHERE (NOT (vwCta.aFolTxt = 'EntEfe' OR " & _
       "vwCta.aFolTxt = 'Antici' OR vwCta.aFolTxt = 'Certif' OR " & _
                   "vwCta.aFolTxt = 'Cancel')) " & _
        "GROUP BY vwPag.aPlu, vwPag.aNomL, SUBSTRING(vwPag.aPlu, 1, 3) " & _
        "HAVING (NOT (SUM(vwPag.aImp) = '0')) " & _
        "AND (NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) " & _
        "ORDER BY vwPag.aPlu"
        ' The payment query counts and sums payments per PLU. It skips accounts with any of the
        ' four listed aFolTxt values, groups with a zero total and PLUs starting with '929'.
        Leer_Pag()
        Exhibe_Pagos()

        ' calcula pagos
        intTip = 1
        ' These are reset before Calcular_Pagos, whose results mdecPagos, mdecPro and mdecCam are
        ' read right after.
        int15 = 0
        intInd = 0

        Calcular_Pagos()

        ' The tip and change rows carry their amount in aNet and zero elsewhere. They are appended
        ' only when there is a positive payment total.
        If mdecPagos > 0 Then

            Try
                With davPag.AddNew
                    .BeginEdit()
                    .Item("aPlu") = ""
                    .Item("aNoml") = "   Propinas"
                    .Item("aCan") = 0
                    .Item("aNet") = mdecPro
                    .Item("aDls") = 0
                    .Item("aImp") = 0
                    .Item("aCam") = 0
                    .Item("aTca") = 0
                    .EndEdit()
                End With
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try

            Try
                With davPag.AddNew
                    .BeginEdit()
                    .Item("aPlu") = ""
                    .Item("aNoml") = "   Cambio"
                    .Item("aCan") = 0
                    .Item("aNet") = mdecCam
                    .Item("aDls") = 0
                    .Item("aImp") = 0
                    .Item("aCam") = 0
                    .Item("aTca") = 0
                    .EndEdit()
                End With
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try

        End If

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta " & _
        "WHERE aStaAbi = " & PreparaStr("1") & _
        "GROUP BY aStaEsEfe HAVING aStaEsEfe = " & PreparaStr("0")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        ' Each scalar sum falls back to 0 on failure. This includes a NULL sum when no rows match,
        ' because converting DBNull to Decimal throws.
        Try
            mdecIva = cmdSum.ExecuteScalar
        Catch exc As Exception
            mdecIva = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwPag " & _
            " WHERE aPlu = " & PreparaStr("92101")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecTarDeb = cmdSum.ExecuteScalar
        Catch exc As Exception
            mdecTarDeb = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwPag " & _
            " WHERE aPlu = " & PreparaStr("92102")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecTarCre = cmdSum.ExecuteScalar
        Catch exc As Exception
            mdecTarCre = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        If mdecIva > 0 Then modRep = 40

        mCorteEmp = ""

        If mEmpleado <> "" Then
            ' Character 128 of mVecPdv decides whether mdec94 counts. For example, with
            ' mdec91=100, mdec92=50, mdecPro=10, mdec94=20 and mPropPorc=5, flag "1" gives 160 and
            ' a share of 8.00, and any other value gives 180 and 9.00.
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
                    mCorteEmp = mPropDes & "    " & Format(decPago, "##0.00").ToString
                End If
            End If

        End If


        ' PREPARA COMISIONES
        Calcular_Comision()

        ' Sums aCms over every row of davCms. A positive total is then stored as a negative
        ' amount.
        mdecCms = 0
        For intJ = 0 To davCms.Count - 1
            mdecCms += davCms.Item(intJ).Item("aCms")
        Next
        If mdecCms > 0 Then mdecCms = -1 * mdecCms

        modDataViewPag = davPag
        modDataView = davCdx

        Asigna_Variables()
        Calcular_Cancelaciones()

        strCan = "SELECT  '-' As aDes, 0.00 AS aCan, 0.00 AS aTot, " & _
        "'-' AS aVod, '-' AS aPlu "
        Leer_Can() ' carga davCan

        Try
            ' If there is no row to delete, the exception is ignored and the report continues.
            davCan.Delete(0)
        Catch exc As Exception

        End Try


        CtaPerCan()

        modDataViewCtaPerCan = davCan


        ' When character 155 is "1", EntSalEfe runs only for a nonzero mdec97; otherwise it always
        ' runs.
        If Mid(mVecPdv, 155, 1) = "1" Then
            If mdec97 <> 0 Then
                EntSalEfe()
            End If
        Else
            EntSalEfe()
        End If


        modDataViewEsEfe = davEse


        ' The form is modal, and it is disposed once the user closes it.
        Dim f As frmPos_ImpReportes = New frmPos_ImpReportes
        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Rebuilds davCan from strCan after clearing dasCan. The adapter and connection are released
    ''' in every case; on failure the error is shown and davCan keeps its previous view.
    ''' </summary>
    Private Sub Leer_Can()


        Try
            dasCan.Clear()
            cnnBDCan.ConnectionString = modstrcnnBDPdv
            cnnBDCan.Open()

            dapCan.SelectCommand = New SqlClient.SqlCommand(strCan, cnnBDCan)

            dapCan.Fill(dasCan, "tabCan")

            davCan = dasCan.Tables("tabCan").DefaultView

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCan.Dispose()
            cnnBDCan.Close()
            cnnBDCan.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' All three queries use the same filter: voided lines with aMod '0' whose PLU does not start
    ''' with '889'. They give the voided amount, the number of distinct accounts and the voided
    ''' quantity.
    ''' </summary>
    Private Sub Calcular_Cancelaciones()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()


        strSum = "SELECT SUM(aSub) FROM vwCdx " & _
                "WHERE aVod = 'V' AND aMod = '0' " & _
                "AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdecCanc = cmdSum.ExecuteScalar
        Catch exc As Exception
            mdecCanc = 0
        End Try

        strSum = "SELECT COUNT(DISTINCT(aCta)) FROM vwCdx " & _
                "WHERE aVod = 'V' AND aMod = '0' " & _
                "AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mintCancCta = cmdSum.ExecuteScalar
        Catch exc As Exception
            mintCancCta = 0
        End Try

        strSum = "SELECT SUM(aCan) FROM vwCdx " & _
                "WHERE aVod = 'V' AND aMod = '0' " & _
                "AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mintCancPlu = cmdSum.ExecuteScalar
        Catch exc As Exception
            mintCancPlu = 0
        End Try


        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub
    ''' <summary>
    ''' Appends one amount row marked status "1" and two count rows marked "0". The "#,##00.00"
    ''' format turns 1234.5 into "1,234.50" and 5 into "05.00".
    ''' </summary>
    Private Sub CtaPerCan()

        ' cancelaciones
        strNomLx = "CANCELACIONES"
        decCan = 0
        decTot = mdecCanc
        strTot = Format(decTot, "#,##00.00").ToString
        strSta = "1"
        Asignar_Can()

        ' CUENTAS CON PLUS
        strNomLx = "  En cuentas"
        decCan = 0
        decTot = mintCancCta
        strTot = Format(decTot, "#0").ToString
        strSta = "0"
        Asignar_Can()


        ' plus CANCELADOS
        strNomLx = "  Plus cancelados"
        decCan = 0
        decTot = mintCancPlu
        strTot = Format(decTot, "#0").ToString
        strSta = "0"
        Asignar_Can()

    End Sub
    ''' <summary>
    ''' Copies the shared fields set by the caller into a new davCan row. The formatted total goes
    ''' into aPlu, not aTot, and aCan receives decCan, which CtaPerCan always sets to 0.
    ''' </summary>
    Private Sub Asignar_Can()
        Try
            With davCan.AddNew
                .BeginEdit()
                .Item("aDes") = strNomLx
                .Item("aCan") = decCan
                .Item("aPlu") = strTot
                .Item("aVod") = strSta
                .EndEdit()
            End With
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
    End Sub
End Class
