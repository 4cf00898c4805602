' Builds the income report and the sales-audit reports for this form. Each routine sets the report
' selectors modRep and mtipRep and, where it needs new rows, assigns strCdx before calling
' Exhibe_Ctas or Exhibe_AudCtas. It then reads and edits rows through the shared view davCdx,
' computes summary totals into shared fields with scalar queries on cnnBDSum, and hands davCdx to
' frmPdv_ImpReportes through modDataView. Every summing routine sets the connection string, opens
' cnnBDSum, then closes and disposes it, so the order of these helpers matters. Which audit
' variant runs depends on mOpc, mSel and mAut, which the selection dialogs set.
Imports System.Data.SqlClient
Partial Public Class frmPdv_ReportesPos
    Inherits Form

    '---------------------------------------- 14 Reporte de Ingresos
    Private Sub Rep_13()
        ' Both report selectors are set to 11 before the rows are loaded.
        modRep = 11
        mtipRep = 11
        ' Totals quantity and subtotal per employee. It leaves out voided lines ('V'), lines
        ' flagged 'f', and PLU keys whose first two characters compare at or above '88' as
        ' strings, so keys starting with '9' are also dropped. Only items with '0' at position 47
        ' of PdvPlu_Vec are kept. The grouping also includes Vod and Fwd, so one employee can
        ' appear on more than one row. aPor is always 0.00.
        strCdx = "SELECT TOP (100) PERCENT PdvCdx.PdvCdx_Ord AS aCve, PdvEmp.PdvEmp_NomL AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) " & _
        "AS aSub, 0.00 AS aPor, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
        "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve INNER JOIN PdvEmp ON PdvCdx.PdvCdx_Ord = PdvEmp.PdvEmp_Cve WHERE (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
        "(NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (NOT (SUBSTRING(PdvPlu.PdvPlu_Cve, 1, 2) >= '88')) GROUP BY PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Ord, PdvEmp.PdvEmp_NomL, PdvCdx.PdvCdx_Fwd, " & _
        "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') ORDER BY aCve"
        ' strCdx must be assigned before Exhibe_Ctas runs, because that call is what uses the
        ' query text.
        Exhibe_Ctas()
        Cargar_GridEmp()
        modDataView = davCdx
        ' The report form reads modDataView, so it is assigned first. ShowDialog blocks until the
        ' report closes, and only then is the form disposed.
        Dim frmRep As New frmPdv_ImpReportes
        ' When bolGenRep is set, the report window opens minimized.
        If bolGenRep Then frmRep.WindowState = FormWindowState.Minimized
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub

    '---------------------------------------- 39 Reporte de Ventas por HRS
    Private Sub Rep_14()
        ' Runs first so the cancelled-folio count and amount (mMsgFolCan) are ready before any
        ' report is shown.
        Calcular_FoliosCancelados()
        '-----------------------
        Seleccionar_Opcion()
        ' An mOpc of 0 after the option dialog ends the routine without showing a report.
        If mOpc = 0 Then Exit Sub
        '-----------------------
        If mAut = "9" And mSel = 5 And mCaj = "0" Then Exit Sub
        '-----------------------
        Exhibe_AudCtas()
        ' mOpc is checked again after the rows are loaded, and a 0 still aborts.
        If mOpc = 0 Then Exit Sub
        '-----------------------
        For intI = 0 To davCdx.Count - 1
            Try
                ' A missing or null folio text is treated as an empty string.
                strFolTxt = davCdx(intI)("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            Try
                ' Rows marked SalEfe are made negative, so 150 becomes -150. Rows that are already
                ' negative or zero are left as they are, and any error on a row is ignored.
                If strFolTxt = "SalEfe" AndAlso davCdx(intI)("aVtaTot") > 0 Then
                    davCdx(intI)("aVtaTot") = -1 * davCdx(intI)("aVtaTot")
                End If
            Catch ex As Exception

            End Try
        Next

        mtipRep = 0
        ' In mode 5 the cashier name is filled in for each row whose opener (aAbr) differs from
        ' its cashier (aCaj). The name is looked up in davEmp by aCve, and the last match wins. A
        ' row with no match keeps its current aNomC.
        If mSel = 5 Then
            mtipRep = 1
            '-----------------------------
            For intI = 0 To davCdx.Count - 1
                Try
                    If Not (davCdx(intI)("aAbr") = davCdx(intI)("aCaj")) Then
                        Try
                            strEmp = davCdx(intI)("aCaj")
                        Catch ex As Exception
                            strEmp = ""
                        End Try
                        For intJ = 0 To davEmp.Count - 1
                            If davEmp(intJ)("aCve") = strEmp Then
                                davCdx(intI)("aNomC") = davEmp(intJ)("aNomC")
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' If the row comparison fails, the cashier name is blanked.
                    davCdx(intI)("aNomC") = ""
                End Try
            Next
        Else
            ' Outside mode 5, the logged-in employee becomes the cashier whose totals are summed.
            mCaj = mEmp
            mNomCaj = mNomEmpL
        End If
        ' With authority "9", the per-cashier totals are computed only in mode 5. Any other
        ' authority always computes them.
        If mAut = "9" Then
            If mSel = 5 Then
                Calcular_TotInd()
            End If
        Else
            Calcular_TotInd()
        End If
        ' Picks the report layout. Cases 2 and 3 reload davCdx from another view, which replaces
        ' the SalEfe and name edits made above. Case 1 resets mtipRep to 0.
        Select Case mSel
            Case 1 'RepAudVta
                mtipRep = 0
                modRep = 6
            Case 2
                modRep = 49
                strCdx = "SELECT * FROM vwCtaCer "
                Exhibe_Ctas()
            Case 3 'Pagos a cta
                modRep = 50
                strCdx = "SELECT * FROM vwApm "
                Exhibe_Ctas()
            Case 4 'Abierta
                modRep = 62
            Case 5
                modRep = 6
                mtipRep = 1  'rep det
        End Select
        '-----------------------
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        '-----------------------
        If bolGenRep Then frmRep.WindowState = FormWindowState.Minimized
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub
    ''' <summary>
    ''' Only modes 1, 4 and 5 compute anything; other modes leave the totals unchanged. A SUM over
    ''' no rows returns DBNull, so the assignment throws and the catch stores 0. Worked example:
    ''' TotCta 1000, Canc 100 and 97-amount 50 give decTotVta 950. A collected sum of 700 gives
    ''' mdecTotCob 750, so mdecTotAbi is 200.
    ''' </summary>
    Private Sub Calcular_TotInd()
        Select Case mSel
            Case 1, 4, 5 'Cerrada
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()

                strSum = "SELECT SUM(aVtaTot) AS aSub FROM vwCta WHERE aAbr = " & PreparaStr(mCaj)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecTotCta = cmdSum.ExecuteScalar
                Catch ex As Exception
                    mdecTotCta = 0
                End Try

                strSum = "SELECT SUM(aVtaTot) AS aSub FROM vwCta WHERE aAbr = " & PreparaStr(mCaj) & " AND aFolTxt = 'Cancel'"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecCanc = cmdSum.ExecuteScalar
                Catch ex As Exception
                    mdecCanc = 0
                End Try

                strSum = "SELECT SUM(a97) FROM vwCta WHERE aAbr = " & PreparaStr(mCaj)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdec97 = cmdSum.ExecuteScalar
                Catch ex As Exception
                    mdec97 = 0
                End Try

                ' Cancelled folios are removed from the cashier's total before the a97 amounts are
                ' added.
                mdecTotCta -= mdecCanc
                decTotVta = mdecTotCta + mdec97

                strSum = "SELECT SUM(aVtaTot) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND aAbr = " & PreparaStr(mCaj) & " AND NOT aFolTxt = 'Cancel'"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecTotCob = cmdSum.ExecuteScalar
                Catch ex As Exception
                    mdecTotCob = 0
                End Try
                ' a97 is added to the collected total as well, so it cancels out in the open
                ' balance.
                mdecTotCob += mdec97

                mdecTotAbi = decTotVta - mdecTotCob

                cnnBDSum.Close()
                cnnBDSum.Dispose()

        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the totals for every account, not per cashier, and shows the detailed report mode
    ''' 6.
    ''' </summary>
    Private Sub Rep_14x()
        modRep = 6
        Calcular_FoliosCancelados()
        strCdx = "SELECT * FROM vwCta ORDER BY aFolTxt, aCta"
        Exhibe_Ctas()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        '--------------------
        For intI = 0 To davCdx.Count - 1
            Try
                ' Rows are taken from the underlying table by the same index used for the view. If
                ' the fetch fails, dr1 keeps the previous row.
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
            Catch ex As Exception

            End Try
            Try
                mPtr = dr1("aCon")
            Catch ex As Exception
                ' A row without aCon uses -1 as its pointer.
                mPtr = -1
            End Try
            Try
                strFol = dr1("aFolTxt")
            Catch ex As Exception
                strFol = ""
            End Try
            ' Only rows with no folio text get aVtaTot rebuilt, from the sum of their non-voided
            ' line subtotals in vwCdx.
            If strFol = "" Then
                strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decTot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decTot = 0
                End Try
                dr1("aVtaTot") = decTot
            End If
        Next

        '----------------
        strSum = "SELECT SUM(aSub) AS aSub, aStaEsEfe FROM  vwCta WHERE aStaAbi = " & PreparaStr("1") & "GROUP BY aStaEsEfe HAVING aStaEsEfe = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecTotCob = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecTotCob = 0
        End Try
        ' Cancelled subtotal within the same closed, aStaEsEfe '0' group, to be subtracted below.
        strSum = "SELECT     SUM(aSub) AS aSub, aStaEsEfe, aFolTxt FROM         vwCta WHERE     (aStaAbi = '1') " & _
"GROUP BY aStaEsEfe, aFolTxt HAVING      (aStaEsEfe = '0') AND (aFolTxt = 'Cancel')"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decCtaCanc = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCtaCanc = 0
        End Try
        strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta WHERE aStaAbi = " & PreparaStr("1") & "GROUP BY aStaEsEfe HAVING aStaEsEfe = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecIva = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecIva = 0
        End Try
        ' Collected equals subtotal minus cancelled plus IVA, for example 1000 - 100 + 160 = 1060.
        mdecTotCob = mdecTotCob - decCtaCanc + mdecIva

        ' The open amount is the sum of non-voided lines whose aStaAbi is '0'.
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aStaAbi = " & PreparaStr("0") & " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdecTotAbi = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecTotAbi = 0
        End Try

        '----------------
        strSum = "SELECT SUM(a97) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec97 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec97 = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        For intI = 0 To davCdx.Count - 1
            Try
                strFolTxt = davCdx(intI)("aFolTxt").Trim
            Catch ex As Exception
                strFolTxt = ""
            End Try
            ' Cancelled rows are zeroed only after the totals are taken, so they print as 0.
            If strFolTxt = "Cancel" Then
                davCdx(intI)("aVtaTot") = 0
            End If
        Next
        modDataView = davCdx
        Dim frmRep As New frmPdv_ImpReportes
        If bolGenRep Then frmRep.WindowState = FormWindowState.Minimized
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub
    ''' <summary>
    ''' The option dialog is skipped when bolGenRep is set, so mOpc keeps its earlier value.
    ''' </summary>
    Private Sub Seleccionar_Opcion()
        If Not bolGenRep Then
            Dim frmAudVta As New frmPdv_AsignarAudFolCan
            frmAudVta.ShowDialog()
            frmAudVta.Dispose()
        End If
        '14 Audit. Ventas
        Select Case mOpc
            Case 0 : Exit Sub
            Case 1
                modRep = 6
                Exhibe_AudCtas()
            Case 2
                modRep = 49
            Case 3
                strCdx = "SELECT * FROM vwApm "
                Exhibe_Ctas()
                modRep = 50

            Case 4
                modRep = 62
                ' mAut is a string, so this comparison relies on implicit conversion.
                If mAut = 9 Then

                Else
                    mCaj = mEmp
                    mNomCaj = mNomEmpL
                End If
                Exhibe_AudCtas()
            Case 5
                modRep = 6
                ' mAut is forced to 9 here, so the cashier prompt always follows.
                mAut = 9
                If mAut = 9 Then
                    mSalir = False
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmAsiCaj As New frmPdv_AsignarCajero
                    frmAsiCaj.ShowDialog()
                    frmAsiCaj.Dispose()
                    Cursor.Current = Cursors.Default
                    ' Leer_Caj sets bolExiste. An unknown cashier shows the refusal message and
                    ' returns without loading rows.
                    Leer_Caj()
                    If Not bolExiste Then
                        mMsg1 = "Número de cajero inválido."
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = False
                        Exhibir_Mensaje()
                        strCve = ""
                        Exit Sub
                    End If
                Else
                    mCaj = mEmp
                    mNomCaj = mNomEmpL
                End If
                Exhibe_AudCtas()
        End Select
    End Sub
    ''' <summary>
    ''' Uses the sum and count of aVtaTot in vwCtaCer. For example, 3 folios worth 1234.5 give
    ''' "Folios Cancelados:     3    /    1234.50". A count of 0 leaves the message empty.
    ''' </summary>
    Private Sub Calcular_FoliosCancelados()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT SUM(aVtaTot) FROM  vwCtaCer"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mImpFolCan = cmdSum.ExecuteScalar
        Catch ex As Exception
            mImpFolCan = 0
        End Try
        strSum = "SELECT COUNT(aVtaTot) FROM  vwCtaCer"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mTotFolCan = cmdSum.ExecuteScalar
        Catch ex As Exception
            mTotFolCan = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        If mTotFolCan > 0 Then
            mMsgFolCan = "Folios Cancelados:     " & mTotFolCan.ToString & "    /    " & Format(mImpFolCan, "##0.00").ToString
        Else
            mMsgFolCan = ""
        End If
    End Sub

End Class
