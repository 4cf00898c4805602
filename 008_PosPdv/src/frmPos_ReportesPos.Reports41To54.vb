' Builds point-of-sale reports, each run by a Rep_ method that fills shared form fields and then
' opens frmPos_ImpReportes modally. Most reports follow one pattern: put a query in strCdx, call
' Exhibe_Ctas, and read the result from davCdx. When one report needs several result sets, davCdx
' is copied into a modDataView field before the next query replaces it. Some reports first show a
' dialog that passes its answer back through shared fields such as mCaj, mOpc, mSalir and mGpo,
' and Leer_Caj then checks that answer through bolExiste. The totals come from scalar SUM queries
' on cnnBDSum, which is opened before they run and then closed and disposed.
Imports System.Data.SqlClient

Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    '                                Auditoría de Efectivo 
    Private Sub Rep_41()

        ' These shared fields are reset before the dialog opens, so a value left by an earlier
        ' report cannot pass the checks below. The dialog fills mCaj and can set mSalir to 1.
        mCaj = ""
        mSta = 0
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0

        Cursor.Current = Cursors.WaitCursor
        Dim frmAsigCaj As New frmPos_AsignarCajero
        frmAsigCaj.ShowDialog()
        frmAsigCaj.Dispose()
        Cursor.Current = Cursors.Default

        ' mSalir is only checked when mCaj is not empty. If the dialog is closed with an empty
        ' mCaj, the not-authorized message is still shown.
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de cajero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Else
            If mSalir = 1 Then
                Exit Sub
            End If
            ' Leer_Caj reports its result through bolExiste. If that check fails, strCve is
            ' cleared before leaving.
            Leer_Caj()
            If bolExiste = False Then
                mMsg1 = "Número de cajero inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                Exit Sub
            End If
        End If

        mSta = 0
        Cursor.Current = Cursors.WaitCursor

        ' Four views are filled from vwArq for the same mCaj. aTip 1, 2 and 3 with a positive aImp
        ' go to modDataView, modDataView2 and modDataView3. aTip 4 or 5 with any non-zero aImp,
        ' negatives included, go to modDataView5. Each copy must happen before the next
        ' Exhibe_Ctas call replaces davCdx.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("1") + " AND aImp > " + PreparaStr(0)
        Exhibe_Ctas()
        modDataView = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("2") + " AND aImp > " + PreparaStr(0)
        Exhibe_Ctas()
        modDataView2 = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("3") + " AND aImp > " + PreparaStr(0)
        Exhibe_Ctas()
        modDataView3 = davCdx

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND (aTip = " + PreparaStr("4") + " OR aTip = " + PreparaStr("5") + ") AND NOT aImp = " + PreparaStr(0)
        Exhibe_Ctas()
        modDataView5 = davCdx

        ' The connection must be open before the Calcular_ routines and the SUM commands below
        ' run.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Calcular_CobPes()
        Calcular_DecPes()
        Calcular_CobDls()
        Calcular_DecDls()
        Calcular_DecESe()

        ' Dollar amounts are converted with decTc and added to pesos. For example, collected 1000
        ' pesos plus 50 dollars at 17 gives 1850, and declared 900 plus 60 dollars gives 1920.
        ' decDifEfe is then 70, and a positive value means more was declared than collected.
        decCobEfe = decCobPes + (decCobDls * decTc)
        decDecEfe = decDecPes + (decDecDls * decTc)
        decDifEfe = decDecEfe - decCobEfe

        ' This query uses a fixed aCaj value instead of mCaj. modDataView4 therefore does not hold
        ' this cashier's rows; it holds the cash difference row added next.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " + PreparaStr("xxxx")
        Exhibe_Ctas()
        modDataView4 = davCdx

        ' The difference row is added only when the difference is not zero. If AddNew or an
        ' assignment throws, the error is swallowed and the report prints without that row.
        If decDifEfe <> 0 Then
            Try
                Dim drAux As DataRowView = modDataView4.AddNew
                drAux.BeginEdit()
                drAux.Item("aDes") = "      Diferencia"
                drAux.Item("aImp") = decDifEfe
                drAux.EndEdit()
            Catch ex As Exception

            End Try
        End If

        ' When no rows match, SUM returns NULL and ExecuteScalar returns DBNull. Assigning that
        ' value fails, and the Catch sets the total to zero. The same holds for the dollar and
        ' document sums.
        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotMn = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotMn = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("2")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotDl = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotDl = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " + PreparaStr(mCaj) + " AND aTip = " + PreparaStr("3")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            decTotDocs = cmdSum.ExecuteScalar
        Catch ex As Exception
            decTotDocs = 0
        End Try

        Calcular_CobDoc()
        Calcular_DecDoc()

        ' Documents use the same sign rule as cash: declared minus collected.
        decDif = decDecDoc - decCobDoc

        ' Example: decTotMn 900, decTotDl 60, mdecTc 17 and decTotDocs 200 give mdecTotPesos 1920
        ' and mdecTotDeclarado 2120.
        mdecTotPesos = decTotMn + (decTotDl * mdecTc)
        mCanPes = intCanMn + intCanDl
        mdecTotDeclarado = decTotMn + (decTotDl * mdecTc) + decTotDocs

        ' Calcular_Cobrado runs before mdecTotCobrado is built from decCobPes, decCobDls and
        ' decCobDoc.
        Calcular_Cobrado()

        mdecTotCobrado = decCobPes + (decCobDls * mdecTc) + decCobDoc

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' bolExiste is reused here and its result from Leer_Caj is overwritten. It now records
        ' whether any summary row was added. Each positive total adds one summary row, with count
        ' and amount, to the view for its type.
        bolExiste = False
        If decTotMn > 0 Then
            bolExiste = True
            Try
                Dim drAux As DataRowView = modDataView.AddNew
                drAux.BeginEdit()
                drAux.Item("aDes") = "PESOS"
                drAux.Item("aCan") = intCanMn
                drAux.Item("aImp") = decTotMn
                drAux.EndEdit()
            Catch ex As Exception

            End Try
        End If

        If decTotDl > 0 Then
            bolExiste = True
            Try
                Dim drAux As DataRowView = modDataView2.AddNew
                drAux.BeginEdit()
                drAux.Item("aDes") = "DOLARES"
                drAux.Item("aCan") = intCanDl
                drAux.Item("aImp") = decTotDl
                drAux.EndEdit()
            Catch ex As Exception

            End Try
            bolExiste = True
        End If

        If decTotDocs > 0 Then
            bolExiste = True
            Try
                Dim drAux As DataRowView = modDataView3.AddNew
                drAux.BeginEdit()
                drAux.Item("aDes") = "      DOCUMENTOS"
                drAux.Item("aCan") = intCanDoc
                drAux.Item("aImp") = decTotDocs
                drAux.EndEdit()
            Catch ex As Exception

            End Try
            ' This row is nested under decTotDocs > 0. A document difference is therefore shown
            ' only when documents were declared.
            If decDif <> 0 Then
                Try
                    Dim drAux As DataRowView = modDataView3.AddNew
                    drAux.BeginEdit()
                    drAux.Item("aDes") = "      Diferencia"
                    drAux.Item("aImp") = decDif
                    drAux.EndEdit()
                Catch ex As Exception

                End Try
            End If
        End If

        ' The cash in/out row uses decDecEse from Calcular_DecESe and goes into the aTip 4/5 view.
        If decDecEse > 0 Then
            bolExiste = True
            Try
                Dim drAux As DataRowView = modDataView5.AddNew
                drAux.BeginEdit()
                drAux.Item("aDes") = "      E/S EFECTIVO"
                drAux.Item("aCan") = intCanEs
                drAux.Item("aImp") = decDecEse
                drAux.EndEdit()
            Catch ex As Exception

            End Try
        End If

        ' If no summary row was added, both grand totals are set to zero. The rows of modDataView4
        ' are blanked rather than removed, so the report prints empty text and zero amounts.
        If bolExiste = False Then
            mdecTotDeclarado = 0
            mdecTotCobrado = 0
            For intI = 0 To modDataView4.Count - 1
                modDataView4.Item(intI).Item("aDes") = ""
                modDataView4.Item(intI).Item("aImp") = 0
            Next
        End If

        ' Every report here sets modRep and the modDataView fields before opening
        ' frmPos_ImpReportes, and disposes the form after it closes.
        modRep = 31

        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Rep_42()
        modRep = 32
        ' The condition uses SUBSTRING with =, so the underscore is compared as a literal
        ' character and not as a LIKE wildcard.
        strCdx = "SELECT * FROM vwCdx WHERE substring(aNomPluC,1,1) = " + PreparaStr("_") + " AND aStaAbi = " + PreparaStr("1")
        Exhibe_Ctas()
        modDataView = davCdx

        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()

    End Sub

    Private Sub Rep_43()
        ' Reporte de Asignación de Venta por Promotor

        mCaj = ""
        ' mSta 5 and mSelProRep 0 go to the dialog here. Rep_45 uses mSta 6 and mSelProRep 1 with
        ' the same dialog.
        mSta = 5
        mSelProRep = 0
        mTipAut = "3"

        Cursor.Current = Cursors.WaitCursor
        Dim frmAsigCajero As New frmPos_AsignarCajero
        frmAsigCajero.ShowDialog()
        frmAsigCajero.Dispose()
        Cursor.Current = Cursors.Default

        If mCaj = "" Then
            mMsg1 = "Debe asignar número de promotor "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Else
            Leer_Caj()
            If Not bolExiste Then
                mMsg1 = "Número de promotor inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                Exit Sub
            End If
        End If

        ' The report runs only when strAut is "3" and position 84 of strVecEmp is "0". Rep_45
        ' requires "1" at the same position. Rep_44 and Rep_46 filter vwPro on aVecEmp position 84
        ' using the same two values.
        If strAut = "3" And Mid(strVecEmp, 84, 1) = "0" Then
            mSta = 0
            Cursor.Current = Cursors.WaitCursor
            mtipRep = 1
            modRep = 33
            ' The option chosen comes back in mOpc. 0 cancels, 1 selects accounts with aStaAbi
            ' "0", 2 selects aStaAbi "1", and 3 selects all accounts for the number.
            Asignar_Opcion()
            Select Case mOpc
                Case 0
                    strCve = ""
                    Exit Sub
                Case 1
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj) + " AND aStaAbi = " + PreparaStr("0")
                Case 2
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj) + " AND aStaAbi = " + PreparaStr("1")
                Case 3
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj)
            End Select

            Exhibe_Ctas()

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            ' Net sales are recalculated from vwCdx for each row whose aSub is zero or unreadable.
            ' The sum covers lines whose aPtr equals the row's aCon, leaving out voided "V" lines
            ' and PLUs that begin with 88 or 89. For example, a row with aCon 120 gets the aSub
            ' sum of its lines with aPtr 120. Rows with a non-zero aSub keep their aVtaNet.
            For intI = 0 To davCdx.Count - 1
                Try
                    decSub = davCdx.Item(intI).Item("aSub")
                Catch ex As Exception
                    decSub = 0
                End Try

                If decSub = 0 Then
                    Try
                        intApu = davCdx.Item(intI).Item("aCon")
                    Catch ex As Exception
                        intApu = 0
                    End Try

                    strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT aVod = " + PreparaStr("V") + " AND NOT SUBSTRING(aPlu, 1, 2) = " + PreparaStr("88") + " AND NOT SUBSTRING(aPlu, 1, 2) = " + PreparaStr("89") + " AND aPtr = " + PreparaStr(intApu)


                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        decSub = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    davCdx.Item(intI).Item("aVtaNet") = decSub
                End If
            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            modDataView = davCdx

            Dim frmRep As New frmPos_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()
        Else
            mMsg1 = "No es promotor..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the option dialog modally. Callers read the choice from mOpc as soon as this returns.
    ''' </summary>
    Private Sub Asignar_Opcion()

        Cursor.Current = Cursors.WaitCursor
        Dim FrmAsigOpc As New frmPos_AsignarOpcion
        FrmAsigOpc.ShowDialog()
        FrmAsigOpc.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cargar_GridPromotor runs on davCdx before sorting. The view is then ordered by aSub from
    ''' highest to lowest, and rows with aSub zero or below are hidden.
    ''' </summary>
    Private Sub Rep_44()
        modRep = 11
        mtipRep = 14
        strCdx = "SELECT * FROM vwPro  WHERE SUBSTRING(aVecEmp, 84, 1) = " + PreparaStr("0") + " AND aStaAbi = " + PreparaStr("1")
        Exhibe_Ctas()
        Cargar_GridPromotor()
        davCdx.Sort = "aSub DESC"
        davCdx.RowFilter = "aSub > 0"
        modDataView = davCdx
        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub

    Private Sub Rep_45()

        ' Reporte de Asignación de Venta por Repartidor

        mCaj = ""
        mSta = 6
        mTipAut = "3"
        mSelProRep = 1

        ' Unlike Rep_43, this method does not set the wait cursor before the dialog opens.
        Dim FrmAsigCaj As New frmPos_AsignarCajero
        FrmAsigCaj.ShowDialog()
        FrmAsigCaj.Dispose()
        Cursor.Current = Cursors.Default

        If mCaj = "" Then
            mMsg1 = "Debe asignar número de repartidor "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Else
            Leer_Caj()
            If Not bolExiste Then
                mMsg1 = "Número de repartidor inválido."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCve = ""
                Exit Sub
            End If
        End If

        ' Same flow as Rep_43, except position 84 of strVecEmp must be "1" and mtipRep is 2.
        If strAut = "3" And Mid(strVecEmp, 84, 1) = "1" Then
            mSta = 0
            Cursor.Current = Cursors.WaitCursor
            mtipRep = 2
            modRep = 33
            Asignar_Opcion()
            Select Case mOpc
                Case 0
                    strCve = ""
                    Exit Sub
                Case 1
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj) + " AND aStaAbi = " + PreparaStr("0")
                Case 2
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj) + " AND aStaAbi = " + PreparaStr("1")
                Case 3
                    strCdx = "SELECT * FROM vwCta WHERE aNumPro = " + PreparaStr(mCaj)
            End Select

            Exhibe_Ctas()

            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            ' Same recalculation as in Rep_43: rows with a zero aSub get aVtaNet from the
            ' non-voided vwCdx lines, excluding PLUs 88 and 89, whose aPtr matches aCon.
            For intI = 0 To davCdx.Count - 1
                Try
                    decSub = davCdx.Item(intI).Item("aSub")
                Catch ex As Exception
                    decSub = 0
                End Try

                If decSub = 0 Then
                    Try
                        intApu = davCdx.Item(intI).Item("aCon")
                    Catch ex As Exception
                        intApu = 0
                    End Try

                    strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT aVod = " + PreparaStr("V") + " AND NOT SUBSTRING(aPlu, 1, 2) = " + PreparaStr("88") + " AND NOT SUBSTRING(aPlu, 1, 2) = " + PreparaStr("89") + " AND aPtr = " + PreparaStr(intApu)

                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        decSub = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    davCdx.Item(intI).Item("aVtaNet") = decSub
                End If
            Next

            cnnBDSum.Close()
            cnnBDSum.Dispose()

            modDataView = davCdx

            Dim frmRep As New frmPos_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()
        Else
            mMsg1 = "No es repartidor..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same as Rep_44, but for vwPro rows with "1" at aVecEmp position 84, and with mtipRep 15.
    ''' </summary>
    Private Sub Rep_46()
        modRep = 11
        mtipRep = 15
        strCdx = "SELECT * FROM vwPro  WHERE SUBSTRING(aVecEmp, 84, 1) = " + PreparaStr("1") + " AND aStaAbi = " + PreparaStr("1")
        Exhibe_Ctas()
        Cargar_GridPromotor()
        davCdx.Sort = "aSub DESC"
        davCdx.RowFilter = "aSub > 0"
        modDataView = davCdx
        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub


    Private Sub Rep_47()

        Dim frmAsigRepCor As New frmPos_AsignarRepCor

        frmAsigRepCor.ShowDialog()
        frmAsigRepCor.Dispose()

        ' frmPos_AsignarRepCor sets mOpc. 1 selects vwCor PLUs that do not start with "9", 2
        ' selects those that do, and each choice uses its own modRep value. 0 leaves without
        ' printing.
        Select Case mOpc
            Case 0
                Exit Sub
            Case 1
                modRep = 44
                strCdx = "SELECT * FROM vwCor WHERE NOT SUBSTRING(aPlu,1,1) = " + PreparaStr("9")
                Exhibe_Ctas()
            Case 2
                modRep = 56
                strCdx = "SELECT * FROM vwCor WHERE SUBSTRING(aPlu,1,1) = " + PreparaStr("9")
                Exhibe_Ctas()
        End Select

        modDataView = davCdx

        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()

    End Sub

    Private Sub Rep_48()
        modRep = 45
        ' Prints every row of vwRed with no filter.
        strCdx = "SELECT * FROM vwRed"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()
    End Sub


    Private Sub Rep_54()
        modRep = 54
        Cursor.Current = Cursors.WaitCursor
        mNumAlm = mAlm
        ' mOpc comes from the caller. 2 builds the general stock list and 3 asks for a group
        ' first.
        Select Case mOpc
            Case 2 ' Cargar_Grid_Existencia_General
                ' PdvCdx lines are grouped by SKU, name and the void and fwd flags. Rows with a
                ' null SKU, voided "V" rows and "f" rows are dropped. aPor, aInv and aExi start as
                ' constants, and the flag columns are part of the grouping.
                strCdx = "SELECT TOP (100) PERCENT PdvCdx_Sku AS aCve, '-' AS aDes, PdvCdx_NomC AS aNomC, SUM(PdvCdx_Can) AS aCan, SUM(PdvCdx_Sub) AS aSub, 0.00 AS aPor, PdvCdx_Vod AS aVod, PdvCdx_Fwd AS aFwd, 0 AS aInv, 0 AS aExi FROM PdvCdx GROUP BY PdvCdx_NomC, PdvCdx_Sku, PdvCdx_Vod, PdvCdx_Fwd HAVING (NOT (PdvCdx_Sku IS NULL)) AND (NOT (PdvCdx_Vod = " + PreparaStr("V") + ")) AND (NOT (PdvCdx_Fwd = " + PreparaStr("f") + ")) ORDER BY aSub DESC"
                mMsg = "A:" + mAlm + " " + mNomAlm
                Exhibe_Ctas()
                ' bolExi is reset before Cargar_Existencia runs. The filter then keeps only rows
                ' with a positive aCan.
                bolExi = False
                Cargar_Existencia()
                davCdx.RowFilter = "aCan > 0"
                davCdx.Sort = "aDes"
            Case 3 ' Cargar_Grid_Existencia_Grupo
                Dim frmConGpo As New frmPos_ConsultarGpo
                frmConGpo.ShowDialog()
                frmConGpo.Dispose()
                mGpo = mGpo
                mNomGpo = mNomGpo
                ' mSalir set to 1 means the group dialog was left without a choice.
                If mSalir = 1 Then
                    Exit Sub
                End If
                ' mGpo is converted to a number and used as a character position in OpeIns_Sel. If
                ' the conversion fails, position 1 is used.
                Try
                    intSel = mGpo
                Catch ex As Exception
                    intSel = 1
                End Try
                Dim strSelPos As String
                ' Position 73 of mVecPos chooses the filter. "0" selects items with "1" at
                ' position intSel of OpeIns_Sel and labels the header "S:". "1" selects items
                ' whose OpeIns_Gpo equals mGpo and labels it "G:". Both keep only OpeIns_Cve
                ' values that start with "0".
                strSelPos = Mid(mVecPos, 73, 1)
                If strSelPos = "0" Then
                    strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0 AS aInv, 0 AS aCan, 0 AS aExi FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " + PreparaStr("0") + " AND SUBSTRING(OpeIns_Sel, " + CStr(intSel) + ", 1) = " + PreparaStr("1")
                    mMsg = "A:" + mAlm + " " + mNomAlm + "  S:" + mGpo + " " + mNomGpo
                ElseIf strSelPos = "1" Then
                    strCdx = "SELECT OpeIns_Cve As aIns, OpeIns_Upc AS aUpc, OpeIns_Des AS aDes, OpeIns_Tip AS aTip, OpeIns_Gpo AS aGpo, 0 AS aInv, 0 AS aCan, 0 AS aExi FROM OpeIns WHERE LEFT(OpeIns_Cve,1) = " + PreparaStr("0") + " AND OpeIns_Gpo = " + PreparaStr(mGpo)
                    mMsg = "A:" + mAlm + " " + mNomAlm + "  G:" + mGpo + " " + mNomGpo
                End If

                Cargar_Skus()
                ' A failed load was shown by Cargar_Skus and left a view with no table.
                If davCdx.Table Is Nothing Then Exit Sub
                ' The filter on aInv hides items still at the query's placeholder value of 0, so
                ' only items with a positive aInv are printed.
                bolExi = False
                Cargar_Existencia2()
                davCdx.RowFilter = "aInv > 0 "
                davCdx.Sort = "aDes"
        End Select

        modDataView = davCdx
        Dim frmRep As New frmPos_ImpReportes
        frmRep.ShowDialog()
        frmRep.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

End Class
