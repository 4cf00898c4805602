' Turns a basic item's ingredient list into stored per-ingredient quantities, and loads the data
' views that the stock and period-comparison reports print. Cuantifica_Basico loads the ingredient
' rows through Carga_Basico. For each row, Leer_InsumoCuant decides whether Modifica_InsumoCuant
' or Alta_InsumoCuant writes it back, and all of them share values through form-level fields
' rather than parameters. The report paths put SQL text in strCdx, load it into davCdx and hand
' that view to frmPdv_ImpReportes through modDataView. Leer_Vec fills strVecFac, whose position 89
' Leer_Alm reads, so it has to run first.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Imaging

#End Region

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Procedimientos Declarados"


#End Region

#Region "Funciones Declaradas"

#Region "Existencias"
    ''' <summary>
    ''' For each ingredient of strClaveBas, adds the quantity consumed to the running amount stored
    ''' in OpeCua, or creates the row. Any exception inside one row, including one rethrown by
    ''' Leer_InsumoCuant, is swallowed, and that ingredient is skipped while the loop goes on with
    ''' the next one.
    ''' </summary>
    Private Sub Cuantifica_Basico()


        Carga_Basico()
        If datInsBas.Rows.Count <> 0 Then
            For intIt As Integer = 0 To davInsBas.Count - 1
                Try
                    ' aIns is the ingredient key, aVol the quantity per basic unit and aPan a
                    ' per-unit value. decCanIns is reused as the computed amount further down.
                    strClaveIns = davInsBas.Item(intIt)("aIns")
                    decCanIns = davInsBas.Item(intIt)("aVol")
                    decUnitIns = davInsBas.Item(intIt)("aPan")

                    ' The OpeCua key is the plain concatenation of point-of-sale, ingredient and
                    ' warehouse keys. For example "01", "A5" and "3" give "01A53", so the parts
                    ' need fixed widths to stay unambiguous.
                    strCveInsC = strClavePos & strClaveIns & strClaveAlm
                    Leer_InsumoCuant()
                    If bolExisteIns = True Then
                        ' A decFar of zero keeps the stored amount here instead of dividing by zero.
                        If decFar = 0 Then
                            decCanIns = decCanA
                        Else
                            ' Worked example: decCanA 10, decCanRec 2, decCanBas 1, aVol 0.5,
                            ' decPorDsp 10 and decFar 2 give 2*1*0.5*1.1 = 1.1, divided by 2 =
                            ' 0.55, so the stored amount becomes 10.55.
                            decCanIns = decCanA + (decCanRec * decCanBas * decCanIns * (1 + (decPorDsp / 100))) * (1 / decFar)

                        End If
                        ' The value is aPan times the whole accumulated amount, not just the
                        ' amount added in this pass.
                        decUnitIns = decUnitIns * decCanIns
                        Modifica_InsumoCuant()
                    Else
                        ' With no stored row, a zero decFar records a zero amount, and therefore a
                        ' zero value, instead of dividing.
                        If decFar = 0 Then
                            decCanIns = Decimal.Zero
                        Else

                            decCanIns = ((decCanRec * decCanBas * decCanIns * (1 + (decPorDsp / 100))) * (1 / decFar))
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
    ''' Fills davInsBas with the vwCdx rows for strClaveBas. The adapter's Fill opens and closes
    ''' cnnBDOpeInsBas itself when it is closed. The DataTable stays reachable through datInsBas and
    ''' davInsBas after the adapter and DataSet are disposed.
    ''' </summary>
    Private Sub Carga_Basico()
        Try
            strInsBas = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveBas)
            dapInsBas.SelectCommand = New SqlClient.SqlCommand(strInsBas, cnnBDOpeInsBas)
            dasInsBas = New DataSet
            dapInsBas.SelectCommand.CommandTimeout = mTimeOut
            dapInsBas.Fill(dasInsBas, "tabInsBas")

            datInsBas = dasInsBas.Tables("tabInsBas")
            If Not dasInsBas Is Nothing Then
                davInsBas = New DataView
                davInsBas = dasInsBas.Tables("tabInsBas").DefaultView
            End If
        Catch ex As Exception
            ' On any failure an empty table is installed, so Cuantifica_Basico's row check skips
            ' the whole loop.
            datInsBas = New DataTable
            davInsBas = datInsBas.DefaultView
        Finally
            dapInsBas.Dispose()
            dasInsBas.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Reads the stored amount for strCveInsC. It uses cnnBDOpeInsC as it is, so the caller must
    ''' have opened it, because ExecuteReader fails on a closed connection.
    ''' </summary>
    Private Sub Leer_InsumoCuant()
        Try
            ' These are reset before the query. An empty read then counts as no row, and
            ' Cuantifica_Basico inserts instead of updating. A failed read is passed on, so
            ' Cuantifica_Basico skips that ingredient.
            decCanA = 0
            bolExisteIns = False

            strInsC = "SELECT * FROM OpeCua  WHERE OpeCua_Cve = " & PreparaStr(strCveInsC)
            cmdInsC = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            darInsC = cmdInsC.ExecuteReader()


            If darInsC.HasRows = True Then
                If darInsC.Read() Then
                    Try
                        ' Ordinal 5 is the sixth column, matching the position of the amount in
                        ' Alta_InsumoCuant's INSERT. A NULL there throws, which gives 0 while the
                        ' row still counts as existing.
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
            ' The reader has to be closed before another command can read on the same connection,
            ' so it is closed even when the query failed.
            If Not darInsC Is Nothing Then darInsC.Close()
        End Try
    End Sub
    Private Sub Modifica_InsumoCuant()
        Try
            ' Overwrites amount and value for the one key built in Cuantifica_Basico, using the
            ' decCanIns and decUnitIns just computed there.
            strInsC = "UPDATE OpeCua SET OpeCua_Can = " & PreparaStr(decCanIns) & " ,OpeCua_Imp = " & PreparaStr(decUnitIns) & " WHERE OpeCua_Cve = " & PreparaStr(strCveInsC)
            dapInsC.UpdateCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            ' The statement reaches the database through strDatos and Actualiza_datosOpe. Errors
            ' are swallowed here, so a failed write leaves no trace.
            Actualiza_datosOpe()

        Catch ex As Exception
        Finally
            dapInsC.Dispose()
        End Try
    End Sub
    Private Sub Alta_InsumoCuant()
        Try
            ' The VALUES list is positional, so it must follow OpeCua's column order: key, point
            ' of sale, ingredient, location, warehouse, amount, value.
            strInsC = "INSERT INTO OpeCua VALUES (" & PreparaStr(strCveInsC) & "," & PreparaStr(strClavePos) & "," & PreparaStr(strClaveIns) & "," & PreparaStr(strClaveLoc) & "," & PreparaStr(strClaveAlm) & "," & PreparaStr(decCanIns) & "," & PreparaStr(decUnitIns) & ")"
            dapInsC.InsertCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpe)
            strDatos = strInsC
            Actualiza_datosOpe()

        Catch ex As Exception
        Finally
            dapInsC.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads whatever query is in strCdx into davCdx on its own connection, and closes that
    ''' connection afterwards. On failure the message is shown and davCdx keeps its previous view.
    ''' </summary>
    Private Sub Exhibe_cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Exhibe_cdx for the second set of fields: strCdx2 is loaded into davCdx2 on
    ''' cnnBDCdx2.
    ''' </summary>
    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.SelectCommand.CommandTimeout = mTimeOut
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            datCdx2 = dasCdx2.Tables("tabCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns an empty string when cnnBDOpe is already open or can be opened, and the error text
    ''' otherwise. A connection that was opened for the test is closed and disposed again, so
    ''' callers still open it themselves.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' When bolGenRep is False, builds the stock report (modRep 54) for warehouse mAlm according to
    ''' mOpc. When it is True, builds the sales comparison (modRep 64) from the yearly database and
    ''' shows it minimized.
    ''' </summary>
    Private Sub Rep_54()
        Select Case bolGenRep
            Case False
                modRep = 54
                Cursor.Current = Cursors.WaitCursor

                mNumAlm = mAlm
                Select Case mOpc
                    Case 2
                        ' Sums quantity and amount per SKU, name and the two flags. It leaves out
                        ' rows without a SKU, rows whose Vod flag is "V" and rows whose Fwd flag
                        ' is "f", with the largest amount first.
                        strCdx = "SELECT TOP (100) PERCENT PdvCdx_Sku AS aCve, '-' AS aDes, PdvCdx_NomC AS aNomC, SUM(PdvCdx_Can) AS aCan, SUM(PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvCdx_Vod AS aVod, PdvCdx_Fwd AS aFwd, 0 AS aInv, 0 AS aExi FROM PdvCdx GROUP BY PdvCdx_NomC, PdvCdx_Sku, PdvCdx_Vod, PdvCdx_Fwd HAVING (NOT (PdvCdx_Sku IS NULL)) AND (NOT (PdvCdx_Vod = " _
                                     & PreparaStr("V") & ")) AND (NOT (PdvCdx_Fwd = " & PreparaStr("f") & ")) ORDER BY aSub DESC"
                        mMsg = "A:" & mAlm & " " & mNomAlm
                        Exhibe_Ctas()
                        bolExi = False
                        Cargar_Existencia()
                        ' Only SKUs with a positive summed quantity are printed, sorted by
                        ' description.
                        davCdx.RowFilter = "aCan > 0"
                        davCdx.Sort = "aDes"
                    Case 3
                        Dim frmConsultarGpo As New frmPdv_ConsultarGpo
                        frmConsultarGpo.ShowDialog()
                        frmConsultarGpo.Dispose()
                        mGpo = mGpo
                        mNomGpo = mNomGpo

                        ' mSalir = 1 means the group dialog was left without a choice, and the
                        ' report is abandoned.
                        If mSalir = 1 Then Exit Sub

                        Try
                            ' A group code that is not numeric falls back to 1, which picks the
                            ' first character of OpeIns_Sel in the selective query.
                            intSel = CInt(mGpo)
                        Catch ex As Exception
                            intSel = 1
                        End Try

                        Dim strOpcion As String = Mid(mVecPos, 73, 1) ' ---------->verificamos si se requiere el selectivo de insumos debe aparecer
                        ' Position 73 of mVecPos chooses selection by the OpeIns_Sel flag string
                        ' or by group. Any other value leaves strCdx as it was before Cargar_Skus
                        ' runs.
                        If strOpcion = "0" Then
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0 AS aInv, 0 AS aCan, 0 AS aExi FROM OpeIns" _
                                        & " WHERE LEFT(OpeIns_Cve,1) = " & PreparaStr("0") & " AND SUBSTRING(OpeIns_Sel, " & intSel & ", 1) = " & PreparaStr("1")
                            mMsg = "A:" & mAlm & " " & mNomAlm & "  S:" & mGpo & " " & mNomGpo
                        ElseIf strOpcion = "1" Then
                            strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0 AS aInv, 0 AS aCan, 0 AS aExi FROM OpeIns" _
                                        & " WHERE LEFT(OpeIns_Cve,1) = " & PreparaStr("0") & " AND OpeIns_Gpo = " & PreparaStr(mGpo)
                            mMsg = "A:" & mAlm & " " & mNomAlm & "  G:" & mGpo & " " & mNomGpo
                        End If
                        Cargar_Skus()
                        bolExi = False
                        Cargar_Existencia2()
                        ' Only items with a positive aInv survive the filter.
                        davCdx.RowFilter = "aInv > 0 "
                        davCdx.Sort = "aDes"

                End Select
                ' With mOpc other than 2 or 3, davCdx is not reloaded here and the previous view
                ' is printed.
                modDataView = davCdx
                Dim frmImpReportesPosExi As New frmPdv_ImpReportes
                If bolGenRep = True Then
                    frmImpReportesPosExi.WindowState = FormWindowState.Minimized
                End If

                frmImpReportesPosExi.ShowDialog()
                frmImpReportesPosExi.Dispose()
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case True
                Leer_PrmPdv()
                ' The comparison data lives in a database named per license and per current
                ' calendar year, so each year reads a different catalog.
                modstrBDAnv = "BDAnv_" & strLicAnv & "_" & Today.Year.ToString
                modstrcnnBDAnv = "Data Source=" & strSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDAnv & ";POOLING=FALSE"
                If PruebaConexion_BDAnv("", "", "") <> "" Then
                    Exit Sub
                End If
                modRep = 64
                ' A one-row query that only fixes the column shape (period, previous, current,
                ' difference, percent) for the comparison rows.
                strCdx = "SELECT '-' AS aPer, 0.00 AS aAnt, 0.00 AS aAct, 0.00 AS aDif, 0.00 AS aPor"
                Exhibe_Ctas()

                ' The period rows are registered before Cargar_CompVta runs, and only then is the
                ' view handed to the report form.
                Cargar_DavCdx()
                Cargar_CompVta()
                modDataView = davCdx
                Dim frmImpReportesPosComp As New frmPdv_ImpReportes
                frmImpReportesPosComp.WindowState = FormWindowState.Minimized

                frmImpReportesPosComp.ShowDialog()
                frmImpReportesPosComp.Dispose()



        End Select
    End Sub
    ''' <summary>
    ''' Same load as Exhibe_cdx, except that no CommandTimeout is set, so the SqlCommand default of
    ''' 30 seconds applies instead of mTimeOut.
    ''' </summary>
    Private Sub Cargar_Skus()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

#End Region

#Region "Leer_Alm"


    ''' <summary>
    ''' Finds the warehouse assigned to strPos and strPlu, or an empty strNumAlm when there is no
    ''' row, the value is NULL or the query fails. cnnBDOpe must already be open.
    ''' </summary>
    Private Sub Leer_Alm()
        Try

            strNumAlm = ""

            ' Flag 89 of strVecFac adds the branch number mSuc to the match, so one PLU can map to
            ' a different warehouse per branch.
            If Mid(strVecFac, 89, 1) = "1" Then 'encontrar el almacen por número de sucursal
                strIar = "SELECT * FROM OpeIar WHERE OpeIar_Pos = " + PreparaStr(strPos) + " AND OpeIar_Plu = " + PreparaStr(strPlu) + " AND OpeIar_NumSuc = " + PreparaStr(mSuc)
            Else
                strIar = "SELECT * FROM OpeIar WHERE OpeIar_Pos = " + PreparaStr(strPos) + " AND Opeiar_Plu = " + PreparaStr(strPlu)
            End If

            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()
            If darIar.HasRows = True Then
                If darIar.Read Then
                    Try
                        strNumAlm = darIar.GetString(3)
                    Catch ex As Exception
                        strNumAlm = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
        End Try
    End Sub
#End Region

#Region "Leer_NomAlm"


    ''' <summary>
    ''' Looks up the name of warehouse mAlm, opening and closing cnnBDOpe itself. If cnnBDOpe is
    ''' already open, Open throws, the name stays empty and the Finally still closes the connection.
    ''' </summary>
    Private Sub Leer_NomAlm()
        Try

            mNomAlm = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIar = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(mAlm)
            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()
            If darIar.HasRows = True Then
                If darIar.Read Then
                    Try
                        mNomAlm = darIar.GetString(1).Trim
                    Catch ex As Exception
                        mNomAlm = ""
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            If Not cmdIar Is Nothing Then cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region

#Region "Leer_Vec"

    ''' <summary>
    ''' Loads the flag string strVecFac from parameter row "0001" on an already open cnnBDOpe. If no
    ''' row is found, the previous value is kept.
    ''' </summary>
    Private Sub Leer_Vec()
        Try

            strIar = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdIar = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            dapIar.SelectCommand = New SqlClient.SqlCommand(strIar, cnnBDOpe)
            darIar = cmdIar.ExecuteReader()
            If darIar.HasRows = True Then
                If darIar.Read Then
                    Try
                        strVecFac = darIar.GetString(32)
                    Catch ex As Exception
                        ' A NULL or unreadable column gives 250 zeros, so every flag tested with
                        ' Mid reads as off.
                        strVecFac = StrDup(250, "0")
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If Not darIar Is Nothing Then darIar.Close()
        End Try
    End Sub
#End Region

#Region "Reasignar_NombreLargo"

    ''' <summary>
    ''' For each report row, chooses which name is printed: the short name when certain flags are on
    ''' or the key starts with "888", the long name otherwise.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intI = 0 To davCdx.Count - 1
            Try
                strVecPlu = davCdx.Item(intI)("aVec")
            Catch ex As Exception
                ' The fallback has 100 characters, so Mid at position 102 returns an empty string
                ' and that flag reads as off.
                strVecPlu = StrDup(100, "0")
            End Try
            Try
                ' Example: an aVec with "1" at position 30 copies aNomC into both aDes and aNomL.
                ' A NULL aCve makes the string conversion throw, and that row is left unchanged.
                If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(davCdx.Item(intI)("aCve"), 1, 3) = "888" Or Mid(strVecPlu, 102, 1) = "1" Then

                    davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aNomC")
                    davCdx.Item(intI)("aNomL") = davCdx.Item(intI)("aNomC")
                Else
                    davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aNomL")

                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "Reasignar_NombreLargo2"

    ''' <summary>
    ''' Same rule as Reasignar_NombreLargo. The only difference is a 200-character fallback, so
    ''' position 102 of that fallback reads "0" instead of an empty string.
    ''' </summary>
    Private Sub Reasignar_NombreLargo2()
        For intI = 0 To davCdx.Count - 1
            Try
                strVecPlu = davCdx.Item(intI)("aVec")
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try
            Try
                If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(strVecPlu, 41, 1) = "1" Or Mid(davCdx.Item(intI)("aCve"), 1, 3) = "888" Or Mid(strVecPlu, 102, 1) = "1" Then


                    davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aNomC")
                    davCdx.Item(intI)("aNomL") = davCdx.Item(intI)("aNomC")
                Else
                    davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aNomL")

                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region

#Region "Leer_CtaEs()"

    ''' <summary>
    ''' Reloads davCta with the accounts whose aStaEsEfe flag is "1" from the point-of-sale
    ''' database. Errors are swallowed, so the view may come back empty.
    ''' </summary>
    Private Sub Leer_CtaEs()
        Try

            ' Fill appends to an existing table, so clearing first keeps repeated calls from
            ' duplicating rows. dasCta must already exist, or this throws and nothing loads.
            dasCta.Clear()
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            strCta = "SELECT * FROM vwCta WHERE aStaEsEfe = " & PreparaStr("1")
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            davCta = New DataView
            davCta = dasCta.Tables("tabCta").DefaultView
        Catch ex As Exception

        Finally
            dapCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()

        End Try
    End Sub

#End Region

#Region "Actualiza_datosCta"
    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDCta, which must be open when this is called;
    ''' Leer_CtaEs closes it when it finishes. Failures are shown to the user.
    ''' </summary>
    Private Sub Actualiza_datosCta()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region "Cargar_cdx_CompVta()"
    ''' <summary>
    ''' Resets the four totals, then calls Registrar_Cdx once for each period, with strPer set in
    ''' order to "Dia", "Sem", "Mes" and "Año".
    ''' </summary>
    Private Sub Cargar_DavCdx()

        decAnt = 0
        decAct = 0
        decDif = 0
        decPor = 0
        For intI = 0 To 3
            Select Case intI
                Case 0
                    strPer = "Dia"
                Case 1
                    strPer = "Sem"
                Case 2
                    strPer = "Mes"
                Case 3
                    strPer = "Año"
            End Select

            Registrar_Cdx()

        Next
        Try
            ' Removes the first row of the view, such as the single "-" row from the shape query
            ' Rep_54 sets in strCdx. An empty or missing view throws, and that is ignored.
            davCdx.Delete(0)
        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

#Region "Procedimientos"


#End Region

End Class
