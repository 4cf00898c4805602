' Builds the account audit listing for the reports form: Exhibe_AudCtas picks the account query in
' strCdx from mOpc and mSel, calls Exhibe_Ctas, then works on the rows it reads afterwards from
' the dataset table "tabCdx" and from davCdx. It recomputes missing sale totals per account from
' vwCdx and gathers summary totals over open accounts into form fields. For the mOpc = 4 audit
' query it also writes each account's elapsed time and an average duration into mPrm. Each
' database read is wrapped so that a failure falls back to 0 or an empty string instead of
' stopping the report.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    Private Sub Exhibe_AudCtas()
        ' mOpc = 4 is tested first, so mSel = 5 only matters otherwise; this branch reads PdvCta
        ' directly, keeps rows whose StaAbi is '1', drops the EntEfe, SalEfe, Antici and Certif
        ' folio texts, and leaves mOpc at 4 so the later loop replaces the '-' returned as
        ' aHorTot.
        If mOpc = 4 Then
            mSel = 62
            strCdx = "SELECT  PdvCta.PdvCta_Con AS aCon, PdvCta.PdvCta_Hor AS aHor, PdvCta.PdvCta_Fec AS aFec, PdvCta.PdvCta_Pos AS aPos, " _
                & "PdvCta.PdvCta_Cta AS aCta, PdvCta.PdvCta_Per AS aPer, PdvCta.PdvCta_Not AS aNot, PdvCta.PdvCta_Abr AS aAbr, " _
                & "PdvCta.PdvCta_Cla AS aCla, PdvCta.PdvCta_Cli AS aCli, PdvCta.PdvCta_Sub AS aSub, PdvCta.PdvCta_Iva AS aIva, " _
                & "PdvCta.PdvCta_Cre AS aCre, PdvCta.PdvCta_Cam AS aCam, PdvCta.PdvCta_Caj AS aCaj, PdvCta.PdvCta_Fol AS aFol, " _
                & "PdvCta.PdvCta_Loc AS aLoc, PdvCta.PdvCta_Hrc AS aHrc, PdvCta.PdvCta_Sta AS aStaCta, PdvEmp.PdvEmp_NomL AS aNomL, " _
                & "PdvEmp.PdvEmp_NomC AS aNomC, PdvEmp.PdvEmp_Sta AS aStaEmp, PdvCta.PdvCta_Env AS aEnv, PdvCta.PdvCta_NomCta AS aNomCta, " _
                & "'-' AS aMinEsp, PdvCta.PdvCta_NumImp AS aNumImp, PdvCta.PdvCta_TipVxt AS aTipVxt, PdvCta.PdvCta_StaAbi AS aStaAbi, " _
                & "PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCta.PdvCta_Dia AS aDia, " _
                & "PdvCta.PdvCta_Pro AS aPro, PdvCta.PdvCta_91 AS a91, PdvCta.PdvCta_92 AS a92, PdvCta.PdvCta_93 AS a93, " _
                & "PdvCta.PdvCta_94 AS a94, PdvCta.PdvCta_95 AS a95, PdvCta.PdvCta_96 AS a96, PdvCta.PdvCta_97 AS a97, " _
                & "PdvCta.PdvCta_98 AS a98, PdvCta.PdvCta_99 AS a99, PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, " _
                & "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, " _
                & "PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCta.PdvCta_Hom AS aHom, PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, " _
                & "PdvCta.PdvCta_Fwd AS aFwd, PdvCta.PdvCta_Nota AS aNota, PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, PdvCta.PdvCta_NumPro AS aNumPro, " _
                & "PdvCta.PdvCta_SubCalc AS aSubCalc, PdvCta.PdvCta_IvaCalc AS aIvaCalc, PdvCta.PdvCta_StaWeb AS aStaWeb, PdvCta.PdvCta_FecImp AS aFecImp, " _
                & "PdvCta.PdvCta_TarCer AS aTarCer, PdvCta.PdvCta_SalCer AS aSalCer, PdvCta.PdvCta_PagCer AS aPagCer, PdvCta.PdvCta_TarPun AS aTarPun, " _
                & "PdvCta.PdvCta_SalPun AS aSalPun, PdvCta.PdvCta_StaMan AS aStaMan, '-' AS aHorTot " _
                & "FROM    PdvCta LEFT OUTER JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN PdvEmp ON " _
                & "PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve WHERE   PdvCta.PdvCta_StaAbi = '1' AND " _
                & "(NOT (PdvCta.PdvCta_FolTxt = 'EntEfe' OR PdvCta.PdvCta_FolTxt = 'SalEfe' OR " _
                & "PdvCta.PdvCta_FolTxt = 'Antici' OR PdvCta.PdvCta_FolTxt = 'Certif')) ORDER BY aFolTxt, aCta"
        ElseIf mSel = 5 Then
            ' Restricts vwCta to accounts whose aAbr matches mCaj; mOpc becomes 1, so no durations
            ' are computed later.
            intOpc = 5
            mOpc = 1
            modRep = 6
            strCdx = "SELECT * FROM vwCta WHERE aAbr = " + PreparaStr(mCaj) + " ORDER BY aFolTxt, aCta "
        Else
            mOpc = 1
            modRep = 6
            ' The default button is No, so pressing Enter keeps the folio-then-account order; Yes
            ' orders by aCon.
            Respuesta = MessageBox.Show("Ordenado por registro ? " + vbCr + vbCr + "Confirmar...", "Ordenado por registro", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Respuesta = vbYes Then
                strCdx = "SELECT * FROM vwCta ORDER BY aCon"
            Else
                strCdx = "SELECT * FROM vwCta ORDER BY aFolTxt, aCta"
            End If
        End If

        ' The loops below read the rows from dasCdx table "tabCdx" and from davCdx after this
        ' call.
        Exhibe_Ctas()

        ' One connection serves all the scalar queries below and is closed after the last one.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' Rows are taken by position from the table while the count comes from davCdx, so both
        ' must list the same rows in the same order.
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
            Catch ex As Exception
            End Try
            Try
                ' aCon is matched against aPtr in vwCdx; -1 is used when it cannot be read.
                mPtr = dr1.Item("aCon")
            Catch ex As Exception
                mPtr = -1
            End Try
            Try

                strFol = dr1.Item("aFolTxt").Trim

            Catch ex As Exception
                strFol = ""
            End Try

            ' Only rows with an empty folio text get aVtaTot recomputed, as the sum of their
            ' non-voided vwCdx subtotals; a failed query stores 0.
            If strFol = "" Then
                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " + PreparaStr(mPtr) + " AND NOT aVod = " + PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1.Item("aVtaTot") = decTot
            End If


        Next
        '*************************************************
        strSum = "SELECT SUM(aSub) AS aSub, aStaEsEfe FROM  vwCta WHERE aStaAbi = " + PreparaStr("1") + "GROUP BY aStaEsEfe HAVING aStaEsEfe = " + PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' Subtotal of open ('1') accounts whose aStaEsEfe is '0'; ExecuteScalar takes the
            ' first column, the sum, of the single group row.
            mdecTotCob = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecTotCob = 0
        End Try
        ''*************************************************
        strSum = "SELECT     SUM(aSub) AS aSub, aStaEsEfe, aFolTxt FROM         vwCta " _
        & "WHERE     (aStaAbi = '1') GROUP BY aStaEsEfe, aFolTxt HAVING      (aStaEsEfe = '0') AND (aFolTxt = 'Cancel')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' Same filter narrowed to folio text 'Cancel', so cancelled accounts can be taken out
            ' of the collected total.
            decCtaCanc = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decCtaCanc = 0
        End Try

        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta WHERE aStaAbi = " + PreparaStr("1") + "GROUP BY aStaEsEfe HAVING aStaEsEfe = " + PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' The IVA is added after cancelled subtotals are removed: a subtotal of 1000, 200
            ' cancelled and 160 IVA leave mdecTotCob at 960.
            mdecIva = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecIva = 0
        End Try
        ''*************************************************
        mdecTotCob = (mdecTotCob - decCtaCanc) + mdecIva
        '*************************************************
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aStaAbi = " + PreparaStr("0") + " AND NOT aVod = " + PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' Sums non-voided vwCdx subtotals where aStaAbi is '0'.
            mdecTotAbi = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecTotAbi = 0
        End Try
        '*************************************************
        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec97 = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdec97 = 0
        End Try
        '*************************************************
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        '***** PARA CALCULAR PROMEDIO *****
        decPrm = 0
        mPrm = ""
        decTotMin = 0

        ' Second pass over the view: cancelled accounts have aVtaTot zeroed, overriding any value
        ' set in the first pass.
        For intI = 0 To davCdx.Count - 1
            Try
                strFolTxt = davCdx.Item(intI).Item("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            If strFolTxt = "Cancel" Then
                davCdx.Item(intI).Item("aVtaTot") = 0
            End If

            ' Durations apply only to the audit query; the other branches set mOpc to 1.
            If mOpc = 4 Then
                Try
                    strHor1 = davCdx.Item(intI).Item("aHor").Trim
                Catch ex As Exception
                    strHor1 = ""
                End Try
                Try
                    strHor2 = davCdx.Item(intI).Item("aHrc").Trim
                Catch ex As Exception
                    strHor2 = ""
                End Try
                strHrsTra = ""
                Try
                    If Not strHor1 = "" AndAlso Not strHor2 = "" Then
                        ' Times are read as "HH:MM", hours at positions 1-2 and minutes at 4-5; a
                        ' close earlier than the open crosses midnight, so open "23:30" and close
                        ' "01:15" give (24 - 23.5) + 1.25 = 1.75 hours, shown as "01:45".
                        decHor1 = CDec(Mid(strHor1, 1, 2)) + (CDec(Mid(strHor1, 4, 2)) / 60)
                        decHor2 = CDec(Mid(strHor2, 1, 2)) + (CDec(Mid(strHor2, 4, 2)) / 60)
                        If decHor1 > decHor2 Then
                            decHrsTra = (24 - decHor1) + decHor2
                        Else
                            decHrsTra = decHor2 - decHor1
                        End If
                        decHtr = Int(decHrsTra)
                        ' The 0.005 absorbs decimal remainders such as 44.999 so the minutes do
                        ' not drop by one.
                        decMtr = Int((decHrsTra - Int(decHrsTra)) * 60 + 0.005)
                        strHtr = StrDup(2 - Len(decHtr.ToString), "0") + decHtr.ToString
                        strMtr = StrDup(2 - Len(decMtr.ToString), "0") + decMtr.ToString
                        strHrsTra = strHtr + ":" + strMtr

                        ' Same span in whole minutes for the average: 1410 and 75 wrap to 75 +
                        ' 1440, adding 105.
                        decMin1 = (CDec(Mid(strHor1, 1, 2)) * 60) + CDec(Mid(strHor1, 4, 2))
                        decMin2 = (CDec(Mid(strHor2, 1, 2)) * 60) + CDec(Mid(strHor2, 4, 2))
                        If decMin1 > decMin2 Then
                            decMin2 = decMin2 + 1440
                        End If
                        decTotMin = decTotMin + (decMin2 - decMin1)
                    End If
                Catch ex As Exception
                End Try
                ' A row missing either time, or whose time cannot be parsed, gets an empty
                ' aHorTot.
                davCdx.Item(intI).Item("aHorTot") = strHrsTra
            End If
        Next

        Try
            ' The divisor counts every row, including cancelled ones and those without times; if
            ' the division throws, as with no rows, the average is 0.
            decPrm = decTotMin / davCdx.Count
        Catch ex As Exception
            decPrm = 0
        End Try

        ' Average minutes become "HH:MM": 75 minutes gives Fix(1.25) = 1 hour and 15 minutes,
        ' "01:15".
        decHtr = Fix(decPrm / 60)
        decMtr = Int(decPrm - (decHtr * 60))
        strHtr = StrDup(2 - Len(decHtr.ToString), "0") + decHtr.ToString
        strMtr = StrDup(2 - Len(decMtr.ToString), "0") + decMtr.ToString
        mPrm = strHtr + ":" + strMtr

    End Sub

End Class
