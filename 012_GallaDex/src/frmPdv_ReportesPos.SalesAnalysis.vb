' Computes the summary figures for the point-of-sale report form by running a series of scalar SQL
' queries against PdvCta and several views, storing each result in a form-level field.
' Calcular_Conceptos and Calcular_Analisis each point the shared connection cnnBDSum at
' modstrcnnBDPdv, open it, run their queries in order, then close and dispose it. Every query
' falls back to zero or an empty string when it throws or returns no value. Calcular_Analisis
' reads mdec94, which Calcular_Conceptos leaves negated. Both methods write mCtas, mPers, mHom,
' mMuj, mPromCta and mPromPer, so whichever runs last sets those values. The Asignar_vista methods
' each append one row to davPag or davPag2 from staging fields the caller fills first.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits Form

    ''' <summary>
    ''' Gathers the analysis totals in one pass over a single open connection; the outer Try/Finally
    ''' closes and disposes cnnBDSum even if an uncaught error escapes a step.
    ''' </summary>
    Private Sub Calcular_Analisis()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        Try

        '--- totaliza folios y cuentas
        strSum = "SELECT COUNT(PdvCta_Cta) " & _
                 "FROM PdvCta " & _
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' COUNT of a column skips NULLs, so accounts with a NULL PdvCta_Cta are not counted;
            ' the five folio texts in the NOT list are left out of the count, the minimum and the
            ' maximum alike.
            mintFol = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintFol = 0
        End Try

        strSum = "SELECT MIN(PdvCta_FolTxt) " & _
                 "FROM PdvCta " & _
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' MIN on no rows yields DBNull, and the late-bound Trim on it throws, so the catch
            ' leaves an empty string; folios compare as text, so "9" sorts after "10" unless they
            ' have a fixed width.
            mstrFolIni = cmdSum.ExecuteScalar.Trim
        Catch ex As Exception
            mstrFolIni = ""
        End Try

        strSum = "SELECT MAX(PdvCta_FolTxt) " & _
                 "FROM PdvCta " & _
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici' OR PdvCta_FolTxt = 'Certif')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mstrFolFin = cmdSum.ExecuteScalar.Trim
        Catch ex As Exception
            mstrFolFin = ""
        End Try

        ' The average per account below divides by this filtered folio count, not by any vwCta
        ' count.
        mCtas = mintFol

        strSum = "SELECT COUNT(PdvCta_Cta) " & _
                 "FROM PdvCta " & _
                 "WHERE PdvCta_StaAbi = '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaAbi = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintCtaAbi = 0
        End Try

        strSum = "SELECT COUNT(PdvCta_FolTxt) " & _
                 "FROM PdvCta " & _
                 "WHERE PdvCta_FolTxt = 'Cancel'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaCanc = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintCtaCanc = 0
        End Try

        ' NOT on a NULL comparison is unknown in SQL, so rows whose PdvCta_94 is NULL are excluded
        ' along with those equal to '0'.
        strSum = "SELECT COUNT(PdvCta_Cta) " & _
                            "FROM PdvCta " & _
                            "WHERE NOT PdvCta_94 = '0'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCtaCort = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintCtaCort = 0
        End Try

        '--- totaliza venta
        strSum = "SELECT SUM(PdvCta_Sub) " & _
                 "FROM PdvCta " & _
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' SUM over no rows is DBNull; CDec on it throws and the catch sets zero.
            mVtaTot = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mVtaTot = Decimal.Zero
        End Try

        If mCtas = 0 Then
            mPromCta = Decimal.Zero
        Else
            ' Example: mVtaTot 1500 over mCtas 6 gives 250; the guard above avoids dividing by
            ' zero.
            mPromCta = mVtaTot / mCtas
        End If

        ' Cancelled folios are filtered out in the WHERE clause here, whereas Calcular_Conceptos
        ' subtracts a separate Cancel total.
        strSum = "SELECT SUM(aPer) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f") & _
                 " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mPers = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mPers = 0
        End Try

        strSum = "SELECT SUM(aHom) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f") & _
                 " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mHom = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mHom = 0
        End Try

        strSum = "SELECT SUM(aMuj) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f") & _
                 " AND NOT aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mMuj = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mMuj = 0
        End Try

        If mPers = 0 Then
            mPromPer = Decimal.Zero
        Else
            ' Uses the same mVtaTot numerator as the per-account average, so both averages change
            ' together if the sales filter changes.
            mPromPer = mVtaTot / mPers
        End If

        strSum = "SELECT SUM(PdvCta_Not) " & _
                 "FROM PdvCta " & _
                 "WHERE NOT (PdvCta_FolTxt = 'EntEfe' OR PdvCta_FolTxt = 'SalEfe' OR PdvCta_FolTxt = 'Cancel' OR PdvCta_FolTxt = 'Antici')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintNot = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintNot = 0
        End Try

        strSum = "SELECT COUNT(aCta) " & _
                 "FROM vwNotSep"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintNotSep = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintNotSep = 0
        End Try

        strSum = "SELECT SUM(aCan) " & _
                 "FROM vwPsn "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintPluSepNot = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintPluSepNot = 0
        End Try

        ' mdec94 is stored as a negative by Calcular_Conceptos; Math.Abs turns it back into a
        ' positive amount, which depends on that method having run first.
        mdecCortDesc = Math.Abs(mdec94)

        '--- carga davCla, el dataview para las clasificaciones
        strCla = "SELECT PdvTip_Cve AS aCve, PdvTip_Des AS aDes, 0.00 AS aSub " & _
                 "FROM PdvTip"
        ' Every row's aSub starts at 0.00 and is overwritten below from decSubCla by row position.
        Exhibe_Cla()

        '--- limpia arreglo matriz para clasificación
        intI = 0
        ' Resets slots 0 through 5 so totals from an earlier run do not carry over.
        While intI <= 5
            decSubCla(intI) = Decimal.Zero
            intI += 1
        End While

        intSup = 1
        ' Only PLUs whose first character is 1 to 8 are summed; those starting with 0 or 9 are not
        ' added to any classification.
        While intSup <= 8
            strSum = "SELECT SUM(aDscCalc) " & _
                     "FROM VwCdx " & _
                     "WHERE SUBSTRING(aPlu,1,1) = " & PreparaStr(intSup)
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                decSum = CDec(cmdSum.ExecuteScalar)
            Catch ex As Exception
                decSum = Decimal.Zero
            End Try

            Try
                ' The digit at position intSup of mVecSup picks the classification slot; for
                ' example with mVecSup "01234012" and intSup 3, Mid returns "2" and the sum goes
                ' to decSubCla(2). A short string gives "" and a non-digit fails CInt, both
                ' landing in slot 4.
                intCla = CInt(Mid(mVecSup, intSup, 1))
            Catch ex As Exception
                intCla = 4
            End Try
            decSubCla(intCla) += decSum

            intSup += 1
        End While

        '--- totaliza en davCla las clasificaciones
        For intI = 0 To davCla.Count - 1
            Try
                ' If this throws, for example on a NULL description, the next line is skipped and
                ' aSub keeps its 0.00; the loop goes on after the message box.
                davCla(intI)("aDes") = davCla(intI)("aDes").ToUpper
                davCla(intI)("aSub") = decSubCla(intI)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' Only rows 0 to 4 are copied into mDsc1 to mDsc5; a sixth or later row is shown in
            ' the view but kept in no field.
            Select Case intI
                Case 0
                    mDsc1 = CDec(davCla(intI)("aSub"))
                Case 1
                    mDsc2 = CDec(davCla(intI)("aSub"))
                Case 2
                    mDsc3 = CDec(davCla(intI)("aSub"))
                Case 3
                    mDsc4 = CDec(davCla(intI)("aSub"))
                Case 4
                    mDsc5 = CDec(davCla(intI)("aSub"))
            End Select
        Next

        ' This filter is repeated in the next two queries; keep all three identical so the amount,
        ' account count and item count describe the same voided lines.
        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecCanc = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mdecCanc = 0
        End Try

        ' DISTINCT counts an account once however many of its lines match.
        strSum = "SELECT COUNT(DISTINCT(aCta)) " & _
                 "FROM vwCdx " & _
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancCta = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintCancCta = 0
        End Try

        strSum = "SELECT SUM(aCan) " & _
                 "FROM vwCdx " & _
                 "WHERE aVod = 'V' AND aMod = '0' AND NOT SUBSTRING(aPlu, 1, 3) = '889'"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintCancPlu = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintCancPlu = 0
        End Try

        strSum = "SELECT SUM(aExt) " & _
                 "FROM vwTfp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecTransf = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mdecTransf = 0
        End Try

        ' COUNT(aCt1) skips rows where aCt1 is NULL.
        strSum = "SELECT COUNT(aCt1) " & _
                 "FROM vwTfc"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintTransfCta = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintTransfCta = 0
        End Try

        strSum = "SELECT SUM(aCan) " & _
                 "FROM vwTfp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintTransfPlu = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintTransfPlu = 0
        End Try

        mdecProEje = Math.Abs(mdecPro)
        If mdec92 = Decimal.Zero Then
            mdecPorProp = Decimal.Zero
        Else
            ' Example: mdecProEje 50 against mdec92 1000 gives 5; a zero mdec92 returns zero
            ' instead of dividing.
            mdecPorProp = mdecProEje / mdec92 * 100
        End If

        '--- totales de efectivo en cuenta ---
        strSum = "SELECT SUM(aVtaTot) FROM  vwCtaCer"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mImpFolcan = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mImpFolcan = Decimal.Zero
        End Try

        '--- totales de Cuentas Saladas ---
        strSum = "SELECT COUNT(aVtaTot) FROM  vwCtaCer"
        ' COUNT(aVtaTot) and SUM(aVtaTot) both ignore NULLs, so this count covers the same rows as
        ' the amount above.
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mTotFolCan = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mTotFolCan = 0
        End Try

        strSum = "SELECT COUNT(PdvApm_Cta) " & _
                 "FROM PdvApm"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mintFolMod = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mintFolMod = 0
        End Try

        Finally
            ' Runs whether or not the queries failed; Calcular_Conceptos reassigns the connection
            ' string and reopens this same object.
            cnnBDSum.Close()
            cnnBDSum.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Computes the concept totals, head counts, percentages and averages; the percentages and
    ''' averages are based on decTot, which must hold its value before this runs.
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
        ' The absolute value is used for the percentage; example: 30 against decTot 600 gives 5.
        mdec94 = Math.Abs(mdec94)

        If decTot = 0 Then
            mPorCor = 0
        Else
            mPorCor = (mdec94 / decTot) * 100
        End If
        ' Stored negated after the percentage is taken; Calcular_Analisis reverses this with
        ' Math.Abs.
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
        ' The cancelled count is taken over all of vwCta, not under the aStaEsEfe and aFwd filter
        ' of the first query; example: 40 minus 3 gives 37. The person, men and women totals below
        ' follow the same pattern.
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
            ' Example: mHom 30 of mPers 50 gives 60; both percentages share the mPers zero guard.
            mPorHom = (mHom / mPers) * 100
            mPorMuj = (mMuj / mPers) * 100
        End If

        If mCtas = 0 Then
            mPromCta = Decimal.Zero
        Else
            ' Divides decTot, not mVtaTot, so these averages can differ from the ones
            ' Calcular_Analisis stores in the same fields.
            mPromCta = decTot / mCtas
        End If

        If mPers = 0 Then
            mPromPer = Decimal.Zero
        Else
            mPromPer = decTot / mPers
        End If


        ' Lines with a NULL aVod fail the NOT comparison and are excluded as well as voided ones.
        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE aStaAbi = " & PreparaStr("0") & _
                 " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecTotAbi = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mdecTotAbi = Decimal.Zero
        End Try


        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Appends one row to davPag from strNomLx, intCanx and decNetx, which the caller must set
    ''' first; aPlu is left empty and the remaining amount columns start at zero.
    ''' </summary>
    Private Sub Asignar_vista()
        Try
            ' AddNew returns the new row view, and EndEdit commits the values set between
            ' BeginEdit and EndEdit.
            With davPag.AddNew
                .BeginEdit()
                .Item("aPlu") = ""
                .Item("aNoml") = strNomLx
                .Item("aCan") = intCanx
                .Item("aNet") = decNetx
                .Item("aDls") = 0
                .Item("aImp") = 0
                .Item("aCam") = 0
                .Item("aTca") = 0
                .EndEdit()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Asignar_vista but writes into davPag2 and also takes the PLU from strPluX.
    ''' </summary>
    Private Sub Asignar_vista2()
        Try
            With davPag2.AddNew
                .BeginEdit()
                .Item("aPlu") = strPluX
                .Item("aNoml") = strNomLx
                .Item("aCan") = intCanx
                .Item("aNet") = decNetx
                .Item("aDls") = 0
                .Item("aImp") = 0
                .Item("aCam") = 0
                .Item("aTca") = 0
                .EndEdit()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

End Class
