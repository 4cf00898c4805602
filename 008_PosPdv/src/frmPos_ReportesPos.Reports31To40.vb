' Builds point-of-sale reports 31 to 40. Most routines set a report code in modRep, put SQL in
' strCdx (and sometimes strCdx2), load it into the shared views davCdx and davCdx2 through the
' Exhibe_* helpers, assign davCdx to modDataView, then show frmPos_ImpReportes modally. Several
' routines first show a selection dialog and branch on the shared values it leaves behind, such as
' mOpc, mGpo, mNomGpo and mSalir. Totals are built by nested loops that match detail rows in
' davCdx2 to summary rows in davCdx. Connections are opened from module-level connection strings
' and closed and disposed within the routine that opened them.
Imports System.Data.SqlClient
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" when the connection opens or is already open, and the exception message
    ''' otherwise. The optional parameters are not read; the connection string always comes from
    ''' modstrcnnBDAnv.
    ''' </summary>
    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Cursor.Current = Cursors.WaitCursor

        ' An already open connection is reported as working without being touched, closed or
        ' disposed.
        If cnnBDAnv.State <> ConnectionState.Open Then
            Try
                cnnBDAnv.ConnectionString = modstrcnnBDAnv
                cnnBDAnv.Open()

                Return ""

            Catch ex As Exception
                Return ex.Message
            Finally
                ' The Finally block runs after either Return, so a successful open is closed and
                ' disposed at once. The call is only a probe and leaves no usable open connection.
                cnnBDAnv.Close()
                cnnBDAnv.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Sales cut, shown under report code 20 with the rows loaded from strCdx.
    ''' </summary>
    Private Sub Rep_31()
        ' Corte de Ventas

        modRep = 20

        ' The inner join drops PdvTfp rows whose PLU has no PdvPlu record. aCve and aDes repeat
        ' the PLU key and long name under the names the report columns use.
        strCdx = "SELECT PdvTfp.PdvTfp_Hrt AS aHrt, PdvTfp.PdvTfp_Gte AS aGte, PdvTfp.PdvTfp_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvTfp.PdvTfp_Ct1 AS aCt1, PdvTfp.PdvTfp_Me1 AS aMe1, PdvTfp.PdvTfp_Ct2 AS aCt2, PdvTfp.PdvTfp_Me2 AS aMe2, PdvTfp.PdvTfp_Pos AS aPos, PdvTfp.PdvTfp_Loc AS aLoc, PdvTfp.PdvTfp_Tip AS aTip, PdvTfp.PdvTfp_Can AS aCan, PdvTfp.PdvTfp_Ext AS aExt, PdvPlu.PdvPlu_Vec AS aVec, PdvTfp.PdvTfp_Plu AS aCve, PdvPlu.PdvPlu_NomL AS aDes FROM    PdvTfp INNER JOIN PdvPlu ON PdvTfp.PdvTfp_Plu = PdvPlu.PdvPlu_Cve"
        Exhibe_Ctas()

        Reasignar_NombreLargo2()

        modDataView = davCdx

        Dim frmTmp As New frmPos_ImpReportes
        frmTmp.ShowDialog()
        frmTmp.Dispose()

    End Sub

    ''' <summary>
    ''' The modal frmPos_AsignarRepExi sets mOpc, and the Select below branches on it. A value of 0
    ''' means the user declined to show a report.
    ''' </summary>
    Private Sub Rep_32()
        ' Corte de Ventas

        Dim frmTmp0 As New frmPos_AsignarRepExi
        frmTmp0.ShowDialog()
        frmTmp0.Dispose()

        Select Case mOpc
            Case 0
                ' 0 es cuando en el form de selección se le da que no a exhibir el reporte
            Case 1
                ' 1 aaa Cortes de Venta

                modRep = 11
                mtipRep = 12
                ' Groups PdvCdx by SKU, name and the void and forward flags. It keeps rows with a
                ' SKU, drops voided ('V') and forwarded ('f') lines, and starts aDes at '-' and
                ' aPor at 0.
                strCdx = "SELECT TOP (100) PERCENT PdvCdx_Sku AS aCve, '-' AS aDes, PdvCdx_NomC AS aNomC, SUM(PdvCdx_Can) AS aCan, SUM(PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvCdx_Vod AS aVod, PdvCdx_Fwd AS aFwd FROM PdvCdx GROUP BY PdvCdx_NomC, PdvCdx_Sku, PdvCdx_Vod, PdvCdx_Fwd HAVING (NOT (PdvCdx_Sku IS NULL)) AND (NOT (PdvCdx_Vod = " & PreparaStr("V") & ")) AND (NOT (PdvCdx_Fwd = " & PreparaStr("f") & ")) ORDER BY aSub DESC"
                Exhibe_Ctas()
                Cargar_GridSku()
                davCdx.RowFilter = "aCan > 0"
                ' The view sort replaces the SQL ORDER BY aSub DESC for display. The RowFilter
                ' above hides rows whose summed quantity is zero or negative.
                davCdx.Sort = "aDes"

                modDataView = davCdx

                Dim frmTmp As New frmPos_ImpReportes
                frmTmp.ShowDialog()
                frmTmp.Dispose()

            ' Options 2 and 3 run the same code path.
            Case 2 To 3

                '2 a 3 Entradas y Salidas
                Cursor.Current = Cursors.WaitCursor

                ' An empty string from the probe means BDOpe is reachable. Any other value is an
                ' error text, and only a generic message is shown.
                Dim strReturn As String = PruebaConexion_BDOpe()

                If strReturn = "" Then
                    Leer_NomAlm()
                    Rep_54()
                Else
                    ' A failed connection shows a not-authorized message with mintMsgAut set to 0
                    ' instead of running the report.
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
                Cursor.Current = Cursors.Default


            Case 4

                Cursor.Current = Cursors.WaitCursor

                ' Physical stock: sold items are quantified against BDOpe before the warehouse is
                ' chosen.
                Dim strReturn As String = PruebaConexion_BDOpe()

                If strReturn = "" Then
                    ' 4 es Físico

                    CargarPlus_CuantificarInsumos()

                    'Existencias por Almacén
                    Dim frmTmp As New frmPos_ConsultarAlm
                    frmTmp.ShowDialog()
                    frmTmp.Dispose()

                    mGpo = mGpo
                    mNomGpo = mNomGpo

                    mMsg = mGpo & "  " & mNomGpo

                    ' When the dialog leaves mSalir at 1, the routine returns before any query
                    ' runs. CargarPlus_CuantificarInsumos has already run by then.
                    If mSalir = 1 Then
                        Exit Sub
                    End If

                    ' The warehouse picked in frmPos_ConsultarAlm arrives in mGpo and is used as
                    ' the warehouse filter.
                    mNumAlm = mGpo

                    ' HAVING filters after grouping, so only totals for the chosen warehouse
                    ' remain. PreparaStr wraps the value for the SQL text.
                    strCdx = "SELECT aIns, aDin AS aDes, SUM(aCan) AS aCan, aUni, SUM(aImp) AS aImp, aUco, aFco, 0.00 AS aPor, 0.0000 AS aInv, 0.0000 AS aExi, aAlm FROM  vwCua GROUP BY aIns, aDin, aUni, aUco, aFco, aAlm HAVING aAlm = " & PreparaStr(mNumAlm) & " ORDER BY aIns"
                    Exhibe_cdx()
                    ' bolExi is raised only around the Cargar_Existencia2 call in this branch and
                    ' lowered right after.
                    bolExi = True
                    Cargar_Existencia2()
                    bolExi = False
                    ' Only items with a positive quantity are printed, under report code 55.
                    davCdx.RowFilter = "aCan > 0"
                    davCdx.Sort = "aDes"

                    modRep = 55
                    modDataView = davCdx

                    Dim frmTmp3 As New frmPos_ImpReportes
                    frmTmp3.ShowDialog()
                    frmTmp3.Dispose()
                Else
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
            ' Theoretical stock: a warehouse dialog, then a group dialog. Each dialog can end the
            ' report through mSalir.
            Case 5

                Dim strReturn As String = PruebaConexion_BDOpe()

                If strReturn = "" Then

                    ' 5 es teórico

                    'Existencias por Grupo

                    Dim frmTmp2 As New frmPos_ConsultarAlm
                    frmTmp2.ShowDialog()
                    frmTmp2.Dispose()

                    mGpo = mGpo
                    mNomGpo = mNomGpo

                    ' Example: warehouse 3 "Bar" gives "A:3 Bar". The branch below then appends
                    ' the group or selection values taken from the second dialog.
                    mMsg = "A:" & mGpo & " " & mNomGpo

                    If mSalir = 1 Then
                        Exit Sub
                    End If

                    ' The warehouse is saved in mNumAlm before the group dialog runs, because that
                    ' dialog leaves its own choice in mGpo and mNomGpo.
                    mNumAlm = mGpo

                    Dim frmTmp As New frmPos_ConsultarGpo
                    frmTmp.ShowDialog()
                    frmTmp.Dispose()

                    If mSalir = 1 Then
                        Exit Sub
                    End If

                    Cursor.Current = Cursors.WaitCursor

                    CargarPlus_CuantificarInsumos()

                    ' If mGpo cannot be converted to intSel, the first selection position is used.
                    Try
                        intSel = mGpo
                    Catch ex As Exception
                        intSel = 1
                    End Try

                    ' Character 73 of mVecPos picks the filter. With "0", the character at
                    ' position intSel of OpeIns_Sel must be "1"; for example, intSel 4 tests the
                    ' fourth character. With "1", OpeIns_Gpo must equal mGpo. Both filters keep
                    ' only keys starting with "1".
                    Select Case Mid$(mVecPos, 73, 1)
                        Case "0"
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0.0000 AS aInv, 0.0000 AS aCan, 0.0000 AS aExi, OpeIns_Sel AS aSel FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " & PreparaStr("1") & " AND SUBSTRING(OpeIns_Sel, " & intSel & ", 1) = " & PreparaStr("1")
                            mMsg = mMsg & "   S:" & mGpo & " " & mNomGpo
                        Case "1"
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0.0000 AS aInv, 0.0000 AS aCan, 0.0000 AS aExi FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " & PreparaStr("1") & " AND OpeIns_Gpo = " & PreparaStr(mGpo)
                            mMsg = mMsg & "   G:" & mGpo & " " & mNomGpo
                    End Select

                    Cargar_Skus()
                    ' A failed load was shown by Cargar_Skus and left a view with no table.
                    If davCdx.Table Is Nothing Then Exit Sub

                    bolExi = True

                    Cargar_Existencia2()

                    ' Totals sold quantity per ingredient across all warehouses, since aAlm is
                    ' neither selected nor grouped here.
                    strCdx2 = "SELECT TOP (100) PERCENT aIns, aDin AS aDes, SUM(aCan) AS aCan, aUni, SUM(aImp) AS aImp, aUco, aFco, 0.00 AS aPor, 0.0000 AS aInv, 0.0000 AS aExi FROM  vwCua GROUP BY aIns, aDin, aUni, aUco, aFco ORDER BY aIns"
                    Exhibe_Cdx2()

                    ' For each sold-quantity row, the first davCdx row with the same aIns gets
                    ' that quantity and aExi = aInv - aCan. For example, aInv 10 and aCan 4 give
                    ' aExi 6. Rows with no match keep aExi 0.
                    For intI = 0 To davCdx2.Count - 1
                        Try
                            strCveIns = davCdx2(intI).Item("aIns")
                        Catch ex As Exception
                            strCveIns = ""
                        End Try
                        For intJ = 0 To davCdx.Count - 1
                            If davCdx(intJ).Item("aIns") = strCveIns Then
                                davCdx(intJ).Item("aCan") = davCdx2(intI).Item("aCan")
                                davCdx(intJ).Item("aExi") = davCdx(intJ).Item("aInv") - davCdx(intJ).Item("aCan")
                                Exit For
                            End If
                        Next
                    Next

                    ' Only positive theoretical stock is shown, so unmatched rows and items at or
                    ' below zero drop out.
                    davCdx.RowFilter = "aExi > 0 "
                    davCdx.Sort = "aDes"

                    modRep = 55
                    modDataView = davCdx

                    Dim frmTmp3 As New frmPos_ImpReportes
                    frmTmp3.ShowDialog()
                    frmTmp3.Dispose()
                Else
                    mMsg1 = "No hay conexión a BDOpe"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                End If
                Cursor.Current = Cursors.Default
                ' 5 es reporte teórico

        End Select

    End Sub

    ''' <summary>
    ''' Loads sold PLUs into strPlus through Cargar_PlusVendidos. It then opens cnnBDOpe and runs
    ''' Leer_Vec, Borrar_CuantVta and Cuantificar_Vta in that order on the same connection.
    ''' </summary>
    Private Sub CargarPlus_CuantificarInsumos()


        ' SUBSTRING of the PLU is grouped so HAVING can exclude the 88 and 89 prefixes. Voided
        ' lines, forwarded lines and PLUs with PdvPlu_Mod '1' are also excluded.
        strPlus = "SELECT PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Plu AS aPlu, SUM(PdvCdx.PdvCdx_Can) AS aCan, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd AS aFwd, PdvPlu_1.PdvPlu_Mod AS aMod,  PdvCdx.PdvCdx_Loc AS aLoc FROM   PdvPlu AS PdvPlu_1 INNER JOIN PdvCdx ON PdvPlu_1.PdvPlu_Cve = PdvCdx.PdvCdx_Plu GROUP BY PdvCdx.PdvCdx_Pos, PdvCdx.PdvCdx_Plu, SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2), PdvCdx.PdvCdx_Vod, PdvCdx.PdvCdx_Fwd, PdvPlu_1.PdvPlu_Mod, PdvCdx.PdvCdx_Loc HAVING  (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) = '88')) AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) AND (NOT (PdvPlu_1.PdvPlu_Mod = '1')) AND (NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) = '89'))"

        Cargar_PlusVendidos()

        ' Open sits before the Try, so an open failure reaches the caller without running the
        ' Finally block.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        Try
        Leer_Vec()

        mSuc = mSuc

        ' Actualiza_datosOpe shows only the first failed write of this run.
        bolError = False
        Borrar_CuantVta()

        bolExi = True

        Cuantificar_Vta()

        Finally
        ' Close and Dispose run even when a quantifying step throws, so the exception still
        ' propagates with the connection released.
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Courtesy cut, which runs Calcular_FoliosCancelados before loading anything.
    ''' </summary>
    Private Sub Rep_33()
        ' Corte de Cortesías

        Calcular_FoliosCancelados()

        modRep = 48
        ' Builds one row per cashier in vwCta with zeroed counters. The left join keeps cashiers
        ' with no PdvEmp record, whose name is then null.
        strCdx = "SELECT TOP (100) PERCENT vwCta.aCaj, PdvEmp.PdvEmp_NomL AS aDes, 0 AS aCan, 0.00 AS aSub, 0.00 AS aPor FROM  vwCta LEFT OUTER JOIN PdvEmp ON vwCta.aCaj = PdvEmp.PdvEmp_Cve GROUP BY vwCta.aCaj, PdvEmp.PdvEmp_NomL ORDER BY vwCta.aCaj DESC"
        Exhibe_Ctas()

        ' Detail accounts must have PdvCta_97 = 0 and must not be marked 'Cancel'. The cashier
        ' column is what ties them to the summary rows.
        strCdx2 = "SELECT PdvCta_Cta AS aCta, PdvCta_Per AS aPer, PdvCta_Sub AS aImp, PdvCta_97 AS a97, PdvCta_FolTxt AS aFolTxt, PdvCta_Caj as aCaj FROM   PdvCta WHERE (PdvCta_97 = 0) AND (NOT (PdvCta_FolTxt = 'Cancel')) ORDER BY PdvCta_Cta"
        Exhibe_Ctas2()

        decTot = 0

        ' Each detail row adds 1 to its cashier's count and its amount to aSub and decTot. Rows
        ' whose cashier is not in davCdx are left out of decTot as well.
        For intI = 0 To davCdx2.Count - 1
            Try
                strCaj = davCdx2(intI).Item("aCaj")
            Catch ex As Exception
                strCaj = ""
            End Try
            Try
                decImp = davCdx2(intI).Item("aImp")
            Catch ex As Exception
                decImp = 0
            End Try
            For intJ = 0 To davCdx.Count - 1
                If davCdx(intJ).Item("aCaj") = strCaj Then
                    davCdx(intJ).Item("aCan") += 1
                    davCdx(intJ).Item("aSub") += decImp       '<--- CAJ - En lugar de semicaja añadir caja. En este punto, ya tenemos la caja.
                    decTot += decImp
                    Exit For
                End If
            Next
        Next


        For intI = 0 To davCdx.Count - 1
            Try
                ' Share of the total; for example, 250 of 1000 gives 25. A division that fails
                ' leaves 0.
                davCdx(intI).Item("aPor") = davCdx(intI).Item("aSub") / decTot * 100
            Catch ex As Exception
                davCdx(intI).Item("aPor") = 0
            End Try
        Next

        ' The 93 and 94 PLU-prefix sums come from vwPag on cnnBDSum. A failed query or conversion
        ' counts as 0.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()


        'Corte de cortesías
        strSum = "select SUM(aImp) from vwPag WHERE SUBSTRING(aPlu,1,2) = '93'"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            dec93 = cmdSum.ExecuteScalar
        Catch ex As Exception
            dec93 = 0
        End Try


        strSum = "select SUM(aImp) from vwPag WHERE SUBSTRING(aPlu,1,2) = '94'"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            dec94 = cmdSum.ExecuteScalar
        Catch ex As Exception
            dec94 = 0
        End Try

        ' The sum is negated; for example, dec93 = -120 and dec94 = -30 give 150.
        mdecCort = (-1) * (dec93 + dec94)



        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Cashiers with no courtesy amount are hidden.
        davCdx.RowFilter = "aSub > 0"

        modDataView = davCdx

        'Funcion que asigna a mdecCort el 94.
        Calcular_CortesiaTotal()

        Dim frmTmp As New frmPos_ImpReportes
        frmTmp.ShowDialog()
        frmTmp.Dispose()

    End Sub
    ''' <summary>
    ''' Sums a94 over open accounts (aStaAbi '1'), negates the result, and stores it in both mdec94
    ''' and mdecCort. It opens and closes cnnBDSum itself, so the caller must have closed it first.
    ''' </summary>
    Private Sub Calcular_CortesiaTotal()
        'Corte de cortesías
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        ' A failed query or a failed conversion of the sum leaves mdec94 at 0 before the sign
        ' flip.
        strSum = "SELECT SUM(a94) FROM vwCta WHERE aStaAbi = " & PreparaStr("1")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdec94 = 0
        End Try

        mdec94 = (-1) * mdec94
        mdecCort = mdec94

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Staff movements, shown under code 21. The choice from frmPos_AsignarRepEmp arrives in mOpc,
    ''' and mtipRep tells the two layouts apart.
    ''' </summary>
    Private Sub Rep_34()
        ' Movimientos de Personal
        Dim frmTmp As New frmPos_AsignarRepEmp
        frmTmp.ShowDialog()
        frmTmp.Dispose()

        modRep = 21

        ' Option 1 lists system entries and excludes authorization '7'. Option 2 lists entries and
        ' exits ordered by employee, then entry time.
        Select Case mOpc
            Case 1

                ' Entrada a Sistema
                mtipRep = 0
                strCdx = "SELECT * FROM vwEmp  WHERE (NOT (aAut = " & PreparaStr("7") & ")) ORDER BY aCve"
                Exhibe_Ctas()
            Case 2

                ' Entrada y Salida de Sistema
                mtipRep = 1
                strCdx = "SELECT * FROM vwEys  ORDER BY aCve, aHorE"
                Exhibe_Ctas()
            Case 0
                ' Nada
        End Select

        ' A choice of 0 ends the routine without opening the report form.
        If mOpc <> 0 Then
            modDataView = davCdx

            Dim frmTmp2 As New frmPos_ImpReportes
            frmTmp2.ShowDialog()
            frmTmp2.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' The next three routines each load one whole view into davCdx and print it under its own
    ''' report code.
    ''' </summary>
    Private Sub Rep_35()
        ' Historial de Mercancia Devuelta
        modRep = 22
        strCdx = "SELECT * FROM vwMca  ORDER BY aCve"
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmTmp As New frmPos_ImpReportes
        frmTmp.ShowDialog()
        frmTmp.Dispose()
    End Sub

    Private Sub Rep_36()
        ' Reporte de Consumo por Cuenta

        modRep = 23

        ' Builds one zeroed row per account, which the loop below fills from the detail rows.
        strCdx = "SELECT PdvCta_Cta AS aCta, 0 AS aCan, 0 AS aPer, 0.00 AS aImp, 0.00 AS aPor FROM   PdvCta GROUP BY PdvCta_Cta ORDER BY PdvCta_Cta"
        Exhibe_Ctas()
        strCdx2 = "SELECT PdvCta_Cta AS aCta, PdvCta_Per AS aPer, PdvCta_Sub AS aImp, PdvCta_97 AS a97, PdvCta_FolTxt AS aFolTxt FROM   PdvCta WHERE (PdvCta_97 = 0) AND (NOT (PdvCta_FolTxt = 'Cancel')) ORDER BY PdvCta_Cta"
        Exhibe_Ctas2()


        ' Accumulates per account the number of detail rows, the people served and the amount.
        ' Cancelled rows and rows with PdvCta_97 other than 0 were already excluded in SQL.
        For intI = 0 To davCdx2.Count - 1
            Try
                strCta = davCdx2(intI).Item("aCta")
            Catch ex As Exception
                strCta = ""
            End Try
            Try
                intPer = davCdx2(intI).Item("aPer")
            Catch ex As Exception
                ' An unreadable person count is taken as 1.
                intPer = 1
            End Try
            Try
                decImp = davCdx2(intI).Item("aImp")
            Catch ex As Exception
                decImp = 0
            End Try

            For intJ = 0 To davCdx.Count - 1
                If davCdx(intJ).Item("aCta") = strCta Then
                    davCdx(intJ).Item("aCan") += 1
                    davCdx(intJ).Item("aPer") += intPer
                    davCdx(intJ).Item("aImp") += decImp
                    Exit For
                End If
            Next
        Next


        For intI = 0 To davCdx.Count - 1
            Try
                ' The share is relative to the number of account rows, not to the sum of counts.
                ' With 5 rows, a count of 2 gives 40.
                davCdx(intI).Item("aPor") = davCdx(intI).Item("aCan") / davCdx.Count * 100
            Catch ex As Exception
                davCdx(intI).Item("aPor") = 0
            End Try
        Next

        ' Sorting by count happens before Verificar_ImporteCero runs on the view.
        davCdx.Sort = "aCan DESC"

        Verificar_ImporteCero()


        modDataView = davCdx

        Dim frmTmp2 As New frmPos_ImpReportes
        frmTmp2.ShowDialog()
        frmTmp2.Dispose()
    End Sub

    Private Sub Rep_37()
        ' Notas Adicionales del Servicio
        modRep = 24
        strCdx = "SELECT * FROM vwNotSep"
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmTmp As New frmPos_ImpReportes
        frmTmp.ShowDialog()
        frmTmp.Dispose()
    End Sub

    Private Sub Rep_38()
        ' Estadística Poblacional
        modRep = 25
        strCdx = "SELECT * FROM vwPsn "
        Exhibe_Ctas()

        modDataView = davCdx

        Dim frmTmp As New frmPos_ImpReportes
        frmTmp.ShowDialog()
        frmTmp.Dispose()
    End Sub

    ''' <summary>
    ''' mintCerPag is set to 2 before frmPos_Certificado is shown, so the form opens with that value
    ''' in place.
    ''' </summary>
    Private Sub Rep_39()
        ' Certificados de Reservación
        Cursor.Current = Cursors.WaitCursor

        mintCerPag = 2

        Dim frmTmp As New frmPos_Certificado
        frmTmp.ShowDialog()
        frmTmp.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Rep_40()
        ' Puntos de Líder

        Cursor.Current = Cursors.WaitCursor

        ' mintPunPag is set to 2 before frmPos_Puntos opens, the same way as for the certificate
        ' form.
        mintPunPag = 2

        Dim frmTmp As New frmPos_Puntos
        frmTmp.ShowDialog()
        frmTmp.Dispose()

        Cursor.Current = Cursors.Default

    End Sub


End Class
