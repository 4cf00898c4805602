Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For each grid row, this fills the description, sales share, stock before sales and remaining
    ''' stock. The connections opened here must be open for the helper calls in the loop.
    ''' </summary>
    Private Sub Cargar_Existencia()
        If davCdx.Count > 0 Then
            'Apert BDs

            Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' This runs once before the loop. Every row's percentage below divides by decTotVta.
            Calcular_TotalesSku()

            'Parametros ProgressBar
            intMax = davCdx.Count
            Parametros_ProgressBar()

            ' Errors are caught per row. A message is shown and the loop goes on with the next
            ' row.
            For intI = 0 To davCdx.Count - 1
                pbar1.PerformStep()

                Try
                    Try

                        Try
                            ' A missing or null code becomes an empty string, so the row is still
                            ' processed.
                            strCve = davCdx(intI).Item("aCve").Trim
                        Catch ex As Exception
                            strCve = ""
                        End Try

                        Leer_Sku()

                        davCdx(intI).Item("aDes") = strDes

                        'Efectua vta unitaria
                        Try
                            decTot = davCdx(intI).Item("aSub")
                        Catch ex As Exception
                            decTot = 0
                        End Try
                        'Obt porcentaje df vta por skUs
                        If decTotVta <> 0 Then
                            ' This is the item's share of total sales as a percentage. Example:
                            ' aSub 250 out of decTotVta 1000 gives 25. A zero total gives 0
                            ' instead of dividing.
                            davCdx(intI).Item("aPor") = (decTot / decTotVta) * 100
                        Else
                            davCdx(intI).Item("aPor") = 0
                        End If

                        ' Leer_Ins and Calcular_Existencia read the SKU from mNum, so it must be
                        ' set before either call.
                        mNum = strCve
                        decExi = 0
                        ' Leer_Ins clears strCveIns first. A SKU with no matching ingredient
                        ' therefore runs with an empty key instead of the previous row's key.
                        Leer_Ins() ' Busca clave Insumo a partir de upc 
                        ' This is the grid quantity. With option 3, Calcular_Existencia replaces
                        ' it.
                        decVta = davCdx(intI).Item("aCan")

                        Calcular_Existencia()

                        'Asignación unidades de venta y existencia
                        davCdx(intI).Item("aInv") = decIni + decEnt - decSal
                        davCdx(intI).Item("aExi") = decExi

                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            Finally
            'Cierra BDs
            cnnBDSum.Close()
            cnnBDSum.Dispose()

            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            End Try

            pbar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Like Cargar_Existencia, but it takes the ingredient key and UPC straight from the grid. No
    ''' lookup is done.
    ''' </summary>
    Private Sub Cargar_Existencia2()
        If davCdx.Count > 0 Then
            'Apert BDs


            Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            'Parametros ProgressBar
            intMax = davCdx.Count
            Parametros_ProgressBar()

            For intI = 0 To davCdx.Count - 1
                pbar1.PerformStep()

                Try
                    Try

                        Try
                            strCveIns = davCdx(intI).Item("aIns").Trim
                        Catch ex As Exception
                            strCveIns = ""
                        End Try

                        Try
                            mNum = davCdx(intI).Item("aUpc").Trim
                        Catch ex As Exception
                            mNum = ""
                        End Try

                        ' This resets the value so an early stop cannot leave the previous row's
                        ' stock behind.
                        decExi = 0

                        Calcular_Existencia()

                        davCdx(intI).Item("aInv") = decIni + decEnt - decSal

                        'Si existencia viene en la tabla seteada en 1 porque solo es suficiente con tener un producto con inv mayor a cero, para imprimir el invc
                        'Entonces la exixtencia no se modifica;de lo contrario la cantidad se resta como indica la tabla
                        If bolExi = False Then
                            davCdx(intI).Item("aExi") = decExi
                            ' With option 3 this writes the recomputed sales sum back over the
                            ' grid quantity.
                            davCdx(intI).Item("aCan") = decVta
                        Else
                            'Tomar existencia lo que viene en el grid
                            Try
                                ' This reads back the aInv written just above, which is initial +
                                ' in − out. Example: aInv 12 and aCan 4 give aExi 8.
                                decExi = davCdx(intI).Item("aInv")
                            Catch ex As Exception
                                decExi = 0
                            End Try

                            'Tomar cantidad lo que viene en el grid
                            Try
                                decVta = davCdx(intI).Item("aCan")
                            Catch ex As Exception
                                decVta = 0
                            End Try

                            davCdx(intI).Item("aExi") = decExi - decVta

                        End If

                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            Finally
            'Cierra BDs
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            End Try
            pbar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Requires cnnBDOpe open, plus cnnBDPdv open when mOpc is 3. Also needs strCveIns, mNum and
    ''' mAlm set. It fills decIni, decEnt, decSal and decExi, and decVta when mOpc is 3.
    ''' </summary>
    Private Sub Calcular_Existencia()
        Cursor.Current = Cursors.WaitCursor

        Asignar_Filtros()

        'Calcula inventario inicial 
        strSum = "SELECT SUM(OpeIfi_00) FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(mAlm & strCveIns)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim iSum As Object = cmdSum.ExecuteScalar
            ' SUM returns DBNull when no rows match, and that is taken as 0. A failed query also
            ' gives 0, so one bad key does not stop the loop.
            If IsDBNull(iSum) Then
                decIni = 0
            Else
                decIni = CDec(iSum)
            End If
        Catch ex As Exception
            decIni = 0
        End Try
        cmdSum.Dispose()


        'Calcula Entradas
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilEnt & " AND aAlo = " & PreparaStr(mAlm)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim iSum As Object = cmdSum.ExecuteScalar
            If IsDBNull(iSum) Then
                decEnt = 0
            Else
                decEnt = CDec(iSum)
            End If
        Catch ex As Exception
            decEnt = 0
        End Try
        cmdSum.Dispose()

        'Calcula Salidas
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE aIns = " & PreparaStr(strCveIns) & " AND " & strFilSal & " AND aAlo = " & PreparaStr(mAlm)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            Dim iSum As Object = cmdSum.ExecuteScalar
            If IsDBNull(iSum) Then
                decSal = 0
            Else
                decSal = CDec(iSum)
            End If
        Catch ex As Exception
            decSal = 0
        End Try
        cmdSum.Dispose()


        'Si es vender alimentos se resta venta
        If mOpc = 3 Then
            strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aSku = " & PreparaStr(mNum) & " AND aLoc = " & PreparaStr(mLoc) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDPdv)
            Try
                Dim iSum As Object = cmdSum.ExecuteScalar
                If IsDBNull(iSum) Then
                    decVta = 0
                Else
                    decVta = CDec(iSum)
                End If
            Catch ex As Exception
                decVta = 0
            End Try
            cmdSum.Dispose()
        End If


        'si Bolexi es falsa quiere decir que con los artículos en existencia no abunda, por lo que hay que restar la cantidad que se está vendiendo
        If bolExi = False Then
            ' When bolExi is False, sales are taken off stock. When it is True, they are left out.
            ' Example: initial 10, in 5, out 3, sold 4 gives 8 when False and 12 when True.
            decExi = decIni + decEnt - decSal - decVta
        Else
            decExi = decIni + decEnt - decSal
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Leer_Ins()
        Try

            strCveIns = ""

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(mNum)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)

            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)

            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                ' Only the first matching row is used. Column 0 is read by position from SELECT *,
                ' so the result depends on the column order of OpeIns.
                If darIns.Read = True Then
                    Try
                        strCveIns = darIns.GetString(0).Trim
                    Catch ex As Exception
                        strCveIns = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If Not darIns Is Nothing Then darIns.Close()
        End Try
    End Sub
    Private Sub Asignar_Filtros()
        ' Movement type codes split into entries and exits. A code in neither list is counted in
        ' neither sum, so both lists must change together.
        strFilEnt = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        strFilSal = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
    End Sub
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        ' Maximum equals the row count with a step of 1, so each PerformStep advances by one row.
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' strPlus must hold the query before this is called. Cuantificar_Vta reads the davPlus filled
    ''' here.
    ''' </summary>
    Private Sub Cargar_PlusVendidos()

        Try

            cnnBDPlus.ConnectionString = modstrcnnBDPdv
            cnnBDPlus.Open()


            dapPlus.SelectCommand = New SqlCommand(strPlus, cnnBDPlus)
            dasPlus = New DataSet()
            dapPlus.SelectCommand.CommandTimeout = mTimeOut
            dapPlus.Fill(dasPlus, "tabPlus")
            datPlus = dasPlus.Tables("tabPlus")
            If Not dasPlus Is Nothing Then
                davPlus = New DataView
                davPlus = dasPlus.Tables("tabPlus").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapPlus.Dispose()
            dasPlus.Dispose()

            cnnBDPlus.Close()
            cnnBDPlus.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Breaks every sold PLU down into recipe ingredients. The four connections opened here are
    ''' used by the helper routines.
    ''' </summary>
    Private Sub Cuantificar_Vta()
        intMax = davPlus.Count
        Parametros_ProgressBar()

        If davPlus.Count > 0 Then

            Try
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
                ' intR hands the current row to Cuantifica_Receta, which reads davPlus by intR.
                intR = intI

                'cargar clave plu 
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

                'Leer Almcenamiento
                Leer_Alm()

                ' Rows where strNumAlm stays empty are skipped and no ingredients are recorded for
                ' them.
                If strNumAlm <> "" Then

                    ' Cuantifica_Receta divides by the conversion factor only when this is True.
                    bolExi = True 'Especifica si la factura debe o no abarcar todos los gastos
                    Cuantifica_Receta() 'Cuantificación de gastos por alimentos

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
    Private Sub Calcular_Cuantif()
        cnnBDSum.ConnectionString = modstrcnnBDOpe
        cnnBDSum.Open()

        ' There is no filter, so the total covers every row currently in OpeCua.
        strSum = "SELECT SUM(OpeCua_Imp) FROM OpeCua"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try

            Dim iSum As Object = cmdSum.ExecuteScalar
            If IsDBNull(iSum) Then
                decSum = 0
            Else
                decSum = CDec(iSum)
            End If

        Catch ex As Exception
            decSum = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    Private Sub Borrar_CuantVta()
        Try
            ' This removes every row in OpeCua. Errors are shown in a message.
            strCua = "DELETE FROM OpeCua "
            dapCua.InsertCommand = New SqlCommand(strCua, cnnBDOpe)
            strDatos = strCua
            dapCua.InsertCommand.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCua.Dispose()
        End Try

    End Sub
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Records the quantity and cost of each ingredient used by the dish in row intR. Repeated
    ''' ingredients add to their existing row.
    ''' </summary>
    Private Sub Cuantifica_Receta()
        ' This local intI hides the class field intI, which drives the loop over davPlus in
        ' Cuantificar_Vta, so this inner loop cannot move that outer loop. The current row of
        ' davPlus reaches this method through intR instead.
        Dim intI As Integer
        Try
            Try
                'obtenemos la clave de la receta
                strClaveRec = "5" & davPlus(intR).Item("aPlu")
                strClavePos = davPlus(intR).Item("aPos") 'Obtenemos la clave de POs
                strClaveLoc = davPlus(intR).Item("aLoc") 'Obtenemos la clave de la localidad

                'Asignamos valores que necesitamos para tomar en cuenta las existencias de la localidad
                strClaveAlm = strNumAlm 'Asignamos al nmero de almacn
                decCanRec = davPlus(intR).Item("aCan") 'Cantidad de recetas vendidas


                Carga_Receta()


                'Cargar los insumos que contiene la receta
                If datInsRec.Rows.Count = 0 Then
                    Exit Sub
                End If

                ' An error on one ingredient is swallowed, and the loop goes on with the next
                ' ingredient.
                For intI = 0 To davInsRec.Count - 1
                    Try

                        strClaveIns = davInsRec(intI).Item("aIns")


                        ' Ingredient keys starting with "4" are expanded into their components
                        ' through Leer_Bas and Cuantifica_Basico. They are not recorded directly.
                        If Mid(strClaveIns, 1, 1) = "4" Then    'Si es un bsico, entonces no lo insertamos sino que buscamos sus componentes
                            strClaveBas = strClaveIns
                            decCanBas = davInsRec(intI).Item("aVol")

                            Try
                                decPorDsp = CDec(dr2.Item("aPde"))
                            Catch ex As Exception
                                decPorDsp = 0
                            End Try
                            Leer_Bas() 'Buscamos la batera de componentes que contiene el insumo basico
                            Cuantifica_Basico() 'Buscamos cada uno de los componentes del basico
                        Else        'Si el insumo no es un bsico, entonces se inserta en opeinscuant y se actualiza la tabladr2 sus valores

                            'Generando los datos necesarios para actualizar la tabla operecdxinsCuant
                            decCanIns = davInsRec(intI).Item("aVol")
                            decUnitIns = davInsRec(intI).Item("aPan") 'Extraemos el precio unitario del articulo
                            decPorDsp = davInsRec(intI).Item("aPde") 'Extrae el porcentaje de deperdicio


                            'Extraemos el valor de la unidad de compra que contiene el insumo
                            decFco = davInsRec(intI).Item("aFco")
                            ' A zero conversion factor is treated as 1 to avoid dividing by zero.
                            ' Example: aVol 500 with aFco 1000 gives 0.5 purchase units.
                            If decFco = 0 Then
                                decFco = 1
                            End If

                            'dividimos cantidad del insumo entre el factor de conversin
                            If bolExi = True Then
                                decCanIns = decCanIns / decFco
                            End If

                            strUniCom = davInsRec(intI).Item("aUco")   'Extraemos la unidad de compra
                            ' The key joins POS, ingredient and warehouse. Every sale of the same
                            ' ingredient at the same POS and warehouse adds to one row instead of
                            ' creating a new one.
                            strCveInsC = strClavePos + strClaveIns + strClaveAlm 'Genera la clave para buscar si el insumo ya existe en esta tabla

                            Leer_InsumoCuant() 'Verifica si existe el insumo para incrementar su valor, si bolexisteins esta activa quiere decir que existe y se incrementa, si esta desactivada se da de alta

                            If bolExisteIns = True Then
                                ' The quantity already stored (decCanA) is added to this sale's
                                ' need. Waste is applied as a percentage. Example: decCanA 2, 3
                                ' dishes sold, 0.5 per dish, 10% waste gives 2 + 3 × 0.5 × 1.1 =
                                ' 3.65.
                                decCanIns = decCanA + (((decCanRec * decCanIns)) * (1 + (decPorDsp / 100)))
                                ' From here decUnitIns holds a cost, not a unit price. It is
                                ' priced on the accumulated quantity. Example: a price of 40 on
                                ' 3.65 gives 146.
                                decUnitIns = decUnitIns * decCanIns
                                Modifica_InsumoCuant() 'Modificamos la cantidad para que refleje la suma

                            Else
                                decCanIns = ((decCanRec * decCanIns)) * (1 + (decPorDsp / 100))
                                decUnitIns = decUnitIns * decCanIns
                                Alta_InsumoCuant()
                            End If

                        End If
                    Catch ex As Exception

                    End Try
                Next intI
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same rule as in Cuantifica_Receta. A zero factor counts as 1, and the result replaces
    ''' decCanIns.
    ''' </summary>
    Private Sub Convierte_aUnidadCompra()
        'Extraemos el valor de la unidad de compra que contiene el insumo
        If decFco = 0 Then
            decFco = 1
        End If

        'dividimos cantidad del insumo entre el factor de conversin
        decCanIns = decCanIns / decFco
    End Sub

    Private Sub Carga_Receta()
        Try
            strInsRec = "SELECT OpeCdx.OpeCdx_Con AS aCon, OpeCdx.OpeCdx_Cve AS aCve, OpeCdx.OpeCdx_Ins AS" & _
                                    " aIns, OpeIns.OpeIns_Des AS aDes, OpeCdx.OpeCdx_Vol AS aVol, OpeIns.OpeIns_Uan AS aUni," & _
                                    " OpeIns.OpeIns_Pan AS aPan, OpeCdx.OpeCdx_Pde AS aPde, OpeCdx.OpeCdx_Ext AS aExt," & _
                                    " OpeIns.OpeIns_Img AS aImg, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Fco AS aFco," & _
                                    " OpeIns.OpeIns_Pco AS aPco" & _
                                    " FROM    OpeCdx LEFT OUTER JOIN" & _
                                    " OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve" & _
                                    " WHERE OpeCdx.OpeCdx_Cve = " & PreparaStr(strClaveRec)

            dapInsRec.SelectCommand = New SqlCommand(strInsRec, cnnBDOpeInsRec)
            dasInsRec = New DataSet()
            dapInsRec.SelectCommand.CommandTimeout = mTimeOut
            dapInsRec.Fill(dasInsRec, "tabInsRec")
            datInsRec = dasInsRec.Tables("tabInsRec")
            If Not dasInsRec Is Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tabInsRec").DefaultView
            End If
        Catch ex As Exception
            datInsRec = New DataTable()
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads decFar for the basic in strClaveBas. It defaults to 1 when no row or value is found.
    ''' </summary>
    Private Sub Leer_Bas()
        decFar = 1
        Try
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read = True Then
                    Try
                        ' Column 9 is read by position from SELECT *. If it is missing or not a
                        ' decimal, decFar stays 1.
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

End Class
