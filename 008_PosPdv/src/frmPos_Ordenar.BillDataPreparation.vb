' Gathers and shapes the figures and text lines for an order's closing screen: payment rows, tax
' and subtotal, suggested tip amounts, client detail lines, the item list (plain or consolidated
' by PLU) and a token record in the PdvTkn table. The methods talk through form-level fields
' rather than parameters: a method sets values such as strDes, strTot or strDesCli and then calls
' an Asignar_* helper that adds the grid row, so the field must be set before the helper runs.
' Feature switches are single characters at fixed positions in mVecPos, mVecPdv and mVecPlu, and
' "1" means on. The loops share intI and intC, so a helper called inside a loop must not be relied
' on to keep them unchanged.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports System.ServiceProcess
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads payment rows for the current mPtr into davCdx2, fills their aDls column where it
    ''' applies, and sums aExt into decTotPag. That sum is added to mdecTot to give mdecTotDeb. A
    ''' failed query is swallowed and the loop then reads whatever davCdx2 holds.
    ''' </summary>
    Private Sub Leer_NotaPagos()

        Inicializar_VistaPagos()

        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            ' Leaves out PLUs that start with "94" or "929". For example "94001" and "92910" are
            ' dropped and "91102" is kept.
            strFil = "NOT substring(aPlu, 1, 2) = " & PreparaStr("94") & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")

            strCdx2 = "SELECT * FROM vwPag WHERE  aPtr = " & PreparaStr(mPtr) & " AND " & strFil
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
        Catch ex As Exception
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try

        decTotPag = 0

        For intI = 0 To davCdx2.Count - 1
            Try
                strPluX = davCdx2(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            ' When character 33 of mVecPlu is "1", every payment row gets strDls. Otherwise only
            ' PLU 91102 gets it.
            If (Mid$(mVecPlu, 33, 1) = "1") Then
                Try
                    davCdx2(intI).Item("aDls") = strDls
                Catch ex As Exception
                    davCdx2(intI).Item("aDls") = ""
                End Try
            Else
                Select Case strPluX
                    Case "91102"
                        Try
                            davCdx2(intI).Item("aDls") = strDls
                        Catch ex As Exception
                            davCdx2(intI).Item("aDls") = ""
                        End Try
                End Select
            End If

            ' Two rows with aExt 50.00 and 25.50 give decTotPag 75.50, and with mdecTot 200.00
            ' mdecTotDeb becomes 275.50.
            decTotPag = decTotPag + davCdx2(intI).Item("aExt")

        Next

        mdecTotDeb = mdecTot + decTotPag

    End Sub
    ''' <summary>
    ''' On every davDsc row whose PLU starts with "94", writes the calculated discount decTotDscCalc
    ''' as a positive aImp and a negative aExt. A discount of 12.50 gives aImp 12.50 and aExt
    ''' -12.50. Rows with an empty or unreadable PLU are left alone.
    ''' </summary>
    Private Sub Asignar_DscSinIva()

        For intI = 0 To davDsc.Count - 1
            Try
                strPluX = davDsc(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            If strPluX <> "" Then

                If Mid$(strPluX, 1, 2) = "94" Then
                    davDsc(intI).Item("aImp") = decTotDscCalc
                    davDsc(intI).Item("aExt") = -1 * decTotDscCalc
                End If
            End If
        Next

    End Sub

    Private Sub Cargar_Iva()

        Carga_VistaIva()

        ' Character 66 of mVecPos picks the tax label that goes into strDes for the tax grid row.
        Select Case Mid$(mVecPos, 66, 1)
            Case "1"
                strDes = "TAX"
            Case Else
                strDes = "IVA"
        End Select

        If mdecIva = 0 Then
            ' With no stored tax, strTot stays empty unless character 62 of mVecPos is "1". In
            ' that case the tax is backed out of the total.
            strTot = ""
            ' ### modificacion 8 jul 2

            If Mid$(mVecPos, 62, 1) = "1" Then
                ' mdecTot 116.00, mdecPro 0, mPorIva 16 and decTotDsc 0 give 116 / 1.16 = 100.00
                ' as the subtotal and (100.00 - 0) * 0.16 = 16.00 as the tax. The discount is
                ' added to the subtotal here and taken off again before the tax is computed.
                decSub62 = ((mdecTot - mdecPro) / (1 + (mPorIva / 100))) + decTotDsc
                decSub62 = Round(decSub62, 2)

                mdecSub = decSub62
                decIva62 = (decSub62 - decTotDsc) * (mPorIva / 100)
                mdecIva = decIva62

                strTot = Format(decIva62, "##0.00").ToString
            End If
        Else
            mdecSub = 0
            ' With a stored tax, the subtotal is the sum of aExt over rows not marked void ("V").
            ' A row whose aExt cannot be added is skipped.
            For intI = 0 To davCdx.Count - 1
                If Not (davCdx(intI).Item("aVod") = "V") Then
                    Try
                        mdecSub = mdecSub + davCdx(intI).Item("aExt")
                    Catch ex As Exception

                    End Try
                End If

            Next

            strTot = Format(mdecIva, "##0.00").ToString
        End If

        ' Asignar_GridIva uses the strDes and strTot set above, and modDataViewIva is then pointed
        ' at the resulting davIva2.
        Asignar_GridIva()
        modDataViewIva = davIva2

    End Sub

    ''' <summary>
    ''' Builds up to five suggested tip rows. Each percentage is a two-digit number in mVecPdv
    ''' starting at characters 13, 15, 17, 19 and 21, and each is applied to the same base amount.
    ''' Only amounts above zero are passed to Asignar_PropSug.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()

        Try
            ' A blank or non-numeric pair becomes 0, and that tip row is then skipped.
            intPs1 = Mid$(mVecPdv, 13, 2)
        Catch ex As Exception
            intPs1 = 0
        End Try

        Try
            intPs2 = Mid$(mVecPdv, 15, 2)
        Catch ex As Exception
            intPs2 = 0
        End Try

        Try
            intPs3 = Mid$(mVecPdv, 17, 2)
        Catch ex As Exception
            intPs3 = 0
        End Try

        Try
            intPs4 = Mid$(mVecPdv, 19, 2)
        Catch ex As Exception
            intPs4 = 0
        End Try

        Try
            intPs5 = Mid$(mVecPdv, 21, 2)
        Catch ex As Exception
            intPs5 = 0
        End Try

        ' Character 35 of mVecPos picks the base: the total due minus mdecPro, or decSubTot.
        If Mid$(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb - mdecPro
        Else
            decTem = decSubTot
        End If

        For intI = 1 To 5

            Select Case intI

                Case 1
                    ' "10" with a base of 250.00 gives 25.00 in strTot and "10%  " followed by
                    ' mPs1 in strDes.
                    decProSug = intPs1 / 100 * decTem
                    strDes = Mid$(mVecPdv, 13, 2) & "%  " & mPs1
                    strTot = Format(decProSug, "##0.00").ToString
                Case 2
                    decProSug = intPs2 / 100 * decTem
                    strDes = Mid$(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format(decProSug, "##0.00").ToString
                Case 3
                    decProSug = intPs3 / 100 * decTem
                    strDes = Mid$(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format(decProSug, "##0.00").ToString
                Case 4
                    decProSug = intPs4 / 100 * decTem
                    strDes = Mid$(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format(decProSug, "##0.00").ToString
                Case 5
                    decProSug = intPs5 / 100 * decTem
                    strDes = Mid$(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format(decProSug, "##0.00").ToString

            End Select

            If decProSug > 0 Then
                Asignar_PropSug()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Records the displayed total against a token row in PdvTkn. When the token already holds the
    ''' same amount, nothing is written. A different amount is updated and its counter raised by
    ''' one. Without a token, a new row is inserted with a counter of 1. Each SQL statement is
    ''' passed to Actualiza_datosTkn through strDatos.
    ''' </summary>
    Private Sub Token_Cash()

        Try
            ' A label that is not numeric counts as a total of 0.
            decTotTot = lblTot.Text
        Catch ex As Exception
            decTotTot = 0
        End Try

        ' Leer_Token supplies bolExisteTkn, decImpTkn, intCanTkn and intTkn, which are used below.
        Leer_Token()

        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        If bolExisteTkn = True Then
            ' An unchanged amount leaves early, but the connection is still closed first.
            If decTotTot = decImpTkn Then
                cnnBDTkn.Close()
                cnnBDTkn.Dispose()
                Exit Sub
            Else
                ' A token with a count of 2 is saved with 3 and the new amount.
                intCanTkn = intCanTkn + 1
                strTkn = "UPDATE PdvTkn SET PdvTkn_ImpGen = " & PreparaStr(decTotTot) & " ,PdvTkn_Can = " & PreparaStr(intCanTkn) & " WHERE PdvTkn_Con = " & PreparaStr(intTkn)
                dapTkn.UpdateCommand = New SqlCommand(strTkn, cnnBDTkn)
                strDatos = strTkn
                Actualiza_datosTkn()
            End If
        Else

            mCodBar = "123456"
            strTrn = ""
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            intCanTkn = 1

            ' VALUES is given without a column list, so the twelve values must match the table's
            ' column order exactly.
            strTkn = "INSERT INTO PdvTkn VALUES (" & PreparaStr(mCta) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mCodBar) & "," & PreparaStr(strTrn) _
                & "," & PreparaStr(decTotTot) & "," & PreparaStr(intCanTkn) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("0") & ")"

            dapTkn.InsertCommand = New SqlCommand(strTkn, cnnBDTkn)
            strDatos = strTkn
            Actualiza_datosTkn()

        End If

        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

    ''' <summary>
    ''' Sets the row filter on davCdx after Reasignacion_Vista. Void rows ("V") are always hidden.
    ''' When character 10 of mVecPos is not "1", rows with aMod "1" and rows with "1" at position 47
    ''' of aVec are hidden as well. The view is narrowed to note mNumNota only when mNot is above 1
    ''' and mBolStaNR is False.
    ''' </summary>
    Private Sub Filtrar_PorNota()

        Reasignacion_Vista()

        If Val(mNot) > 1 Then
            If Not mBolStaNR Then
                If Mid$(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V") & " AND aNot = " & PreparaStr(mNumNota)
                End If
            Else
                If Mid$(mVecPos, 10, 1) = "1" Then
                    davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
                Else
                    davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
                End If
            End If

        Else
            If Mid$(mVecPos, 10, 1) = "1" Then
                davCdx.RowFilter = "NOT aVod = " & PreparaStr("V")
            Else
                davCdx.RowFilter = "NOT aMod = " & PreparaStr("1") & " AND NOT SUBSTRING(aVec, 47, 1) = " & PreparaStr("1") & " AND NOT aVod = " & PreparaStr("V")
            End If

        End If

    End Sub

    Private Sub Asignar_modDataView()

        ' mImpCons 1 builds the consolidated view davCdx3 and publishes it. Any other value
        ' publishes davCdx.
        If mImpCons = 1 Then
            Exhibir_CdxConsolidado()
            Asignar_CeroEnKiloCons()
            modDataView = davCdx3
        Else
            Asignar_CeroEnKilo()
            modDataView = davCdx
        End If

    End Sub

    ''' <summary>
    ''' Zeroes the displayed quantity (Canx) of weighed items in grdCdx. Grid row intI is assumed to
    ''' line up with view row intI. A row qualifies when character 10 of its Vec cell is "1", or for
    ''' every row when strCveSkuOri starts with "2". A missing Vec cell becomes 200 zeros, so that
    ''' row does not qualify.
    ''' </summary>
    Private Sub Asignar_CeroEnKilo()

        bolBascula = False

        For intI = 0 To davCdx.Count - 1

            Try
                strNomLX = grdCdx.Rows.Item(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try
                strVecPlu = grdCdx.Rows.Item(intI).Cells("Vec").Value
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try

            If Mid$(strVecPlu, 10, 1) = "1" Or Mid$(strCveSkuOri, 1, 1) = "2" Then
                Try
                    grdCdx.Rows.Item(intI).Cells("Canx").Value = 0
                Catch ex As Exception

                End Try

                bolBascula = True
            End If

        Next

        ' After any row was zeroed, davCdx is pointed back at the table's DefaultView.
        If bolBascula Then

            Try
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Does the same on the consolidated grid grdCdx3, using its aVecPlu and aCan columns, without
    ''' setting bolBascula or resetting a view.
    ''' </summary>
    Private Sub Asignar_CeroEnKiloCons()

        For intI = 0 To davCdx3.Count - 1

            Try
                strNomLX = grdCdx3.Rows.Item(intI).Cells("aNomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try
                strVecPlu = grdCdx3.Rows.Item(intI).Cells("aVecPlu").Value
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try

            If Mid$(strVecPlu, 10, 1) = "1" Or Mid$(strCveSkuOri, 1, 1) = "2" Then
                Try
                    grdCdx3.Rows.Item(intI).Cells("aCan").Value = 0
                Catch ex As Exception

                End Try

            End If

        Next

    End Sub


    ''' <summary>
    ''' Unlike the two methods above, this one tests the form-level mVecPlu instead of a per-row
    ''' value. So when its character 10 is "1", every row's Canx becomes 0. strPluX and strNomLX are
    ''' only left holding the last row's values.
    ''' </summary>
    Private Sub Verificar_PluKilo()

        For intI = 0 To davCdx.Count - 1
            Try
                strPluX = grdCdx.Rows.Item(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strNomLX = grdCdx.Rows.Item(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try

                If Mid$(mVecPlu, 10, 1) = "1" Then
                    grdCdx.Rows.Item(intI).Cells("Canx").Value = 0
                End If


            Catch ex As Exception

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Builds in strCdx3 a query that groups the non-void rows (aVod ".") of mPtr by PLU, with
    ''' summed quantity and amount, and hands it to Exhibir_PluConsolidado. Each row's name is then
    ''' filled in. With several notes, the rows are also grouped by note, and aCan2 holds the
    ''' quantity with no decimals, so 2.000 shows as "2".
    ''' </summary>
    Private Sub Exhibir_CdxConsolidado()

        Dim bolNotSug As Boolean = True

        If Val(mNot) > 1 Then
            Select Case mBolNotAsig
                Case False
                    strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu, aNot as aNot, '-' AS aCan2 FROM  vwCdx GROUP BY aPtr, aPlu, aVod, aUni, aVecPlu, aNot HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".")
                ' bolNotSug is True, so this branch runs when a note is assigned and limits the
                ' query to mNumNota.
                Case bolNotSug
                    strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu, aNot as aNot, '-' AS aCan2 FROM  vwCdx GROUP BY aPtr, aPlu, aVod, aUni, aVecPlu, aNot HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".") & " AND aNot = " & PreparaStr(mNumNota)
            End Select
        Else
            strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu FROM  vwCdx GROUP BY aPtr, aPlu, aVod,  aUni, aVecPlu HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".")
        End If

        Exhibir_PluConsolidado()
        If Val(mNot) > 1 Then
            If mBolNotAsig Then

                ' With an assigned note, mdecSub is rebuilt from the consolidated amounts, and an
                ' unreadable amount counts as 0.
                mdecSub = 0
                For intI = 0 To davCdx3.Count - 1
                    Try
                        decSub = davCdx3(intI).Item("aExt")
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    mdecSub = mdecSub + decSub
                Next

            End If
        End If


        For intI = 0 To davCdx3.Count - 1
            strPluX = davCdx3(intI).Item("aPlu")
            Leer_NomPlu()

            Try
                ' Leer_NomPlu sets strVecPlu, strNomCX and strNomLX for strPluX. The short name is
                ' used when any of the listed flags is set or the PLU starts with "888". If that
                ' test throws, aNomL stays "-".
                If Mid$(strVecPlu, 22, 1) = "1" Or Mid$(strVecPlu, 30, 1) = "1" Or Mid$(strVecPlu, 40, 1) = "1" Or Mid$(davCat(intCat).Item("aVec"), 41, 1) = "1" Or Mid$(strPluX, 1, 3) = "888" Then
                    davCdx3(intI).Item("aNomL") = strNomCX
                Else
                    davCdx3(intI).Item("aNomL") = strNomLX
                End If

            Catch ex As Exception

            End Try

            If Val(mNot) > 1 Then
                Try
                    davCdx3(intI).Item("aCan2") = Format(davCdx3(intI).Item("aCan"), "##0").ToString
                Catch ex As Exception

                End Try
            End If

        Next

    End Sub

    ''' <summary>
    ''' mCre 0 shows client details only when mTel is above 0. mCre 1 shows phone-based details, or
    ''' else general lines. Any other mCre shows nothing.
    ''' </summary>
    Private Sub Cargar_DatosCliente()

        Select Case mCre
            Case 0
                If mTel > 0 Then
                    Asignar_DatosTel()
                End If

            Case 1

                If mTel > 0 Then
                    Asignar_DatosTel()
                Else

                    ' Character 8 of mVecPdv limits the general lines to the name alone, instead
                    ' of all five.
                    If Mid$(mVecPdv, 8, 1) = "1" Then
                        intMax = 1
                    Else
                        intMax = 5
                    End If

                    Asignar_CliGrl()

                End If

        End Select

    End Sub
    ''' <summary>
    ''' Shows all five general client fields, then always adds one blank row, then up to four extra
    ''' lines, skipping empty ones.
    ''' </summary>
    Private Sub Asignar_DatosTel()

        intMax = 5
        Asignar_CliGrl()

        strDesCli = ""
        Asignar_GridCli()

        For intC = 1 To 4
            Select Case intC
                Case 1
                    strDesCli = strLin1Cli
                Case 2
                    strDesCli = strLin2Cli
                Case 3
                    strDesCli = strLin3Cli
                Case 4
                    strDesCli = strLin4Cli
            End Select

            If Not strDesCli = "" Then
                Asignar_GridCli()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds the first intMax of five fields in the fixed order strNomCli, strDomCli, strColCli,
    ''' strCiuCli, strTelCli, and skips empty ones. An intMax of 1 gives only strNomCli, and values
    ''' above 5 add nothing more.
    ''' </summary>
    Private Sub Asignar_CliGrl()

        For intC = 1 To intMax
            Select Case intC
                Case 1
                    strDesCli = strNomCli
                Case 2
                    strDesCli = strDomCli
                Case 3
                    strDesCli = strColCli
                Case 4
                    strDesCli = strCiuCli
                Case 5
                    strDesCli = strTelCli
            End Select
            If Not strDesCli = "" Then
                Asignar_GridCli()
            End If
        Next

    End Sub

End Class
