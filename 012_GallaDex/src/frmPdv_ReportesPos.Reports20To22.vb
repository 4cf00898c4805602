' Builds three point-of-sale reports from sales views: tips per waiter, commissions per employee,
' and commissionable sales lines for one employee. Each report method assigns SQL to strCdx or
' strCdx2, calls Exhibe_Ctas or Exhibe_Ctas2, works on the rows in davCdx or davCdx2, then passes
' davCdx to frmPdv_ImpReportes through modDataView, with modRep choosing the layout. Employee
' numbers come back from frmPdv_AsignarCajero in the shared field mCaj, and Leer_Caj reports
' validity through bolExiste. Characters 23 and 31 of mVecPdv choose between excluding courtesy
' lines and between per-ticket and schedule-based commission. Commission amounts come from a
' second, per-employee detail query whose lines are filtered through Asignar_ComisionHorario and
' bolStaHor.
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for two numbers through frmPdv_AsignarCajero: a required waiter, then an optional
    ''' cashier. With no cashier, mtipRep is 0 and all of the waiter's tips are listed. With a valid
    ''' cashier, mtipRep is 1 and the rows are also filtered by aCaj = strCaj2.
    ''' </summary>
    Private Sub Rep_20()
        'Reporte de ventas por empleado (propinas)
        '*****************************************
        mCaj = "" 'arquitectura actual de pdv
        mSta = 1
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        mdecImpDsc = 0
        Dim frm As New frmPdv_AsignarCajero
        frm.ShowDialog()
        frm.Dispose()
        ' Empty and "0" both count as no waiter. This check comes before the mSalir test, so a
        ' cancelled dialog that leaves mCaj empty still shows the message.
        If mCaj = "" Or mCaj = "0" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        If mSalir = 1 Then Exit Sub
        Leer_Caj()
        If bolExiste = False Then
            mMsg1 = "Número de mesero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If
        ' The waiter's number and name are saved here because the second dialog overwrites mCaj,
        ' and the second Leer_Caj checks whatever mCaj then holds.
        strCaj = mCaj
        strNomCaj = mNomCaj
        mSta = 0
        Dim frm2 As New frmPdv_AsignarCajero
        frm2.ShowDialog()
        frm2.Dispose()
        ' The second entry is held in mCajPro while the waiter is restored and saved again. It is
        ' then moved back into mCaj so that Leer_Caj checks the cashier.
        mCajPro = mCaj
        mCaj = strCaj
        strCaj = mCaj
        strNomCaj = mNomCaj
        mCaj = mCajPro
        Leer_Caj()
        ' An empty or "0" cashier means there is no cashier filter. The waiter's number and name
        ' are put back, and mtipRep 0 selects the waiter-only query.
        If mCaj = "" Or mCaj = "0" Then 'arquitectura actual de pdv
            mCaj = strCaj
            mNomCaj = strNomCaj
            mtipRep = 0
        Else
            If bolExiste = False Then
                mMsg1 = "Número de cajero inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                Exit Sub
            End If
            ' strCaj2 keeps the bare cashier code for both queries, and mCajPro becomes header
            ' text; for example, code 12 gives "CAJERO: 12  " followed by the name Leer_Caj left
            ' in mNomCaj.
            strCaj2 = mCajPro
            mCajPro = "CAJERO: " + mCajPro + "  " + mNomCaj
            mCaj = strCaj
            mNomCaj = strNomCaj
            mtipRep = 1
            If mSalir = 1 Then Exit Sub
        End If
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modRep = "14"
        Select Case mtipRep
            Case 0
                ' Only rows with a positive aPro are kept. aAbr is matched to the waiter, and in
                ' case 1 aCaj is matched to the cashier.
                strCdx = "SELECT * FROM vwProp WHERE aPro > " + PreparaStr(0) + " AND aAbr = " + PreparaStr(mCaj)
            Case 1
                strCdx = "SELECT * FROM vwProp WHERE aPro > " + PreparaStr(0) + " AND aAbr = " + PreparaStr(mCaj) + " AND aCaj = " + PreparaStr(strCaj2)
        End Select
        Exhibe_Ctas()
        'borra elementos de dataview
        strCta = ""
        ' A row whose aCta equals the previous row's has its aNet set to 0, so each account's net
        ' counts once, on its first row; for example, accounts A, A, B keep aNet on rows 1 and 3.
        ' This relies on each account's rows being adjacent. Because strCta starts as "", leading
        ' rows with an unreadable aCta are zeroed too.
        For intI = 0 To davCdx.Count - 1
            Try
                strCtaX = davCdx.Item(intI)("aCta")
            Catch ex As Exception
                strCtaX = ""
            End Try
            If strCtaX = strCta Then
                davCdx.Item(intI)("aNet") = 0
            End If
            strCta = strCtaX
        Next
        ' In the waiter-only case, mCajPro still holds the raw second entry, so "0" is blanked and
        ' not carried into the report.
        If mCajPro = "0" Then mCajPro = "" 'arquitectura actual de pdv
        modDataView = davCdx
        mdecProEfe = 0
        mdecProTar = 0
        mdecProCre = 0
        mdecProCer = 0
        mdecProCua = 0
        mdecProInc = 0
        mdecImpDsc = 0
        mdecProEfe = 0
        ' Each row's aPro goes to one total chosen by the first two characters of aPlu: 91 to
        ' mdecProEfe, 92 to mdecProTar, 93 to mdecProCre, 95 to mdecProCer and 98 to mdecProCua.
        ' Within 92, a 929 prefix goes to mdecProInc instead, so aPlu 9291 adds to mdecProInc and
        ' 9210 to mdecProTar. Other prefixes are not counted, and a value that fails CDec is
        ' skipped.
        For intI = 0 To davCdx.Count - 1
            Dim xPlu As String = Mid(davCdx.Item(intI)("aPlu"), 1, 2)
            If xPlu = "91" Then
                Try
                    mdecProEfe = mdecProEfe + CDec(davCdx.Item(intI)("aPro"))
                Catch ex As Exception
                End Try
            ElseIf xPlu = "92" Then
                Dim xPlu2 As String = Mid(davCdx.Item(intI)("aPlu"), 1, 3)
                If xPlu2 = "929" Then
                    Try
                        mdecProInc = mdecProInc + CDec(davCdx.Item(intI)("aPro"))
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        mdecProTar = mdecProTar + CDec(davCdx.Item(intI)("aPro"))
                    Catch ex As Exception
                    End Try
                End If
            ElseIf xPlu = "93" Then
                Try
                    mdecProCre = mdecProCre + CDec(davCdx.Item(intI)("aPro"))
                Catch ex As Exception
                End Try
            ElseIf xPlu = "95" Then
                Try
                    mdecProCer = mdecProCer + CDec(davCdx.Item(intI)("aPro"))
                Catch ex As Exception
                End Try
            ElseIf xPlu = "98" Then
                Try
                    mdecProCua = mdecProCua + CDec(davCdx.Item(intI)("aPro"))
                Catch ex As Exception
                End Try
            End If
        Next
        'monto de descuento total
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' Sums aImp in vwPag for prefix 92 rows of this waiter, and of the cashier too when
        ' mtipRep is 1. The @aCaj parameter is added only in that case, so the command text and
        ' its parameters always match. If the query throws, decTotTar becomes 0.
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " + PreparaStr("92") + " AND aAbr = @aAbr"
        If mtipRep = 1 Then strSum = strSum + " AND aCaj = @aCaj"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@aAbr", mCaj)
        If mtipRep = 1 Then cmdSum.Parameters.AddWithValue("@aCaj", strCaj2)
        Try
            decTotTar = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decTotTar = 0
        End Try
        ' The discount amount is a percentage of mdecPro, which this method does not set. For
        ' example, mdecPro 500 with mdecCmsDsc 10 gives 50, and Abs keeps the result positive.
        mdecImpDsc = Math.Abs(mdecPro * (mdecCmsDsc / 100))
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Dim frm20 As New frmPdv_ImpReportes
        If bolGenRep Then
            frm20.WindowState = FormWindowState.Minimized
        End If
        frm20.ShowDialog()
        frm20.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Groups vwCdx by employee and status columns, keeping rows with aStaCms "1", aVod not "V" and
    ''' aFwd not "f". When character 31 of mVecPdv is "1", aBon is SUM(aCan * aPre9); otherwise it
    ''' is 0. When character 23 is "1", only aStaCort "0" rows are kept. aCms comes back as 0.00 and
    ''' is filled in afterwards.
    ''' </summary>
    Private Sub Rep_21()
        'reporte de comisiones
        '*********************
        modRep = "27"
        'obtengo la informacion
        If Mid(mVecPdv, 31, 1) = "1" Then 'comision por ticket
            If Mid(mVecPdv, 23, 1) = "1" Then 'comision por ticket considerando cortesias
                strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, " + _
                "SUM(aSub) AS aSub, " + _
                "0.00 AS aCms, " + _
                "SUM(aCan * aPre9) AS aBon, aStaCms, " + _
                "SUM(aPre9) AS aPre9, aStaCort, aVod, aFwd " + _
                "FROM vwCdx GROUP BY aAbr, " + _
                "aNomEmpL, aNomEmpC, aStaCms, aStaCort, aVod, aFwd " + _
                "HAVING aStaCms = " + PreparaStr("1") + _
                " AND aStaCort = " + PreparaStr("0") + " AND NOT aVod = " + PreparaStr("V") + " AND (NOT aFwd = " + PreparaStr("f") + ")"
            Else
                strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, " + _
                "SUM(aSub) AS aSub, " + _
                "0.00 AS aCms, " + _
                "SUM(aCan * aPre9) AS aBon, aStaCms, " + _
                "SUM(aPre9) AS aPre9, aVod, aFwd " + _
                "FROM vwCdx GROUP BY aAbr, " + _
                "aNomEmpL, aNomEmpC, aStaCms, aVod, aFwd " + _
                "HAVING aStaCms = " + PreparaStr("1") + _
                " AND NOT aVod = " + PreparaStr("V") + " AND (NOT aFwd = " + PreparaStr("f") + ")"
            End If
        Else 'comision x horario
            If Mid(mVecPdv, 23, 1) = "1" Then 'comision horario considerando cortesias
                strCdx = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, " + _
                "SUM(aSub) AS aSub, " + _
                "aStaCms, aStaCort, 0.00 AS aBon, 0.00 AS aCms, aVod, aFwd " + _
                "FROM vwCdx GROUP BY aAbr, " + _
                "aNomEmpC, aNomEmpL, aStaCms, aStaCort, aVod, aFwd " + _
                "HAVING aStaCms = " + PreparaStr("1") + _
                " AND aStaCort = " + PreparaStr("0") + " AND NOT aVod = " + PreparaStr("V") + " AND (NOT aFwd = " + PreparaStr("f") + ")"
            Else
                strCdx = "SELECT aAbr, aNomEmpC, aNomEmpL, SUM(aCan) AS aCan, " + _
                "SUM(aSub) AS aSub, " + _
                "aStaCms, 0.00 AS aBon, 0.00 AS aCms, aVod, aFwd " + _
                "FROM vwCdx GROUP BY aAbr, " + _
                "aNomEmpC, aNomEmpL, aStaCms, aVod, aFwd " + _
                "HAVING aStaCms = " + PreparaStr("1") + _
                " AND NOT aVod = " + PreparaStr("V") + " AND (NOT aFwd = " + PreparaStr("f") + ")"
            End If
        End If
        Exhibe_Ctas()
        ' This must follow Exhibe_Ctas, because it walks the loaded davCdx and writes aCms into
        ' each row before the view is handed to the print form.
        Cargar_ComisionR()
        modDataView = davCdx
        Dim frm21 As New frmPdv_ImpReportes
        If bolGenRep Then
            frm21.WindowState = FormWindowState.Minimized
        End If
        frm21.ShowDialog()
        frm21.Dispose()
    End Sub

    ''' <summary>
    ''' For each row in davCdx, loads that employee's detail lines into davCdx2 under the same
    ''' courtesy rule, then sets strHor from each line's aHor. Only lines for which
    ''' Asignar_ComisionHorario sets bolStaHor are counted. Per-ticket mode sums aBon as the
    ''' commission itself. Schedule mode sums aSub and then applies mdecCmsGrl percent, so 2000 at 5
    ''' gives 100.
    ''' </summary>
    Private Sub Cargar_ComisionR()
        For intI = 0 To davCdx.Count - 1
            Try
                strAbr = davCdx.Item(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx2 = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(strAbr) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND aStaCort = " + PreparaStr("0") + " AND NOT aFwdCdx = " + PreparaStr("f")
            Else
                strCdx2 = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(strAbr) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND NOT aFwdCdx = " + PreparaStr("f")
            End If
            Exhibe_Ctas2()
            ' decImp restarts for each employee. intI and intJ are not declared here, so both
            ' loops use counters shared with the rest of the form.
            decImp = 0
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strHor = davCdx2.Item(intJ)("aHor")
                Catch ex As Exception
                    strHor = ""
                End Try
                Asignar_ComisionHorario()
                If bolStaHor = True Then
                    If Mid(mVecPdv, 31, 1) = "1" Then
                        Try
                            decImp = decImp + davCdx2.Item(intJ)("aBon")
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            decImp = decImp + davCdx2.Item(intJ)("aSub")
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
            If Mid(mVecPdv, 31, 1) = "1" Then 'comision por ticket
            Else
                decImp = decImp * mdecCmsGrl / 100
            End If
            davCdx.Item(intI)("aCms") = decImp
        Next
    End Sub

    ''' <summary>
    ''' Applies the same calculation as Cargar_ComisionR, but reads employee codes from davCms and
    ''' writes aCms back into davCms. The two copies must keep the same filters and rules to give
    ''' matching results.
    ''' </summary>
    Private Sub Cargar_Cms()
        For intI = 0 To davCms.Count - 1
            Try
                strAbr = davCms.Item(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx2 = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(strAbr) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND aStaCort = " + PreparaStr("0") + " AND NOT aFwdCdx = " + PreparaStr("f")
            Else
                strCdx2 = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx, aHor " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(strAbr) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND NOT aFwdCdx = " + PreparaStr("f")
            End If
            Exhibe_Ctas2()
            decImp = 0
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strHor = davCdx2.Item(intJ)("aHor")
                Catch ex As Exception
                    strHor = ""
                End Try
                Asignar_ComisionHorario()
                If bolStaHor = True Then
                    If Mid(mVecPdv, 31, 1) = "1" Then
                        Try
                            decImp = decImp + davCdx2.Item(intJ)("aBon")
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            decImp = decImp + davCdx2.Item(intJ)("aSub")
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
            If Mid(mVecPdv, 31, 1) = "1" Then
            Else
                decImp = decImp * mdecCmsGrl / 100
            End If
            davCms.Item(intI)("aCms") = decImp
        Next
    End Sub

    ''' <summary>
    ''' Asks for one employee number, validates it with Leer_Caj, and lists that employee's
    ''' commissionable lines from vwCdx, using the same status and courtesy filters as the
    ''' commission detail query. Unlike Rep_20, only an empty entry is rejected here, so "0" goes on
    ''' to Leer_Caj.
    ''' </summary>
    Private Sub Rep_22()
        'reporte de ventas por cajero
        '****************************
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        mCaj = "" 'arquitectura actual de pdv
        mSta = 1
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        Dim frm As New frmPdv_AsignarCajero
        frm.ShowDialog()
        frm.Dispose()
        ' The wait cursor is reset once the dialog closes, so any message below appears with the
        ' normal cursor. It is set again only when the report is built.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        If mSalir = 1 Then Exit Sub
        Leer_Caj()
        If bolExiste = False Then
            mMsg1 = "Número de mesero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
        Else
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            modRep = "26"
            If Mid(mVecPdv, 23, 1) = "1" Then
                strCdx = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(mCaj) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND aStaCort = " + PreparaStr("0") + " AND NOT aFwdCdx = " + PreparaStr("f")
            Else
                strCdx = "SELECT aAbr, " + _
                "aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, " + _
                "aSub, 0.00 AS aCms, aCan * aPre9 AS aBon, aStaCms, aStaCort, aPre9, aVod, aFwdCdx " + _
                "FROM vwCdx WHERE aAbr = " + PreparaStr(mCaj) + _
                " AND aStaCms = " + PreparaStr("1") + " AND NOT aVod = " + PreparaStr("V") + " AND NOT aFwdCdx = " + PreparaStr("f")
            End If
            Exhibe_Ctas()
            ' Cargar_Comision works on davCdx after it is loaded and before it becomes
            ' modDataView.
            Cargar_Comision()
            modDataView = davCdx
            Dim frm20 As New frmPdv_ImpReportes
            If bolGenRep Then
                frm20.WindowState = FormWindowState.Minimized
            End If
            frm20.ShowDialog()
            frm20.Dispose()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
End Class
