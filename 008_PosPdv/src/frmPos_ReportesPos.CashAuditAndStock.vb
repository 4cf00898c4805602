' Builds the data behind the point-of-sale reports: it loads a SKU result set into the shared
' DataView davCdx, fills its percentage, description, inventory and stock columns row by row, and
' totals the amounts collected for a cashier so they can be set against the declared amounts
' summed from the module's DataViews. The methods pass everything through form-level fields
' (connections, cmdSum, strSum, intI and the decimal accumulators), so call order matters:
' Cargar_Skus must run before Cargar_PorcRot, Cargar_Existencia or Cargar_Existencia2, and the
' Calcular_Cob methods expect cnnBDSum to be open already. Most failures are swallowed and become
' zero or an unchanged row.
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query held in strCdx against the operations database, fills table tabCdx and
    ''' exposes its DefaultView in davCdx, which the row loops below walk.
    ''' </summary>
    Private Sub Cargar_Skus()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            ' On failure davCdx becomes an empty view, so Count is 0 and the per-row loops in
            ' Cargar_PorcRot and Cargar_Existencia do nothing.
            davCdx = New DataView
            MsgBox(ex.Message)
        Finally
            ' Runs whether or not the fill worked. The connection is always closed and released
            ' here, so later methods open their own connections.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets each row's aPor to its share of the month's total quantity. For example, with SUM(aCan)
    ''' of 200 in vwRotMes, a row with aCan 50 gets aPor 25.
    ''' </summary>
    Private Sub Cargar_PorcRot()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aCan) FROM vwRotMes"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            ' SUM returns NULL when vwRotMes has no rows, which maps to 0 here.
            If IsDBNull(mResp) Then
                decTotCan = 0
            Else
                decTotCan = mResp
            End If
        Catch ex As Exception
            decTotCan = 0
        End Try
        ' cnnBDSum is disposed here, so any later user must set its connection string and open it
        ' again, as Cargar_Existencia does.
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        ' Loops over the count of davCdx but reads the rows from the table by position. The two
        ' match row for row only while the view has no sort or filter.
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Try
                    Try
                        decTot = dr1("aCan")
                    Catch ex As Exception
                        decTot = 0
                    End Try
                    ' A zero total would mean dividing by zero, so every row gets 0 instead.
                    If decTotCan <> 0 Then dr1("aPor") = decTot / decTotCan * 100 Else dr1("aPor") = 0
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' None of the three helpers opens cnnBDSum; they build commands on it and assume the caller
    ''' has it open. The results land in decCobPes, decCobDls and decCobDoc.
    ''' </summary>
    Private Sub Calcular_Cobrado()
        'Pesos ===============================================
        Calcular_CobPes()
        'Dolares =============================================
        Calcular_CobDls()
        'Documentos ==========================================
        Calcular_CobDoc()
    End Sub

    ''' <summary>
    ''' Peso collected for cashier mCaj: payments under code 91101, plus SUM(aCam), minus SUM(aPro)
    ''' from vwCta. Each query falls back to 0 on NULL or error.
    ''' </summary>
    Private Sub Calcular_CobPes()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91101") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCobPes = 0
            Else
                decCobPes = mResp
            End If
        Catch ex As Exception
            decCobPes = 0
        End Try
        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decPro = 0
            Else
                decPro = mResp
            End If
        Catch ex As Exception
            decPro = 0
        End Try
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCam = 0
            Else
                decCam = mResp
            End If
        Catch ex As Exception
            decCam = 0
        End Try
        ' Example: payments 1000, aCam 50 and aPro 20 give decCobPes 1030.
        decCobPes = decCobPes + decCam - decPro
    End Sub

    ''' <summary>
    ''' Totals the declared peso amounts and counts from modDataView. A cell that is null or cannot
    ''' be converted counts as 0 without stopping the loop.
    ''' </summary>
    Private Sub Calcular_DecPes()
        decDecPes = 0
        intCanMn = 0
        davPes = modDataView
        For intI = 0 To davPes.Count - 1
            Try
                decDec = davPes.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davPes.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecPes = decDecPes + decDec
            intCanMn = intCanMn + intCan
        Next
    End Sub

    ''' <summary>
    ''' Dollar collections for cashier mCaj, summed under code 91102.
    ''' </summary>
    Private Sub Calcular_CobDls()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91102") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCobDls = 0
            Else
                decCobDls = mResp
            End If
        Catch ex As Exception
            decCobDls = 0
        End Try
        ' Divides the summed amount by mdecTc. For example, 1800 with mdecTc 18 gives 100.
        decCobDls = decCobDls / mdecTc
    End Sub

    ''' <summary>
    ''' Same totalling as Calcular_DecPes, but over modDataView2 into decDecDls and intCanDl.
    ''' </summary>
    Private Sub Calcular_DecDls()
        decDecDls = 0
        intCanDl = 0
        davDls = modDataView2
        For intI = 0 To davDls.Count - 1
            Try
                decDec = davDls.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDls.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecDls = decDecDls + decDec
            intCanDl = intCanDl + intCan
        Next
    End Sub

    ''' <summary>
    ''' Adds credits (code 91103) and payments whose code starts with 92, 93, 94, 95, 96 or 98 into
    ''' decCobDoc. Each block must assign cmdSum before calling Calcular_decCobDoX, because that
    ''' helper runs whatever command cmdSum holds.
    ''' </summary>
    Private Sub Calcular_CobDoc()
        ' Reset is required because Calcular_decCobDoX only adds to decCobDoc.
        decCobDoc = 0
        'Créditos ============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91103") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Vales ===============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Canjes ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("93") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Cartas ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Boucher =============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("95") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("96") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("98") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
    End Sub

    ''' <summary>
    ''' Runs the current cmdSum and adds its result to decCobDoc. Any exception, such as a result
    ''' that cannot be converted when no rows match, adds 0 for that category.
    ''' </summary>
    Private Sub Calcular_decCobDoX()
        Try
            decCobDocX = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCobDocX = 0
        End Try
        decCobDoc = decCobDoc + decCobDocX
    End Sub

    ''' <summary>
    ''' Totals the declared document amounts and counts from modDataView3 into decDecDoc and
    ''' intCanDoc. Unreadable cells count as 0.
    ''' </summary>
    Private Sub Calcular_DecDoc()
        decDecDoc = 0
        intCanDoc = 0
        davDoc = modDataView3
        For intI = 0 To davDoc.Count - 1
            Try
                decDec = davDoc.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDoc.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecDoc = decDecDoc + decDec
            intCanDoc = intCanDoc + intCan
        Next
    End Sub

    ''' <summary>
    ''' Totals amounts and counts from modDataView5 into decDecEse and intCanEs, with the same zero
    ''' fallback per cell.
    ''' </summary>
    Private Sub Calcular_DecESe()
        decDecEse = 0
        intCanEs = 0
        davEse = modDataView5
        For intI = 0 To davEse.Count - 1
            Try
                decDec = davEse.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davEse.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecEse = decDecEse + decDec
            intCanEs = intCanEs + intCan
        Next
    End Sub

    Private Sub btnRepAnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepAnt.Click
        ' Mid is 1-based, so this checks character 89 of mVecEmp. Only "1" opens the
        ' earlier-reports dialog; anything else, including a shorter string, shows the
        ' not-authorized message.
        If Mid(mVecEmp, 89, 1) = "1" Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim obj As New frmPos_ReportesPosAnt
            obj.ShowDialog()
            obj.Dispose()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            ' Exhibir_Mensaje reads mMsg1, mMsg1Aut and mintMsgAut, so all three are set before
            ' the call.
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every .rpt file in the user's temp folder. A file that cannot be deleted, for
    ''' example one still open, is skipped and the loop goes on.
    ''' </summary>
    Private Sub Borrar_Archivos_Temp()
        Dim strDir As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim oDirInfo As New System.IO.DirectoryInfo(strDir)
        For Each oFileInfo As System.IO.FileInfo In oDirInfo.GetFiles("*.rpt")
            Try
                oFileInfo.Delete()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Runs whatever command cmdSum holds and leaves a numeric result in decTemX, with 0 for NULL
    ''' or any error. The caller must set cmdSum first.
    ''' </summary>
    Private Sub Calcular_cmdSumExecuteScalar()
        Dim mResp As Object
        Try
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decTemX = 0
            Else
                decTemX = mResp
            End If
        Catch ex As Exception
            decTemX = 0
        End Try
    End Sub

    ''' <summary>
    ''' For each SKU row, fills in its description, its share of sales, its inventory and its stock.
    ''' Four connections stay open for the whole loop and are closed in Finally even if a step
    ''' throws.
    ''' </summary>
    Private Sub Cargar_Existencia()
        If davCdx.Count > 0 Then
            Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' Runs before the loop; each row's aPor below is taken against decTotVta.
            Calcular_TotalesSku()
            intMax = davCdx.Count
            Call Parametros_ProgressBar()
            ' A failure in one row leaves that row's later columns unchanged and moves on to the
            ' next row.
            For intI = 0 To davCdx.Count - 1
                pbar1.PerformStep()
                Try
                    Try
                        '=============================================================
                        'Lee Sku
                        '=============================================================
                        Try
                            strCve = davCdx.Item(intI).Item("aCve").Trim
                        Catch ex As Exception
                            strCve = ""
                        End Try
                        ' Leer_Sku works from the shared strCve and its result is read back from
                        ' strDes.
                        Call Leer_Sku()
                        ' When character 90 of mVecPos is "1", the key is put in front of the
                        ' description, e.g. "A12 Widget".
                        If Mid(mVecPos, 90, 1) = "1" Then
                            If strCve <> "" Then strDes = strCve & " " & strDes
                        End If
                        davCdx.Item(intI).Item("aDes") = strDes
                        '=============================================================
                        Try
                            decTot = davCdx.Item(intI).Item("aSub")
                        Catch ex As Exception
                            decTot = 0
                        End Try
                        If decTotVta <> 0 Then
                            ' Example: aSub 250 with decTotVta 1000 gives aPor 25.
                            davCdx.Item(intI).Item("aPor") = decTot / decTotVta * 100
                        Else
                            davCdx.Item(intI).Item("aPor") = 0
                        End If
                        '=============================================================
                        mNum = strCve
                        decExi = 0
                        Call Leer_Ins()
                        decVta = davCdx.Item(intI).Item("aCan")
                        Calcular_Existencia()
                        ' Example: decIni 10, decEnt 5 and decSal 3 give aInv 12.
                        davCdx.Item(intI).Item("aInv") = decIni + decEnt - decSal
                        davCdx.Item(intI).Item("aExi") = decExi
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next
            Finally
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
    ''' Like Cargar_Existencia but keyed on each row's aIns and aUpc, with no description or
    ''' percentage step. Stock comes from Calcular_Existencia or from the row itself, depending on
    ''' bolExi.
    ''' </summary>
    Private Sub Cargar_Existencia2()
        If davCdx.Count > 0 Then
            Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            intMax = davCdx.Count
            Call Parametros_ProgressBar()
            For intI = 0 To davCdx.Count - 1
                pbar1.PerformStep()
                Try
                    Try
                        Try
                            strCveIns = davCdx.Item(intI).Item("aIns").Trim
                        Catch ex As Exception
                            strCveIns = ""
                        End Try
                        Try
                            mNum = davCdx.Item(intI).Item("aUpc").Trim
                        Catch ex As Exception
                            mNum = ""
                        End Try
                        decExi = 0
                        Calcular_Existencia()
                        davCdx.Item(intI).Item("aInv") = decIni + decEnt - decSal
                        ' When bolExi is False, the stock and quantity computed by
                        ' Calcular_Existencia overwrite aExi and aCan.
                        If Not bolExi Then
                            davCdx.Item(intI).Item("aExi") = decExi
                            davCdx.Item(intI).Item("aCan") = decVta
                        Else
                            Try
                                decExi = davCdx.Item(intI).Item("aInv")
                            Catch ex As Exception
                                decExi = 0
                            End Try
                            Try
                                decVta = davCdx.Item(intI).Item("aCan")
                            Catch ex As Exception
                                decVta = 0
                            End Try
                            ' Otherwise stock is inventory minus quantity sold, e.g. aInv 12 and
                            ' aCan 4 give aExi 8. Unreadable cells count as 0.
                            davCdx.Item(intI).Item("aExi") = decExi - decVta
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            Next
            Finally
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
End Class
