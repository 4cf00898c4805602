' Builds an audit listing of checks: picks the SQL text in strCdx from mSel, mAut, mEmp and mCaj,
' sets modRep, intOpc and mOpc, and then calls Exhibe_Ctas. After that call it works on the rows
' in dasCdx and davCdx. For rows with an empty aFolTxt, it replaces aVtaTot with the sum of that
' check's non-voided items in vwCdx. It then runs several scalar totals over one shared
' connection: mdecTotCob, mdecTotAbi and mdec97. A last pass sets cancelled totals to zero and,
' when mOpc is 4, fills aHorTot with each check's elapsed time and mPrm with the average time per
' row.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything after Exhibe_Ctas reads davCdx and dasCdx as they stand after that call. The
    ''' summary totals never use mEmp or mCaj, so they always cover every open check, whichever
    ''' branch built strCdx.
    ''' </summary>
    Private Sub Exhibe_AudCtas()
        ' mSel 4 queries PdvCta directly and never assigns mOpc. Branches 5 and the final Else set
        ' mOpc to 1, so the elapsed-time pass further down can only run on the mSel 4 path, with
        ' mOpc keeping whatever value it already had.
        If mSel = 4 Then
            modRep = 62
            ' When mAut is "9", the list covers every employee. Any other value narrows it to
            ' checks whose PdvCta_Abr equals mEmp.
            If mAut = "9" Then
                intOpc = 5
                ' Only open checks (PdvCta_StaAbi = '1') are listed, and folio texts EntEfe,
                ' SalEfe, Antici and Certif are dropped. The LEFT OUTER JOINs keep checks that
                ' have no matching type or employee row, with those columns coming back null.
                ' Derived columns: aVtaTot = Sub + Iva, aVtaNet = Sub + Iva - 94, aEfeNet = 91 +
                ' Cam, aMuj = Per - Hom. aMinEsp and aHorTot are '-' placeholders, and aHorTot may
                ' be overwritten later.
                strCdx = "SELECT  PdvCta.PdvCta_Con AS aCon, " & _
                                                    "PdvCta.PdvCta_Hor AS aHor, " & _
                                                    "PdvCta.PdvCta_Fec AS aFec, " & _
                                                    "PdvCta.PdvCta_Pos AS aPos, " & _
                                                    "PdvCta.PdvCta_Cta AS aCta, " & _
                                                    "PdvCta.PdvCta_Per AS aPer, " & _
                                                    "PdvCta.PdvCta_Not AS aNot, " & _
                                                    "PdvCta.PdvCta_Abr AS aAbr, " & _
                                                    "PdvCta.PdvCta_Cla AS aCla, " & _
                                                    "PdvCta.PdvCta_Cli AS aCli, " & _
                                                    "PdvCta.PdvCta_Sub AS aSub, " & _
                                                    "PdvCta.PdvCta_Iva AS aIva, " & _
                                                    "PdvCta.PdvCta_Cre AS aCre, " & _
                                                    "PdvCta.PdvCta_Cam AS aCam, " & _
                                                    "PdvCta.PdvCta_Caj AS aCaj, " & _
                                                    "PdvCta.PdvCta_Fol AS aFol, " & _
                                                    "PdvCta.PdvCta_Loc AS aLoc, " & _
                                                    "PdvCta.PdvCta_Hrc AS aHrc, " & _
                                                    "PdvCta.PdvCta_Sta AS aStaCta, " & _
                                                    "PdvEmp.PdvEmp_NomL AS aNomL, " & _
                                                    "PdvEmp.PdvEmp_NomC AS aNomC, " & _
                                                    "PdvEmp.PdvEmp_Sta AS aStaEmp, " & _
                                                    "PdvCta.PdvCta_Env AS aEnv, " & _
                                                    "PdvCta.PdvCta_NomCta AS aNomCta, " & _
                                                    "'-' AS aMinEsp, " & _
                                                    "PdvCta.PdvCta_NumImp AS aNumImp, " & _
                                                    "PdvCta.PdvCta_TipVxt AS aTipVxt, " & _
                                                    "PdvCta.PdvCta_StaAbi AS aStaAbi, " & _
                                                    "PdvCta.PdvCta_FolTxt AS aFolTxt, " & _
                                                    "PdvCta.PdvCta_Dia AS aDia, " & _
                                                    "PdvCta.PdvCta_Pro AS aPro, " & _
                                                    "PdvCta.PdvCta_91 AS a91, " & _
                                                    "PdvCta.PdvCta_92 AS a92, " & _
                                                    "PdvCta.PdvCta_93 AS a93, " & _
                                                    "PdvCta.PdvCta_94 AS a94, " & _
                                                    "PdvCta.PdvCta_95 AS a95, " & _
                                                    "PdvCta.PdvCta_96 AS a96, " & _
                                                    "PdvCta.PdvCta_97 AS a97, " & _
                                                    "PdvCta.PdvCta_98 AS a98, " & _
                                                    "PdvCta.PdvCta_99 AS a99, " & _
                                                    "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, " & _
                                                    "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, " & _
                                                    "PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, " & _
                                                    "PdvCta.PdvCta_Tip AS aTip, " & _
                                                    "PdvTpo.PdvTpo_Des AS aDesTip, " & _
                                                    "PdvCta.PdvCta_Hom AS aHom, " & _
                                                    "PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, " & _
                                                    "PdvCta.PdvCta_Fwd AS aFwd, " & _
                                                    "PdvCta.PdvCta_Nota AS aNota, " & _
                                                    "PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, " & _
                                                    "PdvCta.PdvCta_NumPro AS aNumPro, " & _
                                                    "PdvCta.PdvCta_SubCalc AS aSubCalc, " & _
                                                    "PdvCta.PdvCta_IvaCalc AS aIvaCalc, " & _
                                                    "PdvCta.PdvCta_StaWeb AS aStaWeb, " & _
                                                    "PdvCta.PdvCta_FecImp AS aFecImp, " & _
                                                    "PdvCta.PdvCta_TarCer AS aTarCer, " & _
                                                    "PdvCta.PdvCta_SalCer AS aSalCer, " & _
                                                    "PdvCta.PdvCta_PagCer AS aPagCer, " & _
                                                    "PdvCta.PdvCta_TarPun AS aTarPun, " & _
                                                    "PdvCta.PdvCta_SalPun AS aSalPun, " & _
                                                    "PdvCta.PdvCta_StaMan AS aStaMan, " & _
                                                    "'-' AS aHorTot " & _
                                                    "FROM    PdvCta LEFT OUTER JOIN " & _
                                                    "PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN " & _
                                                    "PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve " & _
                "WHERE   PdvCta.PdvCta_StaAbi = '1' AND (NOT (PdvCta.PdvCta_FolTxt = 'EntEfe' OR PdvCta.PdvCta_FolTxt = 'SalEfe' OR PdvCta.PdvCta_FolTxt = 'Antici' OR PdvCta.PdvCta_FolTxt = 'Certif')) " & _
                "ORDER BY aFolTxt, aCta"
            Else
                ' The column list, joins and exclusions match the unrestricted query above; the
                ' only difference is the added employee filter on PdvCta_Abr.
                strCdx = "SELECT  PdvCta.PdvCta_Con AS aCon, " & _
                                                    "PdvCta.PdvCta_Hor AS aHor, " & _
                                                    "PdvCta.PdvCta_Fec AS aFec, " & _
                                                    "PdvCta.PdvCta_Pos AS aPos, " & _
                                                    "PdvCta.PdvCta_Cta AS aCta, " & _
                                                    "PdvCta.PdvCta_Per AS aPer, " & _
                                                    "PdvCta.PdvCta_Not AS aNot, " & _
                                                    "PdvCta.PdvCta_Abr AS aAbr, " & _
                                                    "PdvCta.PdvCta_Cla AS aCla, " & _
                                                    "PdvCta.PdvCta_Cli AS aCli, " & _
                                                    "PdvCta.PdvCta_Sub AS aSub, " & _
                                                    "PdvCta.PdvCta_Iva AS aIva, " & _
                                                    "PdvCta.PdvCta_Cre AS aCre, " & _
                                                    "PdvCta.PdvCta_Cam AS aCam, " & _
                                                    "PdvCta.PdvCta_Caj AS aCaj, " & _
                                                    "PdvCta.PdvCta_Fol AS aFol, " & _
                                                    "PdvCta.PdvCta_Loc AS aLoc, " & _
                                                    "PdvCta.PdvCta_Hrc AS aHrc, " & _
                                                    "PdvCta.PdvCta_Sta AS aStaCta, " & _
                                                    "PdvEmp.PdvEmp_NomL AS aNomL, " & _
                                                    "PdvEmp.PdvEmp_NomC AS aNomC, " & _
                                                    "PdvEmp.PdvEmp_Sta AS aStaEmp, " & _
                                                    "PdvCta.PdvCta_Env AS aEnv, " & _
                                                    "PdvCta.PdvCta_NomCta AS aNomCta, " & _
                                                    "'-' AS aMinEsp, " & _
                                                    "PdvCta.PdvCta_NumImp AS aNumImp, " & _
                                                    "PdvCta.PdvCta_TipVxt AS aTipVxt, " & _
                                                    "PdvCta.PdvCta_StaAbi AS aStaAbi, " & _
                                                    "PdvCta.PdvCta_FolTxt AS aFolTxt, " & _
                                                    "PdvCta.PdvCta_Dia AS aDia, " & _
                                                    "PdvCta.PdvCta_Pro AS aPro, " & _
                                                    "PdvCta.PdvCta_91 AS a91, " & _
                                                    "PdvCta.PdvCta_92 AS a92, " & _
                                                    "PdvCta.PdvCta_93 AS a93, " & _
                                                    "PdvCta.PdvCta_94 AS a94, " & _
                                                    "PdvCta.PdvCta_95 AS a95, " & _
                                                    "PdvCta.PdvCta_96 AS a96, " & _
                                                    "PdvCta.PdvCta_97 AS a97, " & _
                                                    "PdvCta.PdvCta_98 AS a98, " & _
                                                    "PdvCta.PdvCta_99 AS a99, " & _
                                                    "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva AS aVtaTot, " & _
                                                    "PdvCta.PdvCta_Sub + PdvCta.PdvCta_Iva - PdvCta.PdvCta_94 AS aVtaNet, " & _
                                                    "PdvCta.PdvCta_91 + PdvCta.PdvCta_Cam AS aEfeNet, " & _
                                                    "PdvCta.PdvCta_Tip AS aTip, " & _
                                                    "PdvTpo.PdvTpo_Des AS aDesTip, " & _
                                                    "PdvCta.PdvCta_Hom AS aHom, " & _
                                                    "PdvCta.PdvCta_Per - PdvCta.PdvCta_Hom AS aMuj, " & _
                                                    "PdvCta.PdvCta_Fwd AS aFwd, " & _
                                                    "PdvCta.PdvCta_Nota AS aNota, " & _
                                                    "PdvCta.PdvCta_StaEsEfe AS aStaEsEfe, " & _
                                                    "PdvCta.PdvCta_NumPro AS aNumPro, " & _
                                                    "PdvCta.PdvCta_SubCalc AS aSubCalc, " & _
                                                    "PdvCta.PdvCta_IvaCalc AS aIvaCalc, " & _
                                                    "PdvCta.PdvCta_StaWeb AS aStaWeb, " & _
                                                    "PdvCta.PdvCta_FecImp AS aFecImp, " & _
                                                    "PdvCta.PdvCta_TarCer AS aTarCer, " & _
                                                    "PdvCta.PdvCta_SalCer AS aSalCer, " & _
                                                    "PdvCta.PdvCta_PagCer AS aPagCer, " & _
                                                    "PdvCta.PdvCta_TarPun AS aTarPun, " & _
                                                    "PdvCta.PdvCta_SalPun AS aSalPun, " & _
                                                    "PdvCta.PdvCta_StaMan AS aStaMan, " & _
                                                    "'-' AS aHorTot " & _
                                                    "FROM    PdvCta LEFT OUTER JOIN " & _
                                                    "PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve LEFT OUTER JOIN " & _
                                                    "PdvEmp ON PdvCta.PdvCta_Abr = PdvEmp.PdvEmp_Cve " & _
                                                    "WHERE   PdvCta.PdvCta_StaAbi = '1' AND PdvCta.PdvCta_Abr = " & PreparaStr(mEmp) & _
                "AND (NOT (PdvCta.PdvCta_FolTxt = 'EntEfe' OR PdvCta.PdvCta_FolTxt = 'SalEfe' OR PdvCta.PdvCta_FolTxt = 'Antici' OR PdvCta.PdvCta_FolTxt = 'Certif')) " & _
                "ORDER BY aFolTxt, aCta"
            End If
        ElseIf mSel = 5 Then
            ' Filters vwCta by the cashier value mCaj on aAbr. mAut is not checked in this branch.
            intOpc = 5
            mOpc = 1
            modRep = 6
            strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mCaj) & " ORDER BY aFolTxt, aCta "
        Else
            ' Any mSel other than 4 or 5 lists vwCta for everyone when mAut is "9", and otherwise
            ' only for mEmp. intOpc is set only on the restricted path here.
            mOpc = 1
            modRep = 6
            If mAut = "9" Then
                strCdx = "SELECT * FROM vwCta ORDER BY aFolTxt, aCta"
            Else
                strCdx = "SELECT * FROM vwCta WHERE aAbr = " & PreparaStr(mEmp) & " ORDER BY aFolTxt, aCta"
                intOpc = 5
            End If
        End If
        ' The report selectors and strCdx have to be assigned before this call, since it is the
        ' only place in this method where strCdx is passed on.
        Call Exhibe_Ctas()

        ' A single connection serves the per-row item sums and all five summary scalars. It is
        ' closed before the timing pass, which needs no database access.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' Iterates by the count of davCdx but fetches rows by position from the "tabCdx" table.
        ' Writing to dr1 changes that table row directly. If the fetch throws, dr1 keeps the row
        ' it held before.
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
            Catch ex As Exception

            End Try

            Try
                ' A non-numeric or null aCon gives -1, so the sum query below is run with "-1" as
                ' the pointer.
                mPtr = CInt(dr1("aCon"))
            Catch ex As Exception
                mPtr = -1
            End Try

            Try
                strFol = dr1("aFolTxt").Trim
            Catch ex As Exception
                strFol = ""
            End Try

            ' Only rows without folio text get their total rebuilt. Rows that have text, such as
            ' 'Cancel', keep the query's Sub + Iva value at this point.
            If strFol = "" Then
                ' Adds up the subtotals of the check's item lines in vwCdx, leaving out lines
                ' whose aVod is 'V'. For example, items of 100 and 50 plus a voided 30 give 150. A
                ' null SUM (no lines) or any error gives 0.
                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " & PreparaStr(CStr(mPtr)) & " AND NOT aVod = " & PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim omst As Object = cmdSum.ExecuteScalar()
                    If IsDBNull(omst) Then
                        decTot = 0
                    Else
                        decTot = CDec(omst)
                    End If
                Catch ex As Exception
                    decTot = 0
                End Try
                ' The rebuilt aVtaTot is the item subtotal alone, with no tax added, unlike the
                ' Sub + Iva column from the main query.
                dr1("aVtaTot") = decTot
            End If
        Next

        ' Sum of aSub over open checks whose aStaEsEfe is '0'. Grouping by aStaEsEfe and then
        ' keeping only the '0' group leaves at most one row, so ExecuteScalar returns that sum.
        strSum = "SELECT SUM(aSub) AS aSub, aStaEsEfe FROM  vwCta " & _
                 "WHERE aStaAbi = " & PreparaStr("1") & _
                 "GROUP BY aStaEsEfe " & _
                 "HAVING aStaEsEfe = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' If no group passes the HAVING, ExecuteScalar returns Nothing rather than DBNull, and
            ' CDec(Nothing) evaluates to 0, so the result is 0 either way.
            Dim omst As Object = cmdSum.ExecuteScalar()
            If IsDBNull(omst) Then
                mdecTotCob = 0
            Else
                mdecTotCob = CDec(omst)
            End If
        Catch ex As Exception
            mdecTotCob = 0
        End Try

        ' Same filter as the previous sum, narrowed to checks whose aFolTxt is 'Cancel'. This
        ' gives the cancelled part that is subtracted below.
        strSum = "SELECT     SUM(aSub) AS aSub, aStaEsEfe, aFolTxt FROM         vwCta WHERE     (aStaAbi = '1') GROUP BY aStaEsEfe, aFolTxt HAVING      (aStaEsEfe = '0') AND (aFolTxt = 'Cancel')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim omst As Object = cmdSum.ExecuteScalar()
            If IsDBNull(omst) Then
                decCtaCanc = 0
            Else
                decCtaCanc = CDec(omst)
            End If
        Catch ex As Exception
            decCtaCanc = 0
        End Try

        ' Tax over open checks with aStaEsEfe '0', counting rows whose aFolTxt is null as well as
        ' any text other than 'Cancel'.
        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta " & _
                 "WHERE aStaAbi = " & PreparaStr("1") & _
                 " AND (aFolTxt IS NULL OR aFolTxt <> " & PreparaStr("Cancel") & ") " & _
                 "GROUP BY aStaEsEfe " & _
                 "HAVING aStaEsEfe = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim omst As Object = cmdSum.ExecuteScalar()
            If IsDBNull(omst) Then
                mdecIva = 0
            Else
                mdecIva = CDec(omst)
            End If
        Catch ex As Exception
            mdecIva = 0
        End Try

        ' Collected total is open non-cash-flagged subtotal minus the cancelled part, plus tax.
        ' For example, 1000 - 150 + 160 = 1010. The tax query leaves out checks whose aFolTxt is
        ' 'Cancel', so it excludes the tax of cancelled checks.
        mdecTotCob = mdecTotCob - decCtaCanc + mdecIva

        ' Sum of non-voided item subtotals in vwCdx where aStaAbi is '0'. This is the opposite
        ' status from the open checks ('1') used in the other totals.
        strSum = "SELECT SUM(aSub) FROM vwCdx " & _
                 "WHERE aStaAbi = " & PreparaStr("0") & _
                 " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim omst As Object = cmdSum.ExecuteScalar()
            If IsDBNull(omst) Then
                mdecTotAbi = 0
            Else
                mdecTotAbi = CDec(omst)
            End If
        Catch ex As Exception
            mdecTotAbi = 0
        End Try

        ' Total of column a97 across all open checks, with no aStaEsEfe or folio filter.
        strSum = "SELECT SUM(a97) FROM vwCta " & _
                 "WHERE aStaAbi = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim omst As Object = cmdSum.ExecuteScalar()
            If IsDBNull(omst) Then
                mdec97 = 0
            Else
                mdec97 = CDec(omst)
            End If
        Catch ex As Exception
            mdec97 = 0
        End Try

        ' Each SqlCommand above was built on this connection, so closing it comes after the last
        ' ExecuteScalar.
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' These accumulators are reset on every call, so mPrm shows "00:00" when the timing pass
        ' does not run.
        decPrm = 0
        mPrm = ""
        decTotMin = 0

        ' Works through the view rows by index. Writes made via davCdx(intI) go to the underlying
        ' rows.
        For intI = 0 To davCdx.Count - 1
            Try
                strFolTxt = davCdx(intI)("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try

            ' Cancelled checks show a zero sale total in the listing, after the rebuilding loop
            ' above has left them untouched.
            If strFolTxt = "Cancel" Then
                davCdx(intI)("aVtaTot") = 0
            End If

            ' Both times are read as "HH:MM", with hours taken from characters 1-2 and minutes
            ' from 4-5. If either time is blank or cannot be parsed, aHorTot for that row is set
            ' to an empty string.
            If mOpc = 4 Then
                Try
                    strHor1 = davCdx(intI)("aHor").Trim
                Catch ex As Exception
                    strHor1 = ""
                End Try

                Try
                    strHor2 = davCdx(intI)("aHrc").Trim
                Catch ex As Exception
                    strHor2 = ""
                End Try

                strHrsTra = ""
                Try
                    If strHor1 <> "" AndAlso strHor2 <> "" Then

                        ' Converts each time to decimal hours. For example, "22:30" becomes 22.5
                        ' and "01:15" becomes 1.25.
                        decHor1 = CDec(Mid(strHor1, 1, 2)) + (CDec(Mid(strHor1, 4, 2)) / 60)
                        decHor2 = CDec(Mid(strHor2, 1, 2)) + (CDec(Mid(strHor2, 4, 2)) / 60)

                        ' A start later than the end is taken to mean the span crossed midnight.
                        ' For 22.5 and 1.25 that gives (24 - 22.5) + 1.25 = 2.75 hours. Equal
                        ' times give 0, not 24.
                        If decHor1 > decHor2 Then
                            decHrsTra = (24 - decHor1) + decHor2
                        Else
                            decHrsTra = decHor2 - decHor1
                        End If

                        decHtr = Int(decHrsTra)
                        ' Adding 0.005 absorbs decimal round-off below a whole minute. For
                        ' example, 20 minutes stored as 0.3333… hours times 60 gives 19.99…, which
                        ' would truncate to 19 but becomes 20 with the addition.
                        decMtr = Int(((decHrsTra - Int(decHrsTra)) * 60) + 0.005)
                        ' Left-pads to two digits, so 2 hours and 45 minutes become "02:45".
                        ' Within this loop the hours stay below 24, so the pad count never goes
                        ' negative.
                        strHtr = StrDup(2 - Len(decHtr.ToString), "0") + decHtr.ToString
                        strMtr = StrDup(2 - Len(decMtr.ToString), "0") + decMtr.ToString
                        strHrsTra = strHtr + ":" + strMtr

                        ' The same span computed in whole minutes for the running total, adding
                        ' 1440 when midnight is crossed. For example, 1350 to 75 becomes 1350 to
                        ' 1515, which is 165 minutes.
                        decMin1 = (CDec(Mid(strHor1, 1, 2)) * 60) + CDec(Mid(strHor1, 4, 2))
                        decMin2 = (CDec(Mid(strHor2, 1, 2)) * 60) + CDec(Mid(strHor2, 4, 2))
                        If decMin1 > decMin2 Then
                            decMin2 = decMin2 + 1440
                        End If
                        decTotMin = decTotMin + (decMin2 - decMin1)
                    End If

                Catch ex As Exception

                End Try

                ' The value written here is "" whenever either time was missing or could not be
                ' parsed.
                davCdx(intI)("aHorTot") = strHrsTra
            End If
        Next

        ' The divisor is the number of rows in the view, including rows without times, so those
        ' rows pull the average down. If the division throws, the average is set to 0.
        Try
            decPrm = decTotMin / davCdx.Count
        Catch ex As Exception
            decPrm = 0
        End Try
        ' Splits the average minutes into hours and minutes. For example, 330 minutes over 4 rows
        ' is 82.5, which gives 1 hour and Int(82.5 - 60) = 22 minutes, shown as "01:22".
        decHtr = Fix(decPrm / 60)
        decMtr = Int(decPrm - (decHtr * 60))
        strHtr = StrDup(2 - Len(decHtr.ToString), "0") + decHtr.ToString
        strMtr = StrDup(2 - Len(decMtr.ToString), "0") + decMtr.ToString
        mPrm = strHtr + ":" + strMtr
    End Sub

End Class
