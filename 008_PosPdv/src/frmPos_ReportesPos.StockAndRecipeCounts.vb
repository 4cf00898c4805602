' Computes stock on hand for one ingredient, and breaks the rows of a loaded result set down into
' per-ingredient quantities and amounts stored in OpeCua. Calcular_Existencia sums opening stock,
' entry and exit movements and, when mOpc is 3, point-of-sale quantities. For the quantification,
' Cargar_PlusVendidos fills davPlus and Cuantificar_Vta passes each row to Cuantifica_Receta.
' Cuantifica_Receta loads the recipe lines for that row; lines whose key starts with "4" are
' expanded one level further through vwCdx, and the quantities are accumulated through read,
' update and insert helpers. Nearly all state passes through form-level fields rather than
' parameters, so each helper relies on the fields its caller set just before.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires cnnBDOpe and cnnBDPdv to be open and strCveIns, mAlm, mNum and mLoc to be set;
    ''' Leer_Ins sets strCveIns. Each of the up to four sums becomes 0 when no row matches (SUM
    ''' returns NULL) or when the query fails, so a failed query reads as zero movement.
    ''' </summary>
    Private Sub Calcular_Existencia()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The entry and exit queries below embed strFilEnt and strFilSal, so the filters must be
        ' built before them.
        Asignar_Filtros()
        'Calcular Existencia Inicial
        strSum = "SELECT SUM(OpeIfi_00) FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(mAlm & strCveIns)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim obj = cmdSum.ExecuteScalar()
            If IsDBNull(obj) Then
                decIni = 0
            Else
                decIni = obj
            End If
        Catch ex As Exception
            decIni = 0
        End Try
        cmdSum.Dispose()
        'Calcular Existencia Entradas
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilEnt & " AND aAlo = " & PreparaStr(mAlm)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim obj = cmdSum.ExecuteScalar()
            If IsDBNull(obj) Then
                decEnt = 0
            Else
                decEnt = obj
            End If
        Catch ex As Exception
            decEnt = 0
        End Try
        cmdSum.Dispose()
        'Calcular Existencia Salidas
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilSal & " AND aAlo = " & PreparaStr(mAlm)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim obj = cmdSum.ExecuteScalar()
            If IsDBNull(obj) Then
                decSal = 0
            Else
                decSal = obj
            End If
        Catch ex As Exception
            decSal = 0
        End Try
        cmdSum.Dispose()
        ' decVta is recomputed only when mOpc is 3. Otherwise it keeps whatever value the field
        ' already held, and that value still enters the formula below when bolExi is False.
        If mOpc = 3 Then
            'Calcular Existencia Ventas
            strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aSku = " & PreparaStr(mNum) & " AND aLoc = " & PreparaStr(mLoc) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDPdv)
            Try
                Dim obj = cmdSum.ExecuteScalar()
                If IsDBNull(obj) Then
                    decVta = 0
                Else
                    decVta = obj
                End If
            Catch ex As Exception
                decVta = 0
            End Try
            cmdSum.Dispose()
        End If
        ' Example: opening 10, entries 5, exits 3 and sales 2 give 10 with bolExi False and 12
        ' with bolExi True, where sales are left out.
        If bolExi = False Then
            decExi = decIni + decEnt - decSal - decVta
        Else
            decExi = decIni + decEnt - decSal
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Looks up the OpeIns row whose UPC equals mNum and keeps the first column of the first row,
    ''' trimmed, in strCveIns. No match, a null or a failed query leave strCveIns empty. Uses
    ''' cnnBDOpe, which must already be open.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            strCveIns = ""
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(mNum)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strCveIns = darIns.GetString(0).Trim
                    Catch ex As Exception
                        strCveIns = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If Not darIns Is Nothing Then darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Six aTip codes count as entries and eight as exits; Calcular_Existencia ignores any code in
    ''' neither list.
    ''' </summary>
    Private Sub Asignar_Filtros()
        strFilEnt = "(" & "aTip = " & PreparaStr("C") & " OR " & "aTip = " & PreparaStr("E") & " OR " & "aTip = " & PreparaStr("N") & " OR " & "aTip = " & PreparaStr("R") & " OR " & "aTip = " & PreparaStr("I") & " OR " & "aTip = " & PreparaStr("G") & ")"
        strFilSal = "(" & "aTip = " & PreparaStr("F") & " OR " & "aTip = " & PreparaStr("S") & " OR " & "aTip = " & PreparaStr("D") & " OR " & "aTip = " & PreparaStr("T") & " OR " & "aTip = " & PreparaStr("V") & " OR " & "aTip = " & PreparaStr("M") & " OR " & "aTip = " & PreparaStr("K") & " OR " & "aTip = " & PreparaStr("P") & ")"
    End Sub

    ''' <summary>
    ''' intMax must be set first; Cuantificar_Vta sets it to the row count, so one PerformStep per
    ''' row fills the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' strPlus must hold the query before this runs. The result goes to davPlus, which
    ''' Cuantificar_Vta and Cuantifica_Receta index by row. If the query fails, davPlus keeps its
    ''' earlier contents. The connection is opened and closed here.
    ''' </summary>
    Private Sub Cargar_PlusVendidos()
        Try
            cnnBDPlus.ConnectionString = modstrcnnBDPdv
            cnnBDPlus.Open()
            dapPlus.SelectCommand = New SqlCommand(strPlus, cnnBDPlus)
            dasPlus = New DataSet
            dapPlus.SelectCommand.CommandTimeout = mTimeOut
            dapPlus.Fill(dasPlus, "tabPlus")
            datPlus = dasPlus.Tables("tabPlus")
            If Not dasPlus Is Nothing Then
                davPlus = New DataView
                davPlus = dasPlus.Tables("tabPlus").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapPlus.Dispose()
            dasPlus.Dispose()
            cnnBDPlus.Close()
            cnnBDPlus.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Quantities are added onto existing OpeCua rows rather than replacing them. A run therefore
    ''' starts from zero only if Borrar_CuantVta emptied the table beforehand; Calcular_Cuantif then
    ''' totals the result.
    ''' </summary>
    Private Sub Cuantificar_Vta()
        intMax = davPlus.Count
        Parametros_ProgressBar()
        If davPlus.Count > 0 Then
            Try
            ' Each reader helper has its own connection: Carga_Receta, Leer_Bas, Carga_Basico and
            ' Leer_InsumoCuant. The writes go through cnnBDOpe, which this method does not open,
            ' so it must already be open.
            cnnBDOpeInsRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsRec.Open()
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            For intI = 0 To davPlus.Count - 1
                pbar1.PerformStep()
                ' intR hands the current row index to Cuantifica_Receta, which rereads aPlu, aPos,
                ' aLoc and aCan from that row.
                intR = intI
                Try
                    strPos = davPlus(intI).Item("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try
                Try
                    strPlu = davPlus(intI).Item("aPlu")
                Catch ex As Exception
                    strPlu = ""
                End Try
                ' After Leer_Alm, an empty strNumAlm skips the row, so that row adds nothing to
                ' OpeCua.
                Leer_Alm()
                If Not strNumAlm = "" Then
                    ' Setting bolExi to True makes Cuantifica_Receta divide each direct ingredient
                    ' quantity by its aFco factor.
                    bolExi = True
                    Cuantifica_Receta()
                End If
            Next
            Finally
            cnnBDOpeInsRec.Dispose()
            cnnBDOpeInsRec.Close()
            cnnBDOpeBas.Dispose()
            cnnBDOpeBas.Close()
            cnnBDOpeInsBas.Dispose()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsC.Dispose()
            cnnBDOpeInsC.Close()
            End Try
        End If
        pbar1.Visible = False
    End Sub

    ''' <summary>
    ''' Sums OpeCua_Imp over the whole table into decSum on its own connection; an empty table or a
    ''' failed query gives 0.
    ''' </summary>
    Private Sub Calcular_Cuantif()
        cnnBDSum.ConnectionString = modstrcnnBDOpe
        cnnBDSum.Open()
        strSum = "SELECT SUM(OpeCua_Imp) FROM OpeCua"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim obj = cmdSum.ExecuteScalar()
            If IsDBNull(obj) Then
                decSum = 0
            Else
                decSum = obj
            End If
        Catch ex As Exception
            decSum = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Empties OpeCua through Actualiza_datosOpe, so a failure is reported the same way as the
    ''' quantification writes.
    ''' </summary>
    Private Sub Borrar_CuantVta()
        Try
            strCua = "DELETE FROM OpeCua "
            dapCua.InsertCommand = New SqlCommand(strCua, cnnBDOpe)
            strDatos = strCua
            Actualiza_datosOpe()
        Catch ex As Exception
        Finally
            dapCua.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strDatos must already hold the statement, and cnnBDOpe must be open.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' The first failed insert, update or delete of a run is shown to the user; none is
            ' passed on to the caller. The writes run once per ingredient, so later failures of
            ' the same run are not shown again.
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            If Not bolError Then System.Windows.Forms.MessageBox.Show(ex.Message)
            bolError = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The recipe key is "5" followed by the row's aPlu. Recipe lines whose key starts with "4" go
    ''' through Leer_Bas and Cuantifica_Basico; all other lines are handled inline. A failure on one
    ''' line skips only that line, including a null value read into a decimal field.
    ''' </summary>
    Private Sub Cuantifica_Receta()
        Try
            Try
                strClaveRec = "5" & davPlus(intR).Item("aPlu")
                strClavePos = davPlus(intR).Item("aPos")
                strClaveLoc = davPlus(intR).Item("aLoc")
                strClaveAlm = strNumAlm
                decCanRec = davPlus(intR).Item("aCan")
                Carga_Receta()
                If Not datInsRec.Rows.Count = 0 Then
                    For intJ As Integer = 0 To davInsRec.Count - 1
                        Try
                            strClaveIns = davInsRec(intJ).Item("aIns")
                            If Mid(strClaveIns, 1, 1) = "4" Then
                                strClaveBas = strClaveIns
                                decCanBas = davInsRec(intJ).Item("aVol")
                                Try
                                    ' Unlike the other branch, a null percentage here defaults to
                                    ' 0 instead of skipping the line.
                                    decPorDsp = davInsRec(intJ).Item("aPde")
                                Catch ex As Exception
                                    decPorDsp = 0
                                End Try
                                Leer_Bas()
                                Cuantifica_Basico()
                            Else
                                decCanIns = davInsRec(intJ).Item("aVol")
                                decUnitIns = davInsRec(intJ).Item("aPan")
                                decPorDsp = davInsRec(intJ).Item("aPde")
                                decFco = davInsRec(intJ).Item("aFco")
                                ' A zero factor is treated as 1, so the division below never
                                ' divides by zero.
                                If decFco = 0 Then
                                    decFco = 1
                                End If
                                If bolExi = True Then
                                    decCanIns = decCanIns / decFco
                                End If
                                strUniCom = davInsRec(intJ).Item("aUco")
                                ' The OpeCua key joins point of sale, ingredient and warehouse.
                                ' The same ingredient reached from different rows with the same
                                ' point of sale and warehouse therefore accumulates in a single
                                ' row.
                                strCveInsC = strClavePos & strClaveIns & strClaveAlm
                                Leer_InsumoCuant()
                                If bolExisteIns = True Then
                                    ' Example: aCan 2, aVol 0.5, aFco 1000 and aPde 10 give 0.0005
                                    ' after conversion, and 2 × 0.0005 × 1.1 = 0.0011 is added.
                                    ' With 0.01 already stored, the new total is 0.0111.
                                    decCanIns = decCanA + (decCanRec * decCanIns * (1 + (decPorDsp / 100)))
                                    ' The amount is aPan times the new accumulated quantity, so
                                    ' the stored amount is recomputed from the total rather than
                                    ' added to.
                                    decUnitIns = decUnitIns * decCanIns
                                    Modifica_InsumoCuant()
                                Else
                                    decCanIns = (decCanRec * decCanIns) * (1 + (decPorDsp / 100))
                                    decUnitIns = decUnitIns * decCanIns
                                    Alta_InsumoCuant()
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same conversion as the inline step in Cuantifica_Receta: 500 with a factor of
    ''' 1000 gives 0.5, and a zero factor is treated as 1.
    ''' </summary>
    Private Sub Convierte_aUnidadCompra()
        If decFco = 0 Then
            decFco = 1
        End If
        decCanIns = decCanIns / decFco
    End Sub

    ''' <summary>
    ''' The LEFT OUTER JOIN keeps recipe lines that have no matching OpeIns row, and their OpeIns
    ''' columns come back null. On failure, an empty table replaces the result, so the caller's loop
    ''' runs zero times.
    ''' </summary>
    Private Sub Carga_Receta()
        Try
            strInsRec = "SELECT OpeCdx.OpeCdx_Con AS aCon, OpeCdx.OpeCdx_Cve AS aCve, OpeCdx.OpeCdx_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeCdx.OpeCdx_Vol AS aVol, OpeIns.OpeIns_Uan AS aUni, OpeIns.OpeIns_Pan AS aPan, OpeCdx.OpeCdx_Pde AS aPde, OpeCdx.OpeCdx_Ext AS aExt, OpeIns.OpeIns_Img AS aImg, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Fco AS aFco, OpeIns.OpeIns_Pco AS aPco " & _
            "FROM    OpeCdx LEFT OUTER JOIN OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve " & _
             "WHERE OpeCdx.OpeCdx_Cve = " & PreparaStr(strClaveRec)
            dapInsRec.SelectCommand = New SqlCommand(strInsRec, cnnBDOpeInsRec)
            dasInsRec = New DataSet
            dapInsRec.SelectCommand.CommandTimeout = mTimeOut
            dapInsRec.Fill(dasInsRec, "tabInsRec")
            datInsRec = dasInsRec.Tables("tabInsRec")
            If Not dasInsRec Is Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tabInsRec").DefaultView
            End If
        Catch ex As Exception
            datInsRec = New DataTable
            davInsRec = datInsRec.DefaultView
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' decFar starts at 1 and keeps that value when no OpeBas row matches or the tenth column is
    ''' null or unreadable. Cuantifica_Basico divides by it.
    ''' </summary>
    Private Sub Leer_Bas()
        decFar = 1
        Try
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        decFar = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFar = 1
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If Not darBas Is Nothing Then darBas.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the fields left by Cuantifica_Receta: decCanRec, decCanBas, decPorDsp, strClavePos and
    ''' strClaveAlm. Quantities on this path are not divided by aFco.
    ''' </summary>
    Private Sub Cuantifica_Basico()
        Carga_Basico()
        If Not datInsBas.Rows.Count = 0 Then
            For intK As Integer = 0 To davInsBas.Count - 1
                Try
                    strClaveIns = davInsBas(intK).Item("aIns")
                    decCanIns = davInsBas(intK).Item("aVol")
                    decUnitIns = davInsBas(intK).Item("aPan")
                    strCveInsC = strClavePos & strClaveIns & strClaveAlm
                    Leer_InsumoCuant()
                    If bolExisteIns = True Then
                        ' A zero yield factor keeps the stored quantity instead of dividing by zero.
                        If decFar = 0 Then
                            decCanIns = decCanA
                        Else
                            ' Example: row quantity 2, recipe line volume 1.5, this line's volume
                            ' 0.2, percentage 0 and decFar 3 give 2 × 1.5 × 0.2 × 1 / 3 = 0.2,
                            ' which is added to the stored quantity.
                            decCanIns = decCanA + ((decCanRec * decCanBas * decCanIns) * (1 + (decPorDsp / 100))) * (1 / decFar)
                        End If
                        decUnitIns = decUnitIns * decCanIns
                        Modifica_InsumoCuant()
                    Else
                        ' With decFar 0, a new row is still inserted, with quantity and amount 0.
                        If decFar = 0 Then
                            decCanIns = 0
                        Else
                            decCanIns = ((decCanRec * decCanBas * decCanIns) * (1 + (decPorDsp / 100))) * (1 / decFar)
                        End If
                        decUnitIns = decUnitIns * decCanIns
                        Alta_InsumoCuant()
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads every vwCdx row whose aCve equals strClaveBas. On failure, an empty table makes
    ''' Cuantifica_Basico do nothing.
    ''' </summary>
    Private Sub Carga_Basico()
        Try
            strInsBas = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveBas)
            dapInsBas.SelectCommand = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            dasInsBas = New DataSet
            dapInsBas.SelectCommand.CommandTimeout = mTimeOut
            dapInsBas.Fill(dasInsBas, "tabInsBas")
            datInsBas = dasInsBas.Tables("tabInsBas")
            If Not dasInsBas Is Nothing Then
                davInsBas = New DataView
                davInsBas = dasInsBas.Tables("tabInsBas").DefaultView
            End If
        Catch ex As Exception
            datInsBas = New DataTable
            davInsBas = datInsBas.DefaultView
        Finally
            dapInsBas.Dispose()
            dasInsBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strCveInsC must be set before the call. decCanA is read from the sixth column, the position
    ''' Alta_InsumoCuant fills with the quantity. A matched row with a null quantity still counts as
    ''' existing, with decCanA 0.
    ''' </summary>
    Private Sub Leer_InsumoCuant()
        Try
            ' Both values are reset first so a missing row means a new row starting from zero. A
            ' failed read is passed on, so the caller skips that ingredient.
            decCanA = 0
            bolExisteIns = False
            strInsC = "SELECT * FROM OpeCua  WHERE OpeCua_Cve = " & PreparaStr(strCveInsC)
            cmdInsC = New SqlCommand(strInsC, cnnBDOpeInsC)
            dapInsC.SelectCommand = New SqlCommand(strInsC, cnnBDOpeInsC)
            darInsC = cmdInsC.ExecuteReader
            If darInsC.HasRows Then
                If darInsC.Read Then
                    Try
                        decCanA = darInsC.GetDecimal(5)
                    Catch ex As Exception
                        decCanA = 0
                    End Try
                End If
                bolExisteIns = True
            End If
        Catch ex As Exception
            Throw
        Finally
            cmdInsC.Dispose()
            dapInsC.Dispose()
            If Not darInsC Is Nothing Then darInsC.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the quantity and amount of the row keyed by strCveInsC with the totals computed
    ''' by the caller; Actualiza_datosOpe reports any error.
    ''' </summary>
    Private Sub Modifica_InsumoCuant()
        Try
            Try
                strInsC = "UPDATE OpeCua SET OpeCua_Can = " & PreparaStr(decCanIns) & " ,OpeCua_Imp = " & PreparaStr(decUnitIns) & " WHERE OpeCua_Cve = " & PreparaStr(strCveInsC)
                dapInsC.UpdateCommand = New SqlCommand(strInsC, cnnBDOpe)
                strDatos = strInsC
                Actualiza_datosOpe()
            Catch ex As Exception
            End Try
        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The VALUES list is positional (key, point of sale, ingredient, location, warehouse,
    ''' quantity, amount), so it depends on the column order of OpeCua.
    ''' </summary>
    Private Sub Alta_InsumoCuant()
        Try
            Try
                strInsC = "INSERT INTO OpeCua VALUES (" & PreparaStr(strCveInsC) & "," & PreparaStr(strClavePos) & "," & PreparaStr(strClaveIns) & "," & PreparaStr(strClaveLoc) & "," & PreparaStr(strClaveAlm) & "," & PreparaStr(decCanIns) & "," & PreparaStr(decUnitIns) & ")"
                dapInsC.InsertCommand = New SqlCommand(strInsC, cnnBDOpe)
                strDatos = strInsC
                Actualiza_datosOpe()
            Catch ex As Exception
            End Try
        Finally
            dapInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strCdx must be set first. The result fills davCdx on its own connection, and on failure
    ''' davCdx keeps its earlier contents.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as Exhibe_cdx, using strCdx2 and davCdx2.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.SelectCommand.CommandTimeout = mTimeOut
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

End Class
