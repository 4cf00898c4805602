' Builds the data behind a bill from item rows in vwCdx and payment rows in vwPag, and writes
' print-queue and token records. Leer_NotaDebe and Leer_NotaPagos fill the class-level views
' davCdx and davCdx2, and the other routines read or edit those views. Results go into shared
' fields (decTot, decPag, mdecSub, mdecPlus, strDes, strTot, strDls) for the routines these
' methods call next. Loop counter intI is also a shared field, so Asignar_Iva works on whichever
' row the calling loop has reached.
Imports System.Net.Mail
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts one PdvImpTab row holding mPtr, mPos, mEmp, "0" and mNumNota. There is no column
    ''' list, so the values must match the table's column order. Actualiza_datos2 is called while
    ''' the connection is open, and the connection is closed and disposed after it returns.
    ''' </summary>
    Private Sub Grabar_ImpTab()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        strCta = "INSERT INTO PdvImpTab VALUES (" + PreparaStr(mPtr) + "," + PreparaStr(mPos) + "," + PreparaStr(mEmp) + "," + PreparaStr("0") + "," + PreparaStr(mNumNota) + ")"
        dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Grabar_ImpTab: " + strCta
        Actualiza_datos2()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Totals aSub over the non-voided vwCdx rows for mPtr into decTot. On failure, decTot is reset
    ''' and the connection released before the exception is rethrown.
    ''' </summary>
    Private Sub Recalcular_decTot()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        ' SUM returns NULL when no rows match, which becomes 0; a failed query is raised to the caller.
        Try
            Dim r As Object
            r = cmdSum.ExecuteScalar
            If IsDBNull(r) Then
                decTot = 0
            Else
                decTot = CDec(r)
            End If
        Catch ex As Exception
            decTot = 0
            cnnBDSum.Close()
            cnnBDSum.Dispose()
            Throw
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub


    ''' <summary>
    ''' Runs only when character 85 of mVecPos is "1". A row whose aNomL starts with three spaces
    ''' has its quantity cleared before the sum, so it adds 0 to mdecPlus. For example, rows with
    ''' aCan 2 and a three-space row with aCan 1 give mdecPlus = 2. When the flag is off, mdecPlus
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub Verificar_PlusEnCombo()
        If Mid(mVecPos, 85, 1) = "1" Then
            mdecPlus = 0
            For intI = 0 To davCdx.Count - 1
                If Mid(davCdx(intI)("aNomL"), 1, 3) = "   " Then
                    davCdx(intI)("aCan2") = ""
                    davCdx(intI)("aCan") = 0
                End If
                mdecPlus = mdecPlus + davCdx(intI)("aCan")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Character 38 of mVecPdv picks whether mdecSub is the full decTotTot or has mdecIva taken
    ''' out. For example, 116 with mdecIva 16 gives 100 when the flag is off.
    ''' </summary>
    Private Sub Verificar_IvaIncluido()
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecSub = decTotTot
        Else
            mdecSub = decTotTot - mdecIva
        End If
    End Sub

    ''' <summary>
    ''' Only rows whose aPlu is "91102" are changed. For those, aDls becomes |aExt| / mdecTc with
    ''' two decimals. For example, aExt -350 with mdecTc 17.5 gives "20.00". A zero result or a
    ''' failed division leaves aDls blank. strDls keeps the value from the last such row.
    ''' </summary>
    Private Sub Verificar_Dls()
        For intI = 0 To davCdx2.Count - 1
            Try
                strPluX = davCdx2(intI)("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            If Not strPluX = "" Then
                Select Case strPluX
                    Case "91102"
                        strDls = ""
                        Try
                            decDlsX = Math.Abs(davCdx2(intI)("aExt") / mdecTc)
                            If decDlsX > 0 Then
                                strDls = Format(CDec(decDlsX), "##0.00").ToString
                            End If
                        Catch ex As Exception
                            decDlsX = 0
                            strDls = ""
                        End Try
                        Try
                            davCdx2(intI)("aDls") = strDls
                        Catch ex As Exception
                            davCdx2(intI)("aDls") = ""
                        End Try
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' When character 78 of mVecPos is "1", every quantity of exactly 1 becomes 0. Other quantities
    ''' are left unchanged.
    ''' </summary>
    Private Sub Verifica_CantUno()
        If Mid(mVecPos, 78, 1) = "1" Then
            For intI = 0 To davCdx.Count - 1
                If davCdx(intI)("aCan") = 1 Then
                    davCdx(intI)("aCan") = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets decPag to the aImp total for mPtr and mNumNota, leaving out PLUs that start with "94"
    ''' or "929". A failed query is not raised here: decPag becomes 0 and the connection is still
    ''' closed.
    ''' </summary>
    Private Sub Calcular_Pagos()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE NOT SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND NOT SUBSTRING(aPlu,1,3)= " & PreparaStr("929") & " AND aPtr = " & PreparaStr(mPtr) & " AND aNota = " & PreparaStr(mNumNota)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim r As Object
            r = cmdSum.ExecuteScalar
            If IsDBNull(r) Then
                decPag = 0
            Else
                decPag = CDec(r)
            End If
        Catch ex As Exception
            decPag = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub


    ''' <summary>
    ''' Loads davCdx for mPtr, always leaving out voided ("V") rows. Only when Val(mNot) &gt; 1 and
    ''' mBolStaNR is False are rows limited to aNot = mNumNota. Unless character 10 of mVecPos is
    ''' "1", rows with aMod "1" or a "1" at character 47 of aVec are also dropped. Filtrar_PorNota
    ''' applies the same three-way choice to the view.
    ''' </summary>
    Private Sub Leer_NotaDebe()
        Try
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            If Val(mNot) > 1 Then
                If mBolStaNR = False Then
                    If Mid(mVecPos, 10, 1) = "1" Then
                        strFil = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    Else
                        strFil = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                    End If
                Else
                    If Mid(mVecPos, 10, 1) = "1" Then
                        strFil = "NOT aVod = " & PreparaStr("V")
                    Else
                        strFil = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
                    End If
                End If
            Else
                If Mid(mVecPos, 10, 1) = "1" Then
                    strFil = "NOT aVod = " & PreparaStr("V")
                Else
                    strFil = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
                End If
            End If
            strCdx = "SELECT * FROM vwCdx WHERE  aPtr = " & PreparaStr(mPtr) & " AND " & strFil
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            ' The view wraps the table's DefaultView, so the edits in the loop below change rows
            ' in dasCdx itself.
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch ex As Exception
            Throw
        Finally
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        ' A failed read is raised to the caller, so this loop runs only after a successful read.
        For intI = 0 To davCdx.Count - 1
            Asignar_Iva()
            Try
                davCdx(intI)("aCan2") = Format(davCdx(intI)("aCan"), "##0").ToString
            Catch ex As Exception
                davCdx(intI)("aCan2") = "1"
            End Try
            Try
                davCdx(intI)("aExt") = davCdx(intI)("aCan") * davCdx(intI)("aUni")
            Catch ex As Exception
                davCdx(intI)("aExt") = 0
            End Try
            Try
                davCdx(intI)("aNomL") = davCdx(intI)("aNomPluL")
            Catch ex As Exception
                davCdx(intI)("aNomL") = ""
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads the row at the caller's current intI. The row is marked "g" only when decIvaX is
    ''' positive and character 25 of mVecPos is "1". decIvaX does not change inside the loop, so one
    ''' Leer_NotaDebe call gives every row the same mark.
    ''' </summary>
    Private Sub Asignar_Iva()
        If decIvaX > 0 Then
            If Mid(mVecPos, 25, 1) = "1" Then
                davCdx(intI)("aTabIva") = "g"
            Else
                davCdx(intI)("aTabIva") = ""
            End If
        Else
            davCdx(intI)("aTabIva") = ""
        End If
    End Sub


    ''' <summary>
    ''' Loads every vwPag row for mPtr except PLUs starting with "94" or "929". Unlike
    ''' Calcular_Pagos, it does not filter by note. The view is prepared with Inicializar_VistaPagos
    ''' first.
    ''' </summary>
    Private Sub Leer_NotaPagos()
        Inicializar_VistaPagos()
        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strFil = "NOT substring(aPlu, 1, 2) = " & PreparaStr("94") & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")
            strCdx2 = "SELECT * FROM vwPag WHERE  aPtr = " & PreparaStr(mPtr) & " AND " & strFil
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
        Catch ex As Exception
            Throw
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
        decTotPag = 0
        For intI = 0 To davCdx2.Count - 1
            Try
                strPluX = davCdx2(intI)("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            ' When character 33 of mVecPlu is "1", every payment row gets the shared strDls.
            ' Otherwise only "91102" rows get it.
            If Mid(mVecPlu, 33, 1) = "1" Then
                Try
                    davCdx2(intI)("aDls") = strDls
                Catch ex As Exception
                    davCdx2(intI)("aDls") = ""
                End Try
            Else
                Select Case strPluX
                    Case "91102"
                        Try
                            davCdx2(intI)("aDls") = strDls
                        Catch ex As Exception
                            davCdx2(intI)("aDls") = ""
                        End Try
                End Select
            End If
            ' aExt is added without a guard, unlike the fields above. For example, with mdecTot
            ' 500 and payment aExt values -200 and -100, decTotPag is -300 and mdecTotDeb is 200.
            decTotPag = decTotPag + davCdx2(intI)("aExt")
        Next
        mdecTotDeb = mdecTot + decTotPag
    End Sub

    ''' <summary>
    ''' Rows whose aPlu starts with "94" get aImp = decTotDscCalc and aExt equal to its negative,
    ''' for example 25 and -25. Rows with a blank or unreadable aPlu are skipped.
    ''' </summary>
    Private Sub Asignar_DscSinIva()
        For intI = 0 To davDsc.Count - 1
            Try
                strPluX = davDsc(intI)("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            If Not strPluX = "" Then
                If Mid(strPluX, 1, 2) = "94" Then
                    davDsc(intI)("aImp") = decTotDscCalc
                    davDsc(intI)("aExt") = -1 * decTotDscCalc
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the tax label and amount text in strDes and strTot before Asignar_GridIva is called,
    ''' then publishes davIva2 through modDataViewIva.
    ''' </summary>
    Private Sub Cargar_Iva()
        Carga_VistaIva()
        Dim strTop As String
        strTop = Mid(mVecPos, 66, 1)
        If strTop = "1" Then
            strDes = "TAX"
        Else
            strDes = "IVA"
        End If
        ' With no tax amount, strTot stays blank unless character 62 of mVecPos is "1". In that
        ' case the tax is backed out of mdecTot using mPorIva: 116 at 16% gives a subtotal of
        ' 100.00 and tax "16.00". The subtotal is rounded first, so subtotal plus tax equals
        ' mdecTot exactly.
        If mdecIva = 0 Then
            strTot = ""
            If Mid(mVecPos, 62, 1) = "1" Then
                decSub62 = mdecTot / (1 + (mPorIva / 100))
                decSub62 = Math.Round(decSub62, 2)
                mdecSub = decSub62
                decIva62 = mdecTot - decSub62
                strTot = Format(decIva62, "##0.00").ToString()
            End If
        Else
            mdecSub = 0
            ' Any row whose aExt cannot be read or added is skipped.
            For intI = 0 To davCdx.Count - 1
                Try
                    mdecSub = mdecSub + davCdx(intI)("aExt")
                Catch ex As Exception

                End Try
            Next
            strTot = Format(mdecIva, "##0.00").ToString
        End If
        Asignar_GridIva()
        modDataViewIva = davIva2
    End Sub

    ''' <summary>
    ''' Reads five two-digit percentages at characters 13, 15, 17, 19 and 21 of mVecPdv. A blank or
    ''' non-numeric pair fails to convert and becomes 0, which skips that line.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()
        Try
            intPs1 = Mid(mVecPdv, 13, 2)
        Catch ex As Exception
            intPs1 = 0
        End Try
        Try
            intPs2 = Mid(mVecPdv, 15, 2)
        Catch ex As Exception
            intPs2 = 0
        End Try
        Try
            intPs3 = Mid(mVecPdv, 17, 2)
        Catch ex As Exception
            intPs3 = 0
        End Try
        Try
            intPs4 = Mid(mVecPdv, 19, 2)
        Catch ex As Exception
            intPs4 = 0
        End Try
        Try
            intPs5 = Mid(mVecPdv, 21, 2)
        Catch ex As Exception
            intPs5 = 0
        End Try
        ' The base is decTotDeb - mdecPro when character 35 of mVecPos is "1", and decSubTot
        ' otherwise.
        If Mid(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb - mdecPro
        Else
            decTem = decSubTot
        End If
        ' Each percentage p gives p/100 × base. For example, "15" on a base of 200 gives 30.00,
        ' labelled "15%  " followed by mPs1. Only positive amounts reach Asignar_PropSug.
        For intI = 1 To 5
            Select Case intI
                Case 1
                    decProSug = intPs1 / 100 * decTem
                    strDes = Mid(mVecPdv, 13, 2) & "%  " & mPs1
                    strTot = Format(decProSug, "##0.00").ToString
                Case 2
                    decProSug = intPs2 / 100 * decTem
                    strDes = Mid(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format(decProSug, "##0.00").ToString
                Case 3
                    decProSug = intPs3 / 100 * decTem
                    strDes = Mid(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format(decProSug, "##0.00").ToString
                Case 4
                    decProSug = intPs4 / 100 * decTem
                    strDes = Mid(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format(decProSug, "##0.00").ToString
                Case 5
                    decProSug = intPs5 / 100 * decTem
                    strDes = Mid(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format(decProSug, "##0.00").ToString
            End Select
            If decProSug > 0 Then
                Asignar_PropSug()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Takes the total from lblTot, using 0 when it is not numeric. bolExisteTkn, decImpTkn,
    ''' intCanTkn and intTkn are read only after Leer_Token has run.
    ''' </summary>
    Private Sub Token_Cash()

        Try
            decTotTot = lblTot.Text
        Catch ex As Exception
            decTotTot = 0
        End Try
        Leer_Token()
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()
        If bolExisteTkn = True Then
            ' An existing token is rewritten only when the amount changed. Its count goes up by
            ' one. For example, a count of 2 and an amount of 150 against a label of 180 become 3
            ' and 180.
            If decTotTot = decImpTkn Then
            Else
                intCanTkn = intCanTkn + 1
                strTkn = "UPDATE PdvTkn SET PdvTkn_ImpGen = " & PreparaStr(decTotTot) & " ,PdvTkn_Can = " & PreparaStr(intCanTkn) & " WHERE PdvTkn_Con = " & PreparaStr(intTkn)
                dapTkn.UpdateCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
                strDatos = strTkn
                Actualiza_datosTkn()
            End If
        Else
            mCodBar = "123456"
            strTrn = ""
            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
            intCanTkn = 1
            strTkn = "INSERT INTO PdvTkn VALUES (" & PreparaStr(mCta) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mCodBar) & "," & PreparaStr(strTrn) & "," & PreparaStr(decTotTot) & "," & PreparaStr(intCanTkn) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("0") & ")"
            dapTkn.InsertCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
            strDatos = strTkn
            Actualiza_datosTkn()
        End If
        cnnBDTkn.Close()
        cnnBDTkn.Dispose()
    End Sub


    ''' <summary>
    ''' After Reasignacion_Vista, filters davCdx in memory with the same three-way rules as the
    ''' query in Leer_NotaDebe. The view therefore shows the rows that query would return.
    ''' </summary>
    Private Sub Filtrar_PorNota()
        Reasignacion_Vista()
        If Val(mNot) > 1 Then
            If mBolStaNR = False Then
                If Mid(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)

                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)

                End If
            Else
                If Mid(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
                End If
            End If
        Else
            If Mid(mVecPos, 10, 1) = "1" Then
                davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
            Else
                davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
            End If
        End If

    End Sub

End Class
