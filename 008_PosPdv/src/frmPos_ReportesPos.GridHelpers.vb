' Loads report data into the form and fills computed columns in the loaded rows. Exhibe_Ctas,
' Exhibe_Cms and Exhibe_Ctas2 each run a stored SQL text against the point-of-sale connection and
' publish the resulting table and its default view in form fields. The Cargar_Grid* methods then
' walk the tabCdx rows that Exhibe_Ctas loaded, so that load must run first. Each Cargar_Grid*
' opens the shared cnnBDSum and cnnBDPlu connections, sets the report total decTotVta, writes
' per-row percentages and other values back into the rows, and then closes both connections.
' Errors inside a row are swallowed so the loop moves on, and a failed SUM or COUNT query in this
' file yields 0.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dasCdx from the query text in strCdx and exposes its table as datCdx and its default
    ''' view as davCdx, which each Cargar_Grid* method reads. The connection string is set again
    ''' before each Open.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            ' A failed query is shown, as in Exhibe_Cms, and davCdx keeps whatever view it held
            ' before.
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                ' davCdx is the table's DefaultView, so values written through it by Cargar_Grid
                ' land in the rows of datCdx.
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs whether or not the query failed. datCdx and davCdx still reference the
            ' table after the data set is disposed here.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same load as Exhibe_Ctas for the query in strCms, publishing datCms and davCms through its
    ''' own connection cnnBDCms.
    ''' </summary>
    Private Sub Exhibe_Cms()
        Try
            cnnBDCms.ConnectionString = modstrcnnBDPdv
            cnnBDCms.Open()
            dapCms.SelectCommand = New SqlClient.SqlCommand(strCms, cnnBDCms)
            dasCms = New DataSet
            dapCms.Fill(dasCms, "tabCms")
            datCms = dasCms.Tables("tabCms")
            If Not dasCms Is Nothing Then
                davCms = New DataView
                davCms = dasCms.Tables("tabCms").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCms.Dispose()
            dasCms.Dispose()
            cnnBDCms.Close()
            cnnBDCms.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same load for strCdx2 into datCdx2 and davCdx2, held apart from the tabCdx data so both
    ''' result sets exist at once.
    ''' </summary>
    Private Sub Exhibe_Ctas2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch ExcepError As Exception
            MessageBox.Show(ExcepError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets each row's share of the total and its description, working through davCdx rows in view
    ''' order. Nothing happens when the view is empty.
    ''' </summary>
    Private Sub Cargar_Grid()
        If davCdx.Count > 0 Then
            ' cnnBDSum and cnnBDPlu are opened before Calcular_Totales and stay open through every
            ' Leer_Plu call in the loop, being closed only after it.
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_Totales()
            For intI = 0 To davCdx.Count - 1
                Try
                    Try
                        Try
                            ' A value that cannot be trimmed, such as a null column, gives an
                            ' empty key instead of ending the row.
                            strCve = davCdx.Item(intI)("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            ' A missing or non-numeric subtotal counts as 0.
                            decTot = davCdx.Item(intI)("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        ' aPor is the row's percentage of decTotVta as it stands after
                        ' Calcular_Totales: a subtotal of 250 against a total of 1000 gives 25. A
                        ' zero total gives 0 instead of dividing.
                        If decTotVta <> 0 Then
                            davCdx.Item(intI)("aPor") = (decTot / decTotVta) * 100
                        Else
                            davCdx.Item(intI)("aPor") = 0
                        End If
                        ' Leer_Plu runs once strCve holds this row's key; the test below reads
                        ' strVecPlu, strDesC and strDes as they stand after it.
                        Leer_Plu()
                        Try
                            ' Or does not short-circuit, so every operand is evaluated. A '1' at
                            ' position 22, 30, 40 or 41 of strVecPlu, or a key starting with 888,
                            ' picks strDesC for both aDes and aNomL. The last operand converts the
                            ' character at position 102 to Boolean, so '1' counts as true and '0'
                            ' as false. Text that does not convert raises an error, and the empty
                            ' Catch swallows it, leaving the row's descriptions as loaded.
                            If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(strCve, 1, 3) = "888" Or Mid(strVecPlu, 102, 1) Then
                                davCdx.Item(intI)("aDes") = strDesC
                                davCdx.Item(intI)("aNomL") = strDesC
                            Else
                                ' Only aDes changes here, and aNomL keeps its loaded value.
                                davCdx.Item(intI)("aDes") = strDes
                            End If
                        Catch ExcepError As Exception
                        End Try
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Works like Cargar_Grid, but Calcular_TotalesSel supplies decTotVta and only aPor is written.
    ''' Rows are taken by position from the tabCdx table, bounded by the view's count, and Leer_Plu
    ''' is not called although cnnBDPlu is opened.
    ''' </summary>
    Private Sub Cargar_GridSel()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_TotalesSel()
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows.Item follows the table's own row order, not any sort applied to davCdx.
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' For each row, looks up the description with Leer_Sku and writes it, then computes aPor
    ''' against the total from Calcular_TotalesSku.
    ''' </summary>
    Private Sub Cargar_GridSku()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_TotalesSku()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Leer_Sku()
                        ' When position 90 of mVecPos is '1', the key is prefixed: key A12 with
                        ' description Shirt yields "A12 Shirt". AndAlso keeps an empty key from
                        ' being prefixed.
                        If Mid(mVecPos, 90, 1) = "1" AndAlso strCve <> "" Then
                            strDes = strCve + " " + strDes
                        End If
                        ' aDes takes whatever strDes currently holds.
                        dr1("aDes") = strDes
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same per-row percentage as Cargar_GridSel, but with the total from Calcular_Totales.
    ''' Leer_Plu is called for each row after aPor is set, though nothing from it is written into
    ''' the row here.
    ''' </summary>
    Private Sub Cargar_GridEmp()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_Totales()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                        Leer_Plu()
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Promoter report: decTotVta comes from Calcular_TotalPromotores. Each row gets its share in
    ''' aPor and, in aCan, the count from Calcular_CanPromotor for its key.
    ''' </summary>
    Private Sub Cargar_GridPromotor()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_TotalPromotores()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                        ' strCve must already hold this row's key, because Calcular_CanPromotor
                        ' binds it as @aNumPro.
                        Calcular_CanPromotor()
                        dr1("aCan") = decTotCan
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the promoter group from mtipRep. 14 sums aSub where character 84 of aVecEmp equals
    ''' PreparaStr("0"), and 15 where it equals PreparaStr("1"). Any other value reuses the text
    ''' strSum last held.
    ''' </summary>
    Private Sub Calcular_TotalPromotores()
        Select Case mtipRep
            Case 14
                strSum = "SELECT SUM(aSub) FROM vwPro WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("0")
            Case 15
                strSum = "SELECT SUM(aSub) FROM vwPro WHERE SUBSTRING(aVecEmp, 84, 1) = " & PreparaStr("1")
        End Select
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no rows returns DBNull, which cannot convert to Decimal, so an empty group
            ' reaches the Catch and the total becomes 0, as a query failure does. cnnBDSum must
            ' already be open, which the caller arranges.
            decTotVta = cmdSum.ExecuteScalar
        Catch ExcepError As Exception
            decTotVta = 0
        End Try
    End Sub

    ''' <summary>
    ''' Counts vwCta rows for the promoter in strCve whose aStaAbi matches PreparaStr("1"). The key
    ''' is passed as a parameter, while the fixed flag is concatenated into the text.
    ''' </summary>
    Private Sub Calcular_CanPromotor()
        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aNumPro = @aNumPro AND aStaAbi = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@aNumPro", strCve)
        Try
            ' COUNT without grouping returns one row, so 0 here means either no matching rows or a
            ' failed query.
            decTotCan = cmdSum.ExecuteScalar
        Catch ExcepError As Exception
            decTotCan = 0
        End Try
    End Sub

    ''' <summary>
    ''' Payment report: the total is the sum of aPro over all of vwPag rather than a Calcular_*
    ''' result. After the row loop it also sets decTotTar and mdecImpDsc.
    ''' </summary>
    Private Sub Cargar_GridPro()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strSum = "SELECT SUM(aPro) FROM vwPag "
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                decTotVta = cmdSum.ExecuteScalar
            Catch ExcepError As Exception
                decTotVta = 0
            End Try
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        Try
                            strCve = dr1("aCve").Trim
                        Catch ExcepError As Exception
                            strCve = ""
                        End Try
                        Try
                            decTot = dr1("aSub")
                        Catch ExcepError As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            dr1("aPor") = (decTot / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            ' decTotTar sums aImp for payments whose aPlu starts with 92, and is 0 when none match
            ' or the query fails.
            strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                decTotTar = cmdSum.ExecuteScalar
            Catch ExcepError As Exception
                decTotTar = 0
            End Try
            ' Abs keeps the amount positive whatever the sign: mdecPro 2000 with mdecCmsDsc 3
            ' gives 60, and -2000 also gives 60.
            mdecImpDsc = System.Math.Abs(mdecPro * (mdecCmsDsc / 100))
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds class rows from eight groups keyed by the first digit of aPlu. It sums quantity and
    ''' subtotal per group, folds the groups into five classes through mVecSup, and then writes the
    ''' class totals into the rows.
    ''' </summary>
    Private Sub Cargar_GridTipo()
        If davCdx.Count > 0 Then
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Calcular_Totales()

            ' Index 0 of the group arrays is unused, since the groups run from 1 to 8.
            For intI = 1 To 8
                decCanSup(intI) = 0
                decSubSup(intI) = 0
            Next
            intSup = 1
            Do While intSup <= 8
                ' Both queries skip voided lines, PLU prefixes 8893, 8894, 8897 and 8898, and
                ' lines whose aFwdCdx matches PreparaStr("f"). The quantity query also keeps only
                ' the group with '0' at position 47 of aVecPlu, so quantity counts only those
                ' items while the subtotal counts all of them.
                strSum = "SELECT SUM(aCan), SUBSTRING(aVecPlu, 47, 1) FROM vwCdx WHERE SUBSTRING(aPlu,1,1) = " + PreparaStr(intSup) + " AND (NOT (aVod = 'V')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND (NOT aFwdCdx = " & PreparaStr("f") & ") GROUP BY SUBSTRING(aVecPlu, 47, 1) HAVING (SUBSTRING(aVecPlu, 47, 1) = '0')"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    ' With no line having '0' at position 47, the grouped query returns no row,
                    ' and the Nothing from ExecuteScalar is stored as 0.
                    decTot = cmdSum.ExecuteScalar
                Catch ExcepError As Exception
                    decTot = 0
                End Try
                decCanSup(intSup) = decTot

                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE SUBSTRING(aPlu,1,1) = " + PreparaStr(intSup) + " AND (NOT (aVod = 'V')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8893')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8894')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8897')) AND (NOT (SUBSTRING(aPlu, 1, 4) = '8898')) AND (NOT aFwdCdx = " & PreparaStr("f") & ")"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ExcepError As Exception
                    decTot = 0
                End Try
                decSubSup(intSup) = decTot
                intSup += 1
            Loop

            For intI = 1 To 5
                decCanCla(intI) = 0
                decSubCla(intI) = 0
            Next
            intSup = 1
            Do While intSup <= 8
                Try
                    ' The digit at position intSup of mVecSup picks the class for group intSup,
                    ' shifted by one so digits 0 to 4 map to classes 1 to 5: with mVecSup
                    ' "01120334", group 3 (digit 1) goes to class 2. A character that does not
                    ' convert, such as the empty text past the end of mVecSup, falls back to 4,
                    ' which is class 5.
                    intCla = Mid(mVecSup, intSup, 1)
                Catch ExcepError As Exception
                    intCla = 4
                End Try
                intCla += 1
                decCanCla(intCla) = decCanCla(intCla) + decCanSup(intSup)
                decSubCla(intCla) = decSubCla(intCla) + decSubSup(intSup)
                intSup += 1
            Loop

            ' Row intI receives class intI + 1, so row 0 shows class 1, row 1 shows class 2, and
            ' so on.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows.Item(intI)
                    Try
                        dr1("aCan") = decCanCla(intI + 1)
                        dr1("aSub") = decSubCla(intI + 1)
                        ' The zero test is on the class subtotal, so an empty class gets 0.
                        ' Otherwise the share uses decTotVta from Calcular_Totales: 300 out of
                        ' 1200 gives 25.
                        If decSubCla(intI + 1) <> 0 Then
                            dr1("aPor") = (decSubCla(intI + 1) / decTotVta) * 100
                        Else
                            dr1("aPor") = 0
                        End If
                    Catch ExcepError As Exception
                    End Try
                Catch ExcepError As Exception
                End Try
            Next
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End If
    End Sub

End Class
