' Loads report data for reports 31 through 35 of this point-of-sale report form and adds single
' rows to the bound views davAnv, davEse and davForPag. Each Rep_ routine sets the shared selector
' modRep and the query text strCdx, or strCdx2 for a second view. It then calls a loader that
' fills davCdx, reworks the rows, assigns the view to modDataView and opens frmPdv_ImpReportes,
' minimized when bolGenRep is set. The Asignar_ helpers build one row from the shared fields
' strNomLx, decCan, decTot and strSta, so callers must set those fields first.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits Form

    Private Sub Asignar_Anv()
        ' Zero in any of its three text forms ("0", "0.00", "0%") becomes empty, so the next line
        ' skips it. A nonzero value such as "12.50" still produces a row.
        If strNetx = "0" Or strNetx = "0.00" Or strNetx = "0%" Then strNetx = ""
        If strNetx = "" Then Exit Sub
        Try
            ' The row uses the value as aPlu and strNomLx as aDes, with an empty key and every
            ' numeric column at zero. Any error is shown in a message box and not rethrown, so the
            ' caller goes on.
            Dim row As DataRowView = davAnv.AddNew
            row.BeginEdit()
            row("aCve") = ""
            row("aPlu") = strNetx
            row("aDes") = strNomLx
            row("aCan") = 0
            row("aSub") = 0
            row("aVod") = 0
            row("aTot") = 0
            row("aPor") = 0
            row.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Asignar_Ese()
        ' Character 155 of mVecPdv acts as a switch. When it is "1", a zero decTot adds nothing;
        ' otherwise every call adds a row, zero totals included. For example, decTot = 0 with the
        ' switch on leaves davEse unchanged.
        If Mid(mVecPdv, 155, 1) = "1" Then
            If decTot <> 0 Then
                Try
                    Dim row As DataRowView = davEse.AddNew
                    row.BeginEdit()
                    row("aDes") = strNomLx
                    row("aCan") = decCan
                    row("aTot") = decTot
                    row("aVod") = strSta
                    row.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        Else
            Try
                Dim row As DataRowView = davEse.AddNew
                row.BeginEdit()
                row("aDes") = strNomLx
                row("aCan") = decCan
                row("aTot") = decTot
                row("aVod") = strSta
                row.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Insertar_Linea runs first. A row built from the current shared fields is then added to
    ''' davEse with no switch or zero check, unlike Asignar_Ese.
    ''' </summary>
    Private Sub Insertar_LineaEnBlanco()
        Insertar_Linea()
        Try
            Dim row As DataRowView = davEse.AddNew
            row.BeginEdit()
            row("aDes") = strNomLx
            row("aCan") = decCan
            row("aTot") = decTot
            row("aVod") = strSta
            row.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Asignar_ForPag()
        ' This follows the same switch-and-zero rule as Asignar_Ese, but the target is davForPag.
        If Mid(mVecPdv, 155, 1) = "1" Then
            If decTot <> 0 Then
                Try
                    Dim row As DataRowView = davForPag.AddNew
                    row.BeginEdit()
                    row("aDes") = strNomLx
                    row("aCan") = decCan
                    row("aTot") = decTot
                    row("aVod") = strSta
                    row.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        Else
            Try
                Dim row As DataRowView = davForPag.AddNew
                row.BeginEdit()
                row("aDes") = strNomLx
                row("aCan") = decCan
                row("aTot") = decTot
                row("aVod") = strSta
                row.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The method returns an empty string when cnnBDAnv opens with modstrcnnBDAnv, or the exception
    ''' message when it fails. The Finally block runs before either Return, so the test connection
    ''' is closed and disposed even on success. If the connection is already open, the method
    ''' returns an empty string without touching it.
    ''' </summary>
    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Cursor.Current = Cursors.WaitCursor
        If cnnBDAnv.State <> ConnectionState.Open Then
            Try
                cnnBDAnv.ConnectionString = modstrcnnBDAnv
                cnnBDAnv.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDAnv.Close()
                cnnBDAnv.Dispose()
            End Try
        End If
        Return ""
    End Function
    Private Sub Rep_31()
        modRep = 20
        ' The query joins PdvTfp to PdvPlu on the PLU key and aliases every column with an "a"
        ' prefix. The PLU appears twice, as aPlu and aCve, and the long name appears twice, as
        ' aNomL and aDes.
        strCdx = "SELECT PdvTfp.PdvTfp_Hrt AS aHrt, PdvTfp.PdvTfp_Gte AS aGte, PdvTfp.PdvTfp_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvTfp.PdvTfp_Ct1 AS aCt1, PdvTfp.PdvTfp_Me1 AS aMe1, PdvTfp.PdvTfp_Ct2 AS aCt2, PdvTfp.PdvTfp_Me2 AS aMe2, PdvTfp.PdvTfp_Pos AS aPos, PdvTfp.PdvTfp_Loc AS aLoc, PdvTfp.PdvTfp_Tip AS aTip, PdvTfp.PdvTfp_Can AS aCan, PdvTfp.PdvTfp_Ext AS aExt, PdvPlu.PdvPlu_Vec AS aVec, PdvTfp.PdvTfp_Plu AS aCve, PdvPlu.PdvPlu_NomL AS aDes FROM    PdvTfp INNER JOIN PdvPlu ON PdvTfp.PdvTfp_Plu = PdvPlu.PdvPlu_Cve"
        Exhibe_Ctas()
        ' Reasignar_NombreLargo2 runs after the loader, so it works on the rows already in davCdx.
        Reasignar_NombreLargo2()
        modDataView = davCdx
        Dim frmPdv_ImpRep As New frmPdv_ImpReportes
        If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
        frmPdv_ImpRep.ShowDialog()
        frmPdv_ImpRep.Dispose()
    End Sub
    Private Sub Rep_32()
        ' The option dialog appears only in interactive mode; in generation mode mOpc keeps
        ' whatever value it already holds. An mOpc of 0 ends the report.
        If bolGenRep = False Then
            Dim frmPdv_AsigRepExi As New frmPdv_AsignarRepExi
            frmPdv_AsigRepExi.ShowDialog()
            frmPdv_AsigRepExi.Dispose()
        End If
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                modRep = 11
                mtipRep = 12
                ' Sales are grouped by SKU, short name, void flag and forward flag. HAVING drops
                ' null SKUs, rows whose void flag equals the PreparaStr("V") literal and rows
                ' whose forward flag equals the PreparaStr("f") literal.
                strCdx = "SELECT TOP (100) PERCENT PdvCdx_Sku AS aCve, '-' AS aDes, PdvCdx_NomC AS aNomC, SUM(PdvCdx_Can) AS aCan, SUM(PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvCdx_Vod AS aVod, PdvCdx_Fwd AS aFwd FROM PdvCdx GROUP BY PdvCdx_NomC, PdvCdx_Sku, PdvCdx_Vod, PdvCdx_Fwd HAVING (NOT (PdvCdx_Sku IS NULL)) AND (NOT (PdvCdx_Vod = " + PreparaStr("V") + ")) AND (NOT (PdvCdx_Fwd = " + PreparaStr("f") + ")) ORDER BY aSub DESC"
                Exhibe_Ctas()
                Cargar_GridSku()
                ' The filter hides rows with zero or negative quantity, and the description sort
                ' replaces the SQL ORDER BY on aSub.
                davCdx.RowFilter = "aCan > 0"
                davCdx.Sort = "aDes"
                modDataView = davCdx
                Dim frmPdv_ImpRep As New frmPdv_ImpReportes
                If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
                frmPdv_ImpRep.ShowDialog()
                frmPdv_ImpRep.Dispose()
            ' Options 2 and 3 take the same path. An empty result from the connection test counts
            ' as success, a terminal number must be set, and then Rep_54 builds the report.
            Case 2, 3
                Cursor.Current = Cursors.WaitCursor
                If PruebaConexion_BDOpe("", "", "") = "" Then
                    If mNumPos = "" Then
                        Beep()
                        MessageBox.Show("Debe definir una terminal pos en parámetros..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Leer_PosPrm()
                    Rep_54()
                Else
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
                Cursor.Current = Cursors.Default
            Case 4
                Cursor.Current = Cursors.WaitCursor
                If PruebaConexion_BDOpe("", "", "") = "" Then
                    If mNumPos = "" Then
                        Beep()
                        MessageBox.Show("Debe definir una terminal pos en parámetros..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Leer_PosPrm()
                    ' Sold quantities are computed before the warehouse is picked, so the picker
                    ' dialog opens only after that work is done.
                    CargarPlus_CuantificarInsumos()
                    Dim frmPdv_CsuAlm As New frmPdv_ConsultarAlm
                    frmPdv_CsuAlm.ShowDialog()
                    frmPdv_CsuAlm.Dispose()
                    mGpo = mGpo
                    mNomGpo = mNomGpo
                    mMsg = mGpo + "  " + mNomGpo
                    ' When mSalir is 1 after the dialog, the report stops. Otherwise the chosen
                    ' group code in mGpo becomes the warehouse key mNumAlm.
                    If mSalir = 1 Then Exit Sub
                    mNumAlm = mGpo
                    ' vwCua is grouped by ingredient, unit and cost fields, and HAVING keeps only
                    ' the chosen warehouse. aPor, aInv and aExi start as zero placeholders.
                    strCdx = "SELECT aIns, aDin AS aDes, SUM(aCan) AS aCan, aUni, SUM(aImp) AS aImp, aUco, aFco, 0.00 AS aPor, 0.0000 AS aInv, 0.0000 AS aExi, aAlm FROM  vwCua GROUP BY aIns, aDin, aUni, aUco, aFco, aAlm HAVING aAlm = " + PreparaStr(mNumAlm) + " ORDER BY aIns"
                    Exhibe_cdx()
                    ' bolExi is raised only for the Cargar_Existencia2 call and lowered right
                    ' after it.
                    bolExi = True
                    Cargar_Existencia2()
                    bolExi = False
                    davCdx.RowFilter = "aCan > 0"
                    davCdx.Sort = "aDes"
                    modRep = 55
                    modDataView = davCdx
                    Dim frmPdv_ImpRep As New frmPdv_ImpReportes
                    If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
                    frmPdv_ImpRep.ShowDialog()
                    frmPdv_ImpRep.Dispose()
                Else
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
            Case 5
                If PruebaConexion_BDOpe("", "", "") = "" Then
                    If mNumPos = "" Then
                        Beep()
                        MessageBox.Show("Debe definir una terminal pos en parámetros..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Leer_PosPrm()
                    Dim frmPdv_CsuAlm As New frmPdv_ConsultarAlm
                    frmPdv_CsuAlm.ShowDialog()
                    frmPdv_CsuAlm.Dispose()
                    mGpo = mGpo
                    mNomGpo = mNomGpo
                    mMsg = "A:" + mGpo + " " + mNomGpo
                    If mSalir = 1 Then Exit Sub
                    mNumAlm = mGpo
                    Dim frmPdv_CsuIns As New frmPdv_ConsultarGpo
                    frmPdv_CsuIns.ShowDialog()
                    frmPdv_CsuIns.Dispose()
                    If mSalir = 1 Then Exit Sub
                    Cursor.Current = Cursors.WaitCursor
                    CargarPlus_CuantificarInsumos()
                    ' mGpo is turned into a character position for SUBSTRING. A value that does
                    ' not convert falls back to 1; for example, mGpo "3" tests the third character
                    ' of OpeIns_Sel.
                    Try
                        intSel = CInt(mGpo)
                    Catch ex As Exception
                        intSel = 1
                    End Try
                    ' Character 73 of mVecPos picks the filter. "0" tests the group's flag
                    ' position inside OpeIns_Sel, and "1" compares OpeIns_Gpo directly. Any other
                    ' value leaves strCdx as it was. mMsg gets an "S:" or "G:" suffix to match.
                    Select Case Mid(mVecPos, 73, 1)
                        Case "0"
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0.0000 AS aInv, 0.0000 AS aCan, 0.0000 AS aExi, OpeIns_Sel AS aSel FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " + PreparaStr("1") + " AND SUBSTRING(OpeIns_Sel, " + CStr(intSel) + ", 1) = " + PreparaStr("1")
                            mMsg = mMsg + "   S:" + mGpo + " " + mNomGpo
                        Case "1"
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0.0000 AS aInv, 0.0000 AS aCan, 0.0000 AS aExi FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " + PreparaStr("1") + " AND OpeIns_Gpo = " + PreparaStr(mGpo)
                            mMsg = mMsg + "   G:" + mGpo + " " + mNomGpo
                    End Select
                    Cargar_Skus()
                    bolExi = True
                    Cargar_Existencia2()
                    strCdx2 = "SELECT TOP (100) PERCENT aIns, aDin AS aDes, SUM(aCan) AS aCan, aUni, SUM(aImp) AS aImp, aUco, aFco, 0.00 AS aPor, 0.0000 AS aInv, 0.0000 AS aExi FROM  vwCua GROUP BY aIns, aDin, aUni, aUco, aFco ORDER BY aIns"
                    Exhibe_Cdx2()
                    ' For each consumed-ingredient row in davCdx2, the first davCdx row with the
                    ' same aIns gets that quantity, and aExi becomes aInv minus aCan. For example,
                    ' aInv 10 and aCan 4 give aExi 6. A davCdx row with no match keeps its earlier
                    ' aCan and aExi.
                    For intI = 0 To davCdx2.Count - 1
                        Try
                            strCveIns = davCdx2(intI)("aIns")
                        Catch ex As Exception
                            strCveIns = ""
                        End Try
                        For intJ = 0 To davCdx.Count - 1
                            If davCdx(intJ)("aIns") = strCveIns Then
                                davCdx(intJ)("aCan") = davCdx2(intI)("aCan")
                                davCdx(intJ)("aExi") = davCdx(intJ)("aInv") - davCdx(intJ)("aCan")
                                Exit For
                            End If
                        Next
                    Next
                    ' Only ingredients with positive remaining stock are printed, sorted by
                    ' description.
                    davCdx.RowFilter = "aExi > 0 "
                    davCdx.Sort = "aDes"
                    modRep = 55
                    modDataView = davCdx
                    Dim frmPdv_ImpRep As New frmPdv_ImpReportes
                    If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
                    frmPdv_ImpRep.ShowDialog()
                    frmPdv_ImpRep.Dispose()
                Else
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub
    Private Sub Leer_PosPrm()
        Leer_Pos()
        Leer_Loc()
        Leer_NomAlm()
    End Sub
    Private Sub CargarPlus_CuantificarInsumos()
        ' Sold quantities are summed per terminal, PLU, void flag, forward flag and location. The
        ' query excludes PLUs starting with 88 or 89, rows flagged 'V' or 'f', and PLUs whose
        ' PdvPlu_Mod is '1'.
        strPlus = "SELECT PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Plu AS aPlu, SUM(PdvCdx.PdvCdx_Can) AS aCan, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd AS aFwd, PdvPlu_1.PdvPlu_Mod AS aMod,  PdvCdx.PdvCdx_Loc AS aLoc FROM   PdvPlu AS PdvPlu_1 INNER JOIN PdvCdx ON PdvPlu_1.PdvPlu_Cve = PdvCdx.PdvCdx_Plu GROUP BY PdvCdx.PdvCdx_Pos, PdvCdx.PdvCdx_Plu, SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2), PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Fwd, PdvPlu_1.PdvPlu_Mod, PdvCdx.PdvCdx_Loc HAVING  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) = '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (NOT (PdvPlu_1.PdvPlu_Mod = '1')) AND (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) = '89'))"
        Cargar_PlusVendidos()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        ' Open sits outside the Try, so a failed open propagates to the caller. Once the
        ' connection is open, the Finally closes and disposes it even if the counting fails.
        cnnBDOpe.Open()
        Try
            Leer_Vec()
            mSuc = mSuc
            ' Borrar_CuantVta is called before Cuantificar_Vta, and both run on the open cnnBDOpe.
            Borrar_CuantVta()
            bolExi = True
            Cuantificar_Vta()
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Rep_33()
        ' Calcular_FoliosCancelados runs before any check data is loaded for this report.
        Calcular_FoliosCancelados()
        modRep = 48
        ' Each cashier found in vwCta gets one row, with the name from PdvEmp through a left join,
        ' and its counters start at zero.
        strCdx = "SELECT TOP (100) PERCENT vwCta.aCaj, PdvEmp.PdvEmp_NomL AS aDes, 0 AS aCan, 0.00 AS aSub, 0.00 AS aPor FROM  vwCta LEFT OUTER JOIN PdvEmp ON vwCta.aCaj = PdvEmp.PdvEmp_Cve GROUP BY vwCta.aCaj, PdvEmp.PdvEmp_NomL ORDER BY vwCta.aCaj DESC"
        Exhibe_Ctas()
        ' Only checks with PdvCta_97 equal to 0 whose folio text is not 'Cancel' are loaded.
        strCdx2 = "SELECT PdvCta_Cta AS aCta, PdvCta_Per AS aPer, PdvCta_Sub AS aImp, PdvCta_97 AS a97, PdvCta_FolTxt AS aFolTxt, PdvCta_Caj as aCaj FROM   PdvCta WHERE (PdvCta_97 = 0) AND (NOT (PdvCta_FolTxt = 'Cancel')) ORDER BY PdvCta_Cta"
        Exhibe_Ctas2()
        decTot = 0.0
        ' Each check adds 1 to its cashier's aCan and its amount to aSub. decTot sums only checks
        ' that matched a cashier. For example, checks of 100 and 50 for one cashier give aCan 2
        ' and aSub 150.
        For intI = 0 To davCdx2.Count - 1
            Try
                strCaj = davCdx2(intI)("aCaj")
            Catch ex As Exception
                strCaj = ""
            End Try
            Try
                decImp = davCdx2(intI)("aImp")
            Catch ex As Exception
                decImp = 0.0
            End Try
            For intJ = 0 To davCdx.Count - 1
                If davCdx(intJ)("aCaj") = strCaj Then
                    davCdx(intJ)("aCan") = davCdx(intJ)("aCan") + 1
                    davCdx(intJ)("aSub") = davCdx(intJ)("aSub") + decImp
                    decTot = decTot + decImp
                    Exit For
                End If
            Next
        Next
        ' Each cashier's share is aSub divided by the total, times 100; for example, 150 of 600
        ' gives 25. Any failure in the division writes 0.
        For intI = 0 To davCdx.Count - 1
            Try
                davCdx(intI)("aPor") = (davCdx(intI)("aSub") / decTot) * 100
            Catch ex As Exception
                davCdx(intI)("aPor") = 0
            End Try
        Next
        ' Cashiers with no matched sales are hidden.
        davCdx.RowFilter = "aSub > 0"
        modDataView = davCdx
        Calcular_CortesiaTotal()
        Dim frmPdv_ImpRep As New frmPdv_ImpReportes
        If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
        ' Calcular_CortesiaTotal has already set mdecCort from mdec94, so this line assigns the
        ' same value again just before the dialog opens.
        mdecCort = mdec94
        frmPdv_ImpRep.ShowDialog()
        frmPdv_ImpRep.Dispose()
    End Sub
    Private Sub Calcular_CortesiaTotal()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' The query sums a94 over vwCta rows whose aStaAbi is "1". A failing query or conversion
        ' leaves 0. The sign is then flipped; for example, a sum of -80 becomes 80.
        strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " + PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec94 = 0.0
        End Try
        mdec94 = -1 * mdec94
        mdecCort = mdec94
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    Private Sub Rep_34()
        If bolGenRep = False Then
            Dim frmPdv_AsigRepEmp As New frmPdv_AsignarRepEmp
            frmPdv_AsigRepEmp.ShowDialog()
            frmPdv_AsigRepEmp.Dispose()
        End If
        modRep = 21
        ' mOpc 1 lists employees whose aAut is not "7". mOpc 2 lists entries and exits ordered by
        ' key, then entry time.
        Select Case mOpc
            Case 1
                mtipRep = 0
                strCdx = "SELECT * FROM vwEmp  WHERE (NOT (aAut = " + PreparaStr("7") + ")) ORDER BY aCve"
                Exhibe_Ctas()
            Case 2
                mtipRep = 1
                strCdx = "SELECT * FROM vwEys  ORDER BY aCve, aHorE"
                Exhibe_Ctas()
        End Select
        ' Any nonzero mOpc opens the dialog, including a value with no case above, which prints
        ' whatever davCdx already holds.
        If mOpc <> 0 Then
            modDataView = davCdx
            Dim frmPdv_ImpRep As New frmPdv_ImpReportes
            If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
            frmPdv_ImpRep.ShowDialog()
            frmPdv_ImpRep.Dispose()
        End If
    End Sub
    Private Sub Rep_35()
        modRep = 22
        ' The report lists vwMca ordered by key, with no further processing before printing.
        strCdx = "SELECT * FROM vwMca  ORDER BY aCve"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim frmPdv_ImpRep As New frmPdv_ImpReportes
        If bolGenRep = True Then frmPdv_ImpRep.WindowState = FormWindowState.Minimized
        frmPdv_ImpRep.ShowDialog()
        frmPdv_ImpRep.Dispose()
    End Sub
End Class
