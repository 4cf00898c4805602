' Builds the payment and partial-cut data behind this form's point-of-sale reports. Exhibe_Pagos
' and Rep_27x walk the grouped payment rows, derive a net amount per payment code from the import
' and change columns, and write it back with a dollar amount into aNet and aDls. Rep_27x also
' totals sales by the code's first character, appends tip and change rows, picks the report number
' by the open-account tax total and opens the print form. Calcular_Comision builds the commission
' query text before its two display calls, and Leer_Iva fills the tax view from strIva. Results
' pass through shared fields such as decNet, decDls, davPag and the mod* variables rather than
' return values.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits Form

    ''' <summary>
    ''' Rewrites aNet and aDls on every row already in davPag, so davPag must be loaded before the
    ''' call. One connection serves the per-row rate lookups and is closed and disposed after the
    ''' loop.
    ''' </summary>
    Private Sub Exhibe_Pagos()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        For intI = 0 To davPag.Count - 1

            ' decNet and decDls are shared fields, so they are cleared for each row to keep a
            ' previous row's values from carrying over.
            decNet = 0

            decDls = 0

            Try
                strPluX = CType(davPag.Item(intI)("aPlu"), String)
            Catch ex As Exception
                strPluX = ""
            End Try

            ' A missing or non-numeric aImp or aCam counts as zero, while aTca falls back to 1.
            Try
                decImp = CType(davPag.Item(intI)("aImp"), Decimal)
            Catch ex As Exception
                decImp = 0
            End Try

            Try
                decCam = CType(davPag.Item(intI)("aCam"), Decimal)
            Catch ex As Exception
                decCam = 0
            End Try

            Try
                decTca = CType(davPag.Item(intI)("aTca"), Decimal)
            Catch ex As Exception
                decTca = 1
            End Try

            ' The later Select blocks override the earlier one by prefix. For 91103 with aImp 100
            ' and aCam 20, net is 120. For any 912xx code it is 100 - 20 = 80. For codes 92
            ' through 99 it is the import alone.
            If strPluX <> "" Then

                decDls = 0

                decNet = decImp

                Select Case strPluX

                    Case "91101"

                        decNet = CType(decImp, Decimal)

                    Case "91102"

                        decNet = CType(decImp, Decimal)

                    Case "91103"

                        decNet = CType(decImp + decCam, Decimal)

                End Select

                Select Case Mid(strPluX, 1, 3)

                    Case "912"

                        decNet = CType(decImp - decCam, Decimal)

                End Select

                Select Case Mid(strPluX, 1, 2) 'Comisionable... 

                    Case "92", "93", "94", "95", "96", "97", "98", "99"

                        decNet = CType(decImp, Decimal)

                End Select

            Else

                ' A row without a payment code contributes nothing.
                decNet = 0

                decDls = 0

            End If

            ' Codes starting 91 but not 912 look up the summed PdvPlu_Pre1 of that code as a rate
            ' and divide the net by it, with Math.Round rounding to the nearest whole number
            ' (halves to even). A null sum gives a rate of 0, whose division error leaves decDls
            ' at 0.
            If Mid(strPluX, 1, 3) <> "912" Then

                If Mid(strPluX, 1, 2) = "91" Then

                    strSum = "SELECT SUM(PdvPlu_Pre1) FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
                    cmdSum = New SqlCommand(strSum, cnnBDSum)

                    Try

                        With cmdSum

                            Dim vValTc As Object = .ExecuteScalar()

                            If IsDBNull(vValTc) Then
                                decTc = 0
                            Else
                                decTc = CType(vValTc, Decimal)
                            End If

                        End With

                        Try
                            decDls = Math.Round(decNet / decTc)
                        Catch ex As Exception
                            decDls = 0
                        End Try

                    Catch ex As Exception
                        decDls = 0
                    End Try

                End If

            Else

                decDls = 0

            End If

            davPag.Item(intI)("aNet") = decNet

            ' Whatever was computed above, the aDls stored below is zero for every code except
            ' 91102, whose amount comes from Calcular_Dolares.
            decDls = 0

            'PagoDolares 
            If strPluX = "91102" Then
                Calcular_Dolares()
            End If

            davPag.Item(intI)("aDls") = decDls

        Next
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub
    ''' <summary>
    ''' Reloads davPagD through Leer_PagDls and leaves in decDls the sum of each row's aImp divided
    ''' by its aTca. For example, 200 at 20 and 100 at 25 give 14. Rows whose division fails, such
    ''' as a zero or null rate, are skipped.
    ''' </summary>
    Private Sub Calcular_Dolares()

        Leer_PagDls()

        decDls = 0

        For intJ = 0 To davPagD.Count - 1

            Try
                decDls = decDls + davPagD.Item(intJ)("aImp") / davPagD.Item(intJ)("aTca")
            Catch ex As Exception
                'No importa
            End Try

        Next

    End Sub
    ''' <summary>
    ''' Builds strCms from two flag characters of mVecPdv, then runs Exhibe_Cms and Cargar_Cms in
    ''' that order. Every variant keeps grouped rows with aStaCms '1' and excludes aVod 'V' and aFwd
    ''' 'f'. aCms is always a 0.00 column.
    ''' </summary>
    Private Sub Calcular_Comision()

        ' With position 31 set, aBon is SUM(aCan * aPre9), so 3 units at 5 give 15; otherwise aBon
        ' is 0.00.
        If Mid(mVecPdv, 31, 1) = "1" Then 'Tiene Concentrado de Patines...

            ' Position 23 adds aStaCort to the grouping and keeps only groups with aStaCort '0'.
            If Mid(mVecPdv, 23, 1) = "1" Then 'Tiene Corte de Empleado...

                strCms = "SELECT aAbr, aNomEmpL, aNomEmpC, " &
                         "SUM(aCan) AS aCan, SUM(aSub) AS aSub, " &
                         "0.00 AS aCms, SUM(aCan * aPre9) AS aBon, " &
                         "aStaCms, SUM(aPre9) AS aPre9, aStaCort, aVod, aFwd " &
                         "FROM vwCdx " &
                         "GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCms, aStaCort, aVod, aFwd " &
                         "HAVING aStaCms = " & PreparaStr("1") & " AND aStaCort = " & PreparaStr("0") & " AND " &
                         "NOT aVod = " & PreparaStr("V") & " AND " &
                         "(NOT aFwd = " & PreparaStr("f") & ")"

            Else

                strCms = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, " &
                         "0.00 AS aCms, SUM(aCan * aPre9) AS aBon, " &
                         "aStaCms, SUM(aPre9) AS aPre9, aVod, aFwd " &
                         "FROM vwCdx " &
                         "GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCms, aVod, aFwd " &
                         "HAVING aStaCms = " & PreparaStr("1") & " AND " &
                         "NOT aVod = " & PreparaStr("V") & " AND " &
                         "(NOT aFwd = " & PreparaStr("f") & ")"

            End If

        Else

            If Mid(mVecPdv, 23, 1) = "1" Then 'Tiene Corte de Empleado...

                strCms = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, SUM(aSub) AS aSub, " &
                         "aStaCms, aStaCort, " &
                         "0.00 AS aBon, 0.00 AS aCms, aVod, aFwd " &
                         "FROM vwCdx " &
                         "GROUP BY aAbr, aNomEmpC, aNomEmpL, aStaCms, aStaCort, aVod, aFwd " &
                         "HAVING aStaCms = " & PreparaStr("1") & " AND aStaCort = " & PreparaStr("0") & " " &
                         "AND NOT aVod = " & PreparaStr("V") & " AND " &
                         "(NOT aFwd = " & PreparaStr("f") & ")"

            Else

                strCms = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, SUM(aSub) AS aSub, " &
                         "aStaCms, 0.00 AS aBon, 0.00 AS aCms, aVod, aFwd " &
                         "FROM vwCdx " &
                         "GROUP BY aAbr, aNomEmpC, aNomEmpL, aStaCms, aVod, aFwd " &
                         "HAVING aStaCms = " & PreparaStr("1") & " AND " &
                         "NOT aVod = " & PreparaStr("V") & " AND " &
                         "(NOT aFwd = " & PreparaStr("f") & ")"

            End If

        End If

        Exhibe_Cms()
        Cargar_Cms()

    End Sub
    ''' <summary>
    ''' Produces the day's partial cut. It loads the sales summary and payment rows, derives aNet
    ''' and aDls per payment, adds tip and change rows, chooses the report number and shows the
    ''' print form modally.
    ''' </summary>
    Private Sub Rep_27x()

        'Reporte Corte Parcial del Dia de Hoy...        
        modRep = 15 'Caja

        'Corte de Hoy, del Cajero...
        mEmpleado = ""
        mCorteEmp = ""

        ' Sales are summed per first character of the item code, excluding voided and forwarded
        ' lines. The inner join to PdvPlu counts only codes present there, and aPor is a 0.00
        ' column.
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, " &
                 "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, " &
                 "0.00 AS aPor, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd AS aFwd " &
                 "FROM   PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " &
                 "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Fwd " &
                 "HAVING (NOT (PdvCdx.PdvCdx_Vod = " & PreparaStr("V") & ")) AND (NOT (PdvCdx.PdvCdx_Fwd = " & PreparaStr("f") & ")) " &
                 "ORDER BY aCve"

        Exhibe_Ctas()

        Cargar_Grid()

        ' Only groups with a positive quantity stay visible.
        davCdx.RowFilter = "aCan > 0"

        ' Payments are grouped per code after dropping accounts whose folio text is EntEfe,
        ' Antici, Certif or Cancel. Groups with zero import and codes starting 929 are left out.
        ' aNet and aDls start at 0.00 and are filled by the loop below.
        strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, COUNT(vwPag.aPlu) AS aCan, 0.00 AS aNet, 0.00 AS aDls, " &
                 "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, SUM(vwPag.aTca) AS aTca, SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1 " &
                 "FROM   vwPag INNER JOIN vwCta ON vwPag.aPtr = vwCta.aCon " &
                 "WHERE (NOT (vwCta.aFolTxt = 'EntEfe' OR vwCta.aFolTxt = 'Antici' OR vwCta.aFolTxt = 'Certif' OR vwCta.aFolTxt = 'Cancel')) " &
                 "GROUP BY vwPag.aPlu, vwPag.aNomL, SUBSTRING(vwPag.aPlu, 1, 3) " &
                 "HAVING (NOT (SUM(vwPag.aImp) = '0')) AND (NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) " &
                 "ORDER BY vwPag.aPlu"

        Leer_Pag()

        For intI = 0 To davPag.Count - 1

            decNet = 0

            decDls = 0

            Try
                ' Rows are read by position from the table behind davPag; if the read fails, dr1
                ' keeps the previous row.
                dr1 = dasPag.Tables("tabPag").Rows(intI)
            Catch ex As Exception
            End Try

            Try
                strPluX = CType(dr1("aPlu"), String)
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                decImp = CType(dr1("aImp"), Decimal)
            Catch ex As Exception
                decImp = 0
            End Try

            Try
                decCam = CType(dr1("aCam"), Decimal)
            Catch ex As Exception
                decCam = 0
            End Try

            Try
                decTca = CType(dr1("aTca"), Decimal)
            Catch ex As Exception
                decTca = 1
            End Try

            If strPluX <> "" Then

                decDls = 0

                Select Case strPluX

                    Case "91101"

                        decNet = CType(decImp, Decimal)

                    Case "91102"

                        decNet = CType(decImp, Decimal)

                        Try
                            ' Here the 91102 dollar amount is the net divided by mdecTc,
                            ' unrounded, so 500 at 20 gives 25. A zero mdecTc raises an error and
                            ' gives 0.
                            decDls = decNet / mdecTc
                        Catch ex As Exception
                            decDls = 0
                        End Try

                    Case "91103"

                        decNet = CType(decImp + decCam, Decimal)

                    Case Else

                        'No importa...

                End Select

                Select Case Mid(strPluX, 1, 3)

                    Case "912"

                        decNet = CType(decImp - decCam, Decimal)

                End Select

                Select Case Mid(strPluX, 1, 2) 'Comisionable... 

                    Case "92", "93", "94", "95", "96", "97", "98", "99"

                        decNet = CType(decImp, Decimal)

                End Select

            Else

                decNet = 0

                decDls = 0

            End If

            ' Writes go to the DataRow, so the values show through davPag.
            dr1("aNet") = decNet

            dr1("aDls") = decDls

        Next

        intTip = 1
        int15 = 0

        'Calcular Propinas y Cambios 
        intInd = 0
        Calcular_Pagos()

        ' The tip and change rows are appended only when Calcular_Pagos leaves mdecPagos above
        ' zero. They carry no code and only aNet, taken from mdecPro and mdecCam. A failure adding
        ' the tip row is ignored, while one adding the change row is shown.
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

            Catch ex As Exception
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

            Catch ex As Exception

                MessageBox.Show(ex.Message.ToString)

            End Try

        End If

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' Sums aIva over open accounts with aStaEsEfe '0'. A null result or a failure sets mdecIva
        ' to 0.
        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe " &
                 "FROM  vwCta " &
                 "WHERE aStaAbi = " & PreparaStr("1") &
                 "GROUP BY aStaEsEfe " &
                 "HAVING aStaEsEfe = " & PreparaStr("0")

        cmdSum = New SqlCommand(strSum, cnnBDSum)

        Try
            With cmdSum
                mdecIva = CType(.ExecuteScalar(), Decimal)
            End With
        Catch ex As Exception
            mdecIva = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Any such tax switches the report number from 15 to 40.
        If mdecIva > 0 Then
            modRep = 40
        End If

        ' Both views are handed over through shared module fields before Asigna_Variables and
        ' EntSalEfe run and the print form opens.
        modDataViewPag = davPag

        modDataView = davCdx

        Asigna_Variables()
        'Imprimimos Entradas/Salidas de Efectivo...
        EntSalEfe()

        Dim frmReportes As New frmPdv_ImpReportes

        ' When bolGenRep is set the print form opens minimized, but ShowDialog still blocks until
        ' it closes; the form is disposed afterwards.
        If bolGenRep Then
            frmReportes.WindowState = FormWindowState.Minimized
        End If
        frmReportes.ShowDialog()
        frmReportes.Dispose()

    End Sub
    ''' <summary>
    ''' Fills tabIva in dasIva from the SQL in strIva and exposes it as davIva. dasIva is cleared
    ''' first so repeated calls do not pile up rows. Errors are shown in a message box, and the
    ''' adapter and connection are released in every case.
    ''' </summary>
    Private Sub Leer_Iva()

        Try

            dasIva.Clear()

            cnnBDIva.ConnectionString = modstrcnnBDPdv
            cnnBDIva.Open()

            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDIva)
            dapIva.Fill(dasIva, "tabIva")

            davIva = dasIva.Tables("tabIva").DefaultView

            With dasIva
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapIva.Dispose()
            cnnBDIva.Close()
            cnnBDIva.Dispose()
        End Try

    End Sub 'Lista IVA....            

End Class
