' Builds and shows sales reports 07 to 12 of the point-of-sale reports form. Each report gathers
' its filters through modal dialogs and checks them. It then puts a SQL query into strCdx, calls
' Exhibe_Ctas and works on the rows of davCdx, whose column names match that query's aliases. The
' reports share form-level state: mCaj carries what a dialog entered, bolExiste carries a lookup
' result, and modRep and mtipRep are set per report. modDataView hands the finished view to
' frmPdv_ImpReportes, which opens minimized when bolGenRep is True.
Imports System.Windows.Forms.Cursor
Imports System.Data.SqlClient
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Report 07 first asks which variant to run through frmPdv_AsignarVtaPos and reads mOpc after
    ''' that dialog closes. A value of 0 ends with no report. A value of 1 reports per terminal, or
    ''' per article at one terminal. A value of 2 reports totals per terminal and code, each with
    ''' its share of the grand total.
    ''' </summary>
    Private Sub Rep_07()
        ' The wait cursor covers only the opening of the first dialog; it is reset to the default
        ' once the dialog closes.
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmPdv_AsignarVtaPos
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = Cursors.Default
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                ' mCaj is cleared before the dialog, so an empty mCaj afterwards means nothing was
                ' entered. mSta is set just before each frmPdv_AsignarCajero dialog; this file
                ' uses the values 1, 2, 3 and 10.
                mCaj = ""
                mSta = 2
                Dim c As New frmPdv_AsignarCajero
                c.ShowDialog()
                c.Dispose()
                mNumPos = mCaj
                ' An empty terminal shows the refusal message and falls through to the end of the
                ' method, so no report is produced.
                If mNumPos = "" Then
                    mMsg1 = "Debe asignar un número de terminal"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Else
                    Select Case mNumPos
                        Case "0" 'Consolidado de todos los Punto de Venta
                            ' Terminal "0" means all terminals together: one row per terminal,
                            ' with the count of accounts and the sum of subtotals.
                            modRep = 12 ' Consolidado Todos los Punto de Venta
                            mtipRep = 4
                            strCdx = "SELECT PdvCta.PdvCta_Pos AS aCve, '-' AS aVod, PdvPos.PdvPos_Des AS aDes, " & _
                                        "COUNT(PdvCta.PdvCta_Cta) AS aCan, SUM(PdvCta.PdvCta_Sub) AS aSub, 0.00 AS aPor, PdvPos.PdvPos_Vec AS aVec " & _
                                        "FROM   PdvCta INNER JOIN PdvPos ON PdvCta.PdvCta_Pos = PdvPos.PdvPos_Cve " & _
                                        "GROUP BY PdvCta.PdvCta_Pos, PdvPos.PdvPos_Des, PdvPos.PdvPos_Vec"
                            Exhibe_Ctas()
                            ' Percentages need the grand total, so there are two passes: the first
                            ' loop adds up aSub, and the second loop divides each row by that sum.
                            decTotVta = 0
                            For intI = 0 To davCdx.Count - 1
                                Try
                                    ' A row whose aSub cannot be converted, such as a null, is
                                    ' left out of the total and the loop goes on.
                                    decTotVta += davCdx.Item(intI).Item("aSub")
                                Catch ex As Exception
                                End Try
                                Try
                                    strVecPos = davCdx.Item(intI).Item("aVec")
                                Catch ex As Exception
                                    ' A missing or null aVec becomes 200 zeros, so character 72
                                    ' reads "0" and the row is marked "P".
                                    strVecPos = StrDup(200, "0")
                                End Try
                                ' Character 72 of aVec sets aVod: "0" gives P, "1" gives T and "2"
                                ' gives C. Any other character keeps the "-" that the query placed
                                ' in aVod.
                                Select Case Mid(strVecPos, 72, 1)
                                    Case "0"
                                        davCdx.Item(intI).Item("aVod") = "P"
                                    Case "1"
                                        davCdx.Item(intI).Item("aVod") = "T"
                                    Case "2"
                                        davCdx.Item(intI).Item("aVod") = "C"
                                End Select
                            Next
                            For intI = 0 To davCdx.Count - 1
                                Try
                                    decTot = davCdx.Item(intI).Item("aSub")
                                Catch ex As Exception
                                    decTot = 0
                                End Try
                                ' For example, rows of 250 and 750 give a total of 1000 and shares
                                ' of 25 and 75. A zero total gives every row 0 instead of dividing
                                ' by zero.
                                If decTotVta <> 0 Then
                                    davCdx.Item(intI).Item("aPor") = (decTot / decTotVta) * 100
                                Else
                                    davCdx.Item(intI).Item("aPor") = 0
                                End If
                            Next
                            modDataView = davCdx
                            Dim r As New frmPdv_ImpReportes
                            ' ShowDialog blocks until the report form is closed, and the form is
                            ' disposed right after that.
                            If bolGenRep = True Then
                                r.WindowState = FormWindowState.Minimized
                            End If
                            r.ShowDialog()
                            r.Dispose()

                        Case Else
                            ' The outcome of Leer_Pos is read from bolExiste. A failed lookup
                            ' clears strCve and leaves before any query is set.
                            Leer_Pos()
                            If bolExiste = False Then
                                mMsg1 = "Número de terminal inválido."
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                strCve = ""
                                Exit Sub
                            Else
                                modRep = 12 ' Articulos del punto de venta seleccionado
                                mtipRep = 2
                                ' Groups sales on the first five characters of the PLU. It drops
                                ' PLUs whose first two characters sort at or above "88" as
                                ' strings, void rows ("V") and rows with Fwd "f". It keeps only
                                ' articles whose character 47 of PdvPlu_Vec is "0", and limits the
                                ' rows to the chosen terminal.
                                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                            "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                                            "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                                            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                                            "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                                            "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                                            "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                                            "(NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Pos = " & PreparaStr(mNumPos) & _
                                            ")GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                                            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                                            "ORDER BY aCve"
                                Exhibe_Ctas()
                                Cargar_GridSel()
                                ' RowFilter only hides rows with zero or negative quantity from
                                ' the view; the table behind it still holds them.
                                davCdx.RowFilter = "aCan > 0"
                                Reasignar_NombreLargo()
                            End If
                            ' Runs only when the terminal check above succeeds.
                            modDataView = davCdx
                            Dim r As New frmPdv_ImpReportes
                            If bolGenRep = True Then
                                r.WindowState = FormWindowState.Minimized
                            End If
                            r.ShowDialog()
                            r.Dispose()
                    End Select
                End If
            Case 2
                mCaj = ""
                mSta = 2
                Dim c As New frmPdv_AsignarCajero
                c.ShowDialog()
                c.Dispose()
                mNumPos = mCaj
                If mNumPos = "" Then
                    mMsg1 = "Debe asignar un número de terminal"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                Else
                    ' One row per terminal, employee code, void flag and Fwd value, so the same
                    ' terminal and code can appear on several rows.
                    modRep = 12 ' Consolidado Todos los Punto de Venta
                    mtipRep = 6
                    strCdx = "SELECT PdvCdx.PdvCdx_Pos AS aPos, PdvPos.PdvPos_Des AS aNomPos, PdvCdx.PdvCdx_Abr AS aAbr, PdvEmp.PdvEmp_NomL AS aNomAbr, " & _
                                    "SUM(PdvCdx.PdvCdx_Sub) AS aTot, PdvCdx.PdvCdx_Vod AS aVod, 0 AS aCan, 0.00 AS aPor FROM   PdvCdx INNER JOIN " & _
                                    "PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve INNER JOIN PdvPos ON PdvCdx.PdvCdx_Pos = " & _
                                    "PdvPos.PdvPos_Cve GROUP BY PdvCdx.PdvCdx_Pos, PdvCdx.PdvCdx_Abr, PdvEmp.PdvEmp_NomL, PdvCdx.PdvCdx_Vod, " & _
                                    "PdvPos.PdvPos_Des, PdvCdx.PdvCdx_Fwd HAVING (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                                    "(NOT (PdvCdx.PdvCdx_Fwd = '1'))"
                    Exhibe_Ctas()

                    ' A separate connection, cnnBDSum, serves the scalar sums below. It stays open
                    ' through the loop and is closed and disposed after it.
                    cnnBDSum.ConnectionString = modstrcnnBDPdv
                    cnnBDSum.Open()
                    ' The grand total covers all terminals and leaves out void rows, Fwd "1" and
                    ' PLUs with prefix "88". If no rows match, SUM returns null, the conversion
                    ' throws, and the catch sets the total to 0.
                    strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    decTotVta = 0
                    Try
                        decTotVta = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decTotVta = 0
                    End Try
                    For intI = 0 To davCdx.Count - 1
                        Try
                            strPos = davCdx.Item(intI).Item("aPos")
                        Catch ex As Exception
                            strPos = ""
                        End Try
                        Try
                            strAbr = davCdx.Item(intI).Item("aAbr")
                        Catch ex As Exception
                            strAbr = ""
                        End Try
                        Try
                            decTot = davCdx.Item(intI).Item("aTot")
                        Catch ex As Exception
                            decTot = 0
                        End Try
                        ' For each row this sums sales for its terminal and code, passed as
                        ' parameters, and the result replaces the grouped aTot. Rows that share a
                        ' terminal and code therefore get the same figure. For example, 300 out of
                        ' a grand total of 1200 gives an aPor of 25.
                        strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Pos = @Pos" & _
                                            " AND PdvCdx_Abr = @Abr AND NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
                        ' A new command is built for each row on the connection that stays open,
                        ' so the parameters never carry over from one row to the next.
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        cmdSum.Parameters.AddWithValue("@Pos", strPos)
                        cmdSum.Parameters.AddWithValue("@Abr", strAbr)
                        Try
                            ' A null sum or a failed query gives 0 for this row instead of
                            ' stopping the loop.
                            decTotCan = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decTotCan = 0
                        End Try
                        decTot = decTotCan
                        Try
                            davCdx.Item(intI).Item("aTot") = decTot
                        Catch ex As Exception
                        End Try
                        If decTotVta <> 0 Then
                            davCdx.Item(intI).Item("aPor") = (decTot / decTotVta) * 100
                        Else
                            davCdx.Item(intI).Item("aPor") = 0
                        End If
                    Next
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                    ' The grand total is kept in mdecTotVta once the loop is done.
                    mdecTotVta = decTotVta
                    ' mNumPos is a string compared with a number, so it is converted. "0" skips
                    ' the filter and shows every terminal; "3" yields the filter "aPos = 3".
                    If mNumPos > 0 Then
                        davCdx.RowFilter = "aPos = " & mNumPos
                    End If
                    ' Rows are grouped by terminal, and the largest total comes first within each
                    ' terminal.
                    davCdx.Sort = "aPos, aTot DESC"
                    modDataView = davCdx
                    Dim r As New frmPdv_ImpReportes
                    If bolGenRep = True Then
                        r.WindowState = FormWindowState.Minimized
                    End If
                    r.ShowDialog()
                    r.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Report 08 shows article sales for one location. One dialog (mSta 3) supplies the code into
    ''' mNumLoc, Leer_Loc checks it through bolExiste, and the article query is then limited by
    ''' PdvCdx_Loc.
    ''' </summary>
    Private Sub Rep_08()
        mCaj = ""
        mSta = 3
        Dim c As New frmPdv_AsignarCajero
        c.ShowDialog()
        c.Dispose()
        mNumLoc = mCaj
        ' An empty location shows the refusal message and ends before the lookup.
        If mNumLoc = "" Then
            mMsg1 = "Debe asignar un número de localización"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        Leer_Loc()
        If bolExiste = False Then
            mMsg1 = "Número de terminal Localización."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If
        modRep = 12
        mtipRep = 3
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                    "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                    "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                    "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                    "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Loc = " & PreparaStr(mNumLoc) & _
                    ")GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                    "ORDER BY aCve"
        ' The steps run in the same order as the single-terminal article report: query,
        ' Exhibe_Ctas, Cargar_GridSel, hide empty quantities, then Reasignar_NombreLargo.
        Exhibe_Ctas()
        Cargar_GridSel()
        davCdx.RowFilter = "aCan > 0"
        Reasignar_NombreLargo()
        modDataView = davCdx
        Dim f As New frmPdv_ImpReportes
        If bolGenRep = True Then
            f.WindowState = FormWindowState.Minimized
        End If
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Report 09 reads mOpc after frmPdv_AsignarTarGpoPlu closes. A value of 0 ends at once. A
    ''' value of 1 lists article sales for one card. A value of 2 asks for a card and then a group,
    ''' and lists that card's article sales with Asignar_Gpo applied.
    ''' </summary>
    Private Sub Rep_09()
        Dim frmPdv_FormaMan1 As New frmPdv_AsignarTarGpoPlu()
        frmPdv_FormaMan1.ShowDialog()
        frmPdv_FormaMan1.Dispose()
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                mCaj = ""
                mSta = 1
                mTipAut = "8"
                mSelProRep = 0
                ' mSalir is reset to 0 before the dialog, and a 1 afterwards means leave without a
                ' message. It is checked only after the empty test, so an empty card still shows
                ' the refusal.
                mSalir = 0
                Dim f As New frmPdv_AsignarCajero
                f.ShowDialog()
                f.Dispose()
                If mCaj = "" Then
                    mMsg1 = "Debe asignar un numero de tarjeta "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
                If mSalir = 1 Then Exit Sub
                ' Leer_Caj's outcome is read from bolExiste; an invalid card clears strCve and
                ' ends the report.
                Leer_Caj()
                If bolExiste = False Then
                    mMsg1 = "Número de tarjeta inválido."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                    Exit Sub
                End If
                modRep = 12
                mtipRep = 1
                ' This is the same article query as the terminal and location reports, limited by
                ' card through PdvCdx_Abr.
                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                            "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                            "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                            "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                            "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                            "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                            "(NOT (PdvCdx.PdvCdx_Fwd = 'f'))  AND (PdvCdx.PdvCdx_Abr = " & PreparaStr(mCaj) & _
                            ")GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                            "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                            "ORDER BY aCve"
                Exhibe_Ctas()
                Cargar_GridSel()
                davCdx.RowFilter = "aCan > 0"
                Reasignar_NombreLargo()
                modDataView = davCdx
                Dim f1 As New frmPdv_ImpReportes
                If bolGenRep = True Then
                    f1.WindowState = FormWindowState.Minimized
                End If
                f1.ShowDialog()
                f1.Dispose()
            Case 2
                mCaj = ""
                mSta = 1
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim f As New frmPdv_AsignarCajero
                f.ShowDialog()
                f.Dispose()
                If mCaj = "" Then
                    mMsg1 = "Debe asignar un numero de tarjeta "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
                ' The card number is copied to strCaj because mCaj is cleared and reused by the
                ' group dialog below; the query later filters on strCaj.
                strCaj = mCaj
                If mSalir = 1 Then Exit Sub
                Leer_Caj()
                ' mCajSel is built from mCaj and mNomCaj right after Leer_Caj and before bolExiste
                ' is checked.
                mCajSel = mCaj & "  " & mNomCaj
                If bolExiste = False Then
                    mMsg1 = "Número de tarjeta inválido."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                    Exit Sub
                End If
                mCaj = ""
                mSta = 10
                mTipAut = "8"
                mSelProRep = 0
                mSalir = 0
                Dim f1 As New frmPdv_AsignarCajero
                f1.ShowDialog()
                f1.Dispose()
                If mCaj = "" Then
                    mMsg1 = "Debe asignar un numero de grupo "
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
                If mSalir = 1 Then Exit Sub
                ' The group code moves into mGpo before Leer_Gpo, whose outcome is read from
                ' bolExiste.
                mGpo = mCaj
                Leer_Gpo()
                If bolExiste = False Then
                    mMsg1 = "Número de grupo inválido."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCve = ""
                    Exit Sub
                End If

                modRep = 12
                mtipRep = 7
                ' Compared with the one-card query, PdvCdx_Abr is also grouped and returned as
                ' aAbr, aSta is added as 0, the character 47 test moves into WHERE, and the card
                ' filter sits in HAVING.
                strCdx = "SELECT TOP (100) PERCENT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                                "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                                "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                                "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1), 0 as aSta, PdvCdx.PdvCdx_Abr AS aAbr FROM   PdvCdx INNER JOIN " & _
                                "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                                "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                                "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                                "AND (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') GROUP BY " & _
                                "SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                                "PdvCdx.PdvCdx_Abr HAVING PdvCdx.PdvCdx_Abr = " & PreparaStr(strCaj) & _
                                "ORDER BY aCve"
                Exhibe_Ctas()
                ' This variant loads with Cargar_Grid, hides empty quantities, then calls
                ' Asignar_Gpo on the filtered view.
                Cargar_Grid()
                davCdx.RowFilter = "aCan > 0"
                Asignar_Gpo()
                modDataView = davCdx
                Dim f2 As New frmPdv_ImpReportes
                If bolGenRep = True Then
                    f2.WindowState = FormWindowState.Minimized
                End If
                f2.ShowDialog()
                f2.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Report 10 lists article sales for all terminals together, with no dialog. It runs the same
    ''' query as report 11; the two differ only in mtipRep and in the sort order.
    ''' </summary>
    Private Sub Rep_10()
#Region "Ventas por articulo consolidado No importando PdV"
        modRep = 11 ' Consolidado Todos los Punto de Venta
        mtipRep = 5
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                    "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                    "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                    "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                    "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Fwd = 'f')) GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), " & _
                    "PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0')"
        Exhibe_Ctas()
        Cargar_Grid()
        ' The largest sales amount comes first. Sort and RowFilter both act on the view and not on
        ' the rows behind it.
        davCdx.Sort = "aSub DESC"
        davCdx.RowFilter = "aCan > 0"
        Reasignar_NombreLargo()
        modDataView = davCdx
        Dim f As New frmPdv_ImpReportes
        If bolGenRep = True Then
            f.WindowState = FormWindowState.Minimized
        End If
        f.ShowDialog()
        f.Dispose()
#End Region
    End Sub

    ''' <summary>
    ''' Report 11 runs the same consolidated article query as report 10, but with mtipRep 6 and
    ''' sorted by quantity instead of amount.
    ''' </summary>
    Private Sub Rep_11()
#Region "Compras por articulo consolidado No importando PdV"
        modRep = 11 ' Consolidado Todos los Punto de Venta
        mtipRep = 6
        strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5) AS aCve, '-' AS aDes, " & _
                    "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                    "PdvPlu.PdvPlu_Vec AS aVec, PdvPlu.PdvPlu_NomL AS aNomL,PdvPlu.PdvPlu_NomC AS aNomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                    "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve WHERE (NOT " & _
                    "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Fwd = 'f')) GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 5), " & _
                    "PdvPlu.PdvPlu_Vec, PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, " & _
                    "SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0')"
        Exhibe_Ctas()
        Cargar_Grid()
        ' The largest quantity comes first; rows with no positive quantity are then hidden.
        davCdx.Sort = "aCan DESC"
        davCdx.RowFilter = "aCan > 0"
        Reasignar_NombreLargo()
        modDataView = davCdx
        Dim f As New frmPdv_ImpReportes
        If bolGenRep = True Then
            f.WindowState = FormWindowState.Minimized
        End If
        f.ShowDialog()
        f.Dispose()
#End Region
    End Sub

    ''' <summary>
    ''' Report 12 totals quantity and amount per employee code for all terminals, joining PdvEmp for
    ''' the name. Void flag and Fwd are part of the grouping, so one code can yield several rows.
    ''' This report hides no rows and loads with Cargar_GridEmp.
    ''' </summary>
    Private Sub Rep_12()
        modRep = 11
        mtipRep = 10
        ' The "88" prefix test reads PdvPlu_Cve here; the join makes it equal to PdvCdx_Plu, so
        ' the same rows are dropped as in the other reports.
        strCdx = "SELECT TOP (100) PERCENT PdvCdx.PdvCdx_Abr AS aCve, PdvEmp.PdvEmp_NomL AS aDes, " & _
                    "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, " & _
                    "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                    "FROM  PdvCdx INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = " & _
                    "PdvPlu.PdvPlu_Cve INNER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve " & _
                    "WHERE (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND " & _
                    "(NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (NOT (SUBSTRING(PdvPlu.PdvPlu_Cve, 1, 2) >= '88')) " & _
                    "GROUP BY PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Abr, PdvEmp.PdvEmp_NomL, " & _
                    "PdvCdx.PdvCdx_Fwd, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') " & _
                    "ORDER BY aCve"
        Exhibe_Ctas()
        Cargar_GridEmp()
        modDataView = davCdx
        Dim f As New frmPdv_ImpReportes
        If bolGenRep = True Then
            f.WindowState = FormWindowState.Minimized
        End If
        f.ShowDialog()
        f.Dispose()
    End Sub

End Class
