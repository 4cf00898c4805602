' Builds three waiter reports for the point-of-sale report form: a per-payment-type breakdown for
' one waiter, optionally narrowed to one cashier; a commission summary for all waiters; and a
' line-by-line commission report for one waiter. Each routine sets shared state (modRep, strCdx,
' the chosen waiter in mCaj) and calls Exhibe_Ctas, after which the rows are read through davCdx.
' The routine then edits those rows in place and passes davCdx to frmPos_ImpReportes through
' modDataView before showing it modally. Waiter and cashier numbers come from frmPos_AsignarCajero
' dialogs that exchange values through shared fields such as mCaj, mSta and mSalir, and Leer_Caj
' reports validity through bolExiste. Commissions are found per waiter by running a second query
' into davCdx2 and summing the lines whose hour Asignar_ComisionHorario accepts.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReportesPos
    Inherits Form

#Region " Importes / Merma "

#End Region

#Region " Importes / Merma "

    ''' <summary>
    ''' Prompts for a waiter and then an optional cashier, reads that waiter's paid rows, and splits
    ''' the paid amounts into totals by PLU prefix for printing. mtipRep records whether a cashier
    ''' was given (1) or not (0), and it chooses both the row filter and the SQL for the prefix-92
    ''' sum.
    ''' </summary>
    Private Sub Rep_20()
        Cursor.Current = Cursors.WaitCursor

        ' Dialog inputs are reset first so a value left by an earlier prompt is not taken as this
        ' answer; mSta is 1 for the waiter prompt and is set to 0 for the cashier prompt below.
        mCaj = ""
        mSta = 1
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        mdecImpDsc = 0
        Dim fCaj As New frmPos_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()

        Cursor.Current = Cursors.Default

        ' An empty entry and "0" both count as no waiter, and this check comes before the mSalir
        ' test, so a dialog closed with mCaj empty shows this message.
        If mCaj = "" Or mCaj = "0" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        If mSalir = 1 Then Exit Sub

        Leer_Caj()
        If Not bolExiste Then
            mMsg1 = "Número de mesero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

        ' The validated waiter number and name are kept in strCaj and strNomCaj because the
        ' cashier prompt and the next Leer_Caj reuse mCaj and mNomCaj.
        strCaj = mCaj
        strNomCaj = mNomCaj

        mSta = 0
        Dim fCaj2 As New frmPos_AsignarCajero

        fCaj2.ShowDialog()
        fCaj2.Dispose()

        ' After these assignments, mCajPro and mCaj hold the cashier entry and strCaj still holds
        ' the waiter, so the Leer_Caj below checks the cashier.
        mCajPro = mCaj
        mCaj = strCaj
        strCaj = mCaj
        strNomCaj = mNomCaj
        mCaj = mCajPro

        Leer_Caj()
        ' With no cashier (empty or "0"), the waiter is restored and the waiter-only report is
        ' chosen; mCajPro keeps that empty or "0" entry.
        If mCaj = "" Or mCaj = "0" Then
            mCaj = strCaj
            mNomCaj = strNomCaj
            mtipRep = 0
        Else
            If Not bolExiste Then
                mMsg1 = "Número de cajero inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                Exit Sub
            End If

            ' strCaj2 keeps the bare cashier number for the SQL filters, while mCajPro becomes a
            ' heading: entry 12 with name NAME gives "CAJERO: 12  NAME".
            strCaj2 = mCajPro

            mCajPro = "CAJERO: " & mCajPro & "  " & mNomCaj
            mCaj = strCaj
            mNomCaj = strNomCaj
            mtipRep = 1
            If mSalir = 1 Then Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        modRep = 14

        ' Only rows with aPro above zero are read; type 1 adds aCaj = cashier to the same waiter
        ' filter.
        Select Case mtipRep

            Case 0
                strCdx = "SELECT * FROM vwProp WHERE aPro > " & PreparaStr(0) & " AND aAbr = " & PreparaStr(mCaj)
            Case 1
                strCdx = "SELECT * FROM vwProp WHERE aPro > " & PreparaStr(0) & " AND aAbr = " & PreparaStr(mCaj) & " AND aCaj = " & PreparaStr(strCaj2)
        End Select

        Exhibe_Ctas()

        ' An account can span several rows, so aNet is kept only on the first row of each run of
        ' equal aCta values and set to 0 on the rest; summing aNet over the rows then counts each
        ' account once. For aCta A, A, B, aNet stays on rows 1 and 3. This depends on rows of one
        ' account being adjacent, and every unreadable aCta compares as "".
        strCta = ""
        For intI = 0 To davCdx.Count - 1
            Try
                strCtaX = davCdx(intI)("aCta")
            Catch ex As Exception
                strCtaX = ""
            End Try
            If strCtaX = strCta Then
                davCdx(intI)("aNet") = 0
            End If
            strCta = strCtaX
        Next

        ' A "0" left by the no-cashier branch becomes an empty heading instead of printing as a
        ' cashier.
        If mCajPro = "0" Then mCajPro = ""

        ' modDataView gets the same DataView reference, so the aNet changes above are what the
        ' print form receives.
        modDataView = davCdx
        mdecProTar = 0
        mdecProCre = 0
        mdecProCer = 0
        mdecProCua = 0
        mdecProInc = 0
        mdecImpDsc = 0

        ' Totals by the start of aPlu: 91 adds to mdecProEfe, 929 to mdecProInc, any other 92 to
        ' mdecProTar, 93 to mdecProCre, 95 to mdecProCer and 98 to mdecProCua. Other prefixes are
        ' ignored, and a row whose aPro cannot be converted is skipped. For example, "9291" goes
        ' to mdecProInc and "9210" goes to mdecProTar.
        mdecProEfe = 0
        For intI = 0 To davCdx.Count - 1
            Select Case Mid(davCdx(intI)("aPlu"), 1, 2)
                Case "91"
                    Try
                        mdecProEfe = mdecProEfe + CDec(davCdx(intI)("aPro"))
                    Catch ex As Exception

                    End Try
                Case "92"
                    Select Case Mid(davCdx(intI)("aPlu"), 1, 3)
                        Case "929"
                            Try
                                mdecProInc = mdecProInc + CDec(davCdx(intI)("aPro"))
                            Catch ex As Exception

                            End Try
                        Case Else
                            Try
                                mdecProTar = mdecProTar + CDec(davCdx(intI)("aPro"))
                            Catch ex As Exception

                            End Try
                    End Select
                Case "93"
                    Try
                        mdecProCre = mdecProCre + CDec(davCdx(intI)("aPro"))
                    Catch ex As Exception

                    End Try
                Case "95"
                    Try
                        mdecProCer = mdecProCer + CDec(davCdx(intI)("aPro"))
                    Catch ex As Exception

                    End Try
                Case "98"
                    Try
                        mdecProCua = mdecProCua + CDec(davCdx(intI)("aPro"))
                    Catch ex As Exception

                    End Try
            End Select
        Next

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' This sums prefix-92 payments for this waiter and, if one was given, cashier. With no rows SUM yields NULL,
        ' the Decimal conversion throws, and decTotTar falls back to 0.
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aAbr = @aAbr" & If(mtipRep = 1, " AND aCaj = @aCaj", "")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@aAbr", If(mCaj, ""))
        cmdSum.Parameters.AddWithValue("@aCaj", If(strCaj2, ""))
        Try
            decTotTar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotTar = 0
        End Try
        ' mdecPro and mdecCmsDsc come from earlier state, not from this routine; Math.Abs keeps
        ' the result positive, so -200 at 10 gives 20.
        mdecImpDsc = Math.Abs(mdecPro * (mdecCmsDsc / 100))
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' All totals and modDataView are set before this modal form opens.
        Dim fImp As New frmPos_ImpReportes

        fImp.ShowDialog()
        fImp.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " Importes / Merma "

    ''' <summary>
    ''' Commission summary for all waiters: one grouped row per waiter key from vwCdx, with aCms
    ''' fixed at 0.00 for Cargar_ComisionR to fill in.
    ''' </summary>
    Private Sub Rep_21()
        modRep = 27

        ' When mVecPdv position 31 is "1", aBon sums aCan * aPre9; otherwise aBon is 0.00 and the
        ' commission comes from aSub. When position 23 is "1", aStaCort = "0" is also required.
        ' Every variant drops aVod "V" and aFwd "f" rows and keeps only aStaCms "1".
        If Mid(mVecPdv, 31, 1) = "1" Then
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, 0.00 AS aCms, SUM(aCan * aPre9) AS aBon, aStaCms, SUM(aPre9) AS aPre9, aStaCort, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCms, aStaCort, aVod, aFwd HAVING aStaCms = " & PreparaStr("1") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            Else
                strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, 0.00 AS aCms, SUM(aCan * aPre9) AS aBon, aStaCms, SUM(aPre9) AS aPre9, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCms, aVod, aFwd HAVING aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            End If
        Else
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, SUM(aSub) AS aSub, aStaCms, aStaCort, 0.00 AS aBon, 0.00 AS aCms, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpC, aNomEmpL, aStaCms, aStaCort, aVod, aFwd HAVING aStaCms = " & PreparaStr("1") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            Else
                strCdx = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, SUM(aSub) AS aSub, aStaCms, 0.00 AS aBon, 0.00 AS aCms, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpC, aNomEmpL, aStaCms, aVod, aFwd HAVING aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
            End If
        End If

        Exhibe_Ctas()
        Cargar_ComisionR()

        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes

        fImp.ShowDialog()
        fImp.Dispose()
    End Sub

    ''' <summary>
    ''' For each summary row, re-reads that waiter's single lines into davCdx2 using the same
    ''' position-23 filter and totals the lines that pass the hour check. The total goes into that
    ''' row's aCms. intI is not declared in this method, so the loop visits every row only if
    ''' nothing called inside it changes intI.
    ''' </summary>
    Private Sub Cargar_ComisionR()
        For intI = 0 To davCdx.Count - 1
            Try
                strAbr = davCdx(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aFwdCdx = " & PreparaStr("f")
            Else
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
            End If
            Exhibe_Ctas2()
            decImp = 0
            ' Asignar_ComisionHorario receives each line's hour through strHor and answers through
            ' bolStaHor; an unreadable aHor is passed as "".
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strHor = davCdx2(intJ)("aHor")
                Catch ex As Exception
                    strHor = ""
                End Try

                Asignar_ComisionHorario()
                If bolStaHor Then
                    If Mid(mVecPdv, 31, 1) = "1" Then
                        Try
                            decImp = decImp + davCdx2(intJ)("aBon")
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            decImp = decImp + davCdx2(intJ)("aSub")
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next intJ

            ' In position-31 mode the summed aBon is the commission itself; otherwise the
            ' in-window aSub total is taken at mdecCmsGrl percent, so 500 at 5 gives 25.
            If Mid(mVecPdv, 31, 1) <> "1" Then
                decImp = (decImp * mdecCmsGrl) / 100
            End If
            ' The row belongs to davCdx, which Rep_21 then passes on as modDataView, so the
            ' commission shows on the printed summary.
            davCdx(intI)("aCms") = decImp
        Next intI
    End Sub

    ''' <summary>
    ''' Runs the same per-waiter commission calculation as Cargar_ComisionR, but over the rows of
    ''' davCms and writes each result into that row's aCms.
    ''' </summary>
    Private Sub Cargar_Cms()
        For intI = 0 To davCms.Count - 1
            Try
                strAbr = davCms(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aFwdCdx = " & PreparaStr("f")
            Else
                strCdx2 = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor FROM vwCdx WHERE aAbr = " & PreparaStr(strAbr) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
            End If
            Exhibe_Ctas2()
            decImp = 0
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strHor = davCdx2(intJ)("aHor")
                Catch ex As Exception
                    strHor = ""
                End Try

                Asignar_ComisionHorario()
                If bolStaHor Then
                    If Mid(mVecPdv, 31, 1) = "1" Then
                        Try
                            decImp = decImp + davCdx2(intJ)("aBon")
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            decImp = decImp + davCdx2(intJ)("aSub")
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next intJ
            If Mid(mVecPdv, 31, 1) <> "1" Then
                decImp = (decImp * mdecCmsGrl) / 100
            End If
            davCms(intI)("aCms") = decImp
        Next intI
    End Sub

#End Region

    ''' <summary>
    ''' Single-waiter commission detail: prompts for the waiter, lists each qualifying vwCdx line
    ''' with aCms at 0.00, and calls Cargar_Comision on the result before printing.
    ''' </summary>
    Private Sub Rep_22()
        Cursor.Current = Cursors.WaitCursor

        mCaj = ""
        mSta = 1
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0

        Dim fCaj As New frmPos_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()

        Cursor.Current = Cursors.Default

        ' Unlike Rep_20, only an empty entry is rejected here, so "0" goes on to Leer_Caj for
        ' validation.
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        If mSalir = 1 Then Exit Sub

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

        modRep = 26

        ' Uses the same line filters as the detail query in Cargar_ComisionR, limited to the
        ' waiter in mCaj, so this listing matches the lines summed for that waiter's summary
        ' commission.
        If Mid(mVecPdv, 23, 1) = "1" Then
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx FROM vwCdx WHERE aAbr = " & PreparaStr(mCaj) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aStaCort = " & PreparaStr("0") & " AND NOT aFwdCdx = " & PreparaStr("f")
        Else
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx FROM vwCdx WHERE aAbr = " & PreparaStr(mCaj) & " AND aStaCms = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
        End If

        Exhibe_Ctas()
        Cargar_Comision()

        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes

        fImp.ShowDialog()
        fImp.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

End Class
