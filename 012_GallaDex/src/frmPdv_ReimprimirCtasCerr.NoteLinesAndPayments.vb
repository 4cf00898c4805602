' Builds the printed lines and payment totals when a closed account is reprinted. Asignar_Grid
' takes the line held in the form-level fields (strPluX, decCanX, decExtX and the rest). It works
' out bonus, IVA, price tier, combo and package adjustments and the credit limit, then appends a
' row to davCdx. The price, text-formatting and IVA-table helpers read the same shared fields and
' the loop index intI, so they must run after the current row is chosen. Leer_NotaPagos loads the
' payments for account mPtr into davCdx2, fills the dollar column and sums decTotPag.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form
#Region "variables"

#End Region

    Private Sub Asignar_Grid()
        ' Scales the per-unit bonus by quantity, e.g. bono 2.50 with quantity 3 becomes 7.50.
        decBono = decCanX * decBono
        ' The underscore prefix is applied once and the flag is reset, so the next line is not
        ' prefixed.
        If mBasMan = 1 Then
            strNomCX = "_" & strNomCX
            mBasMan = 0
        End If

        ' IVA is computed only when position 38 of mVecPdv is "1" and no IVA is set yet. It uses
        ' decExtX as it stands on entry, before the price-table recalculation below, e.g. 100.00
        ' at 16% gives 16.00. A failure leaves it zero.
        If Mid(mVecPdv, 38, 1) = "1" Then
            If decIvaX = Decimal.Zero Then
                Leer_TablaIva()
                Try
                    decIvaX = decExtX * (decPor / 100)
                Catch ex As Exception
                    decIvaX = New Decimal
                End Try
            End If
        Else
            decIvaX = New Decimal
        End If

        ' Only lines whose send status is not "s" are repriced from the price table.
        If strStaEnvX <> "s" Then
            If bolTabpre Then
                intTabEp = intTabPre
                ' When position 25 of mVecPlu is "1", tier 1 (aPre1) is taken directly, the tier
                ' flag is dropped and a not-authorised message is set.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Try
                        decPre1 = davTab(intI).Item("aPre1")
                    Catch ex As Exception
                        decPre1 = New Decimal
                    End Try
                    bolTabpre = False
                    mMsg1 = "No aplica para plu de tiempo"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    bolTabpre = False
                Else
                    Asignar_PrecioTablero()
                End If

                ' Unit and extended prices are recomputed from the chosen tier, e.g. quantity 2 at
                ' 15.00 gives 30.00, then turned into display strings.
                decUniX = decPre1
                decExtX = decCanX * decUniX
                Asignar_ValoresString()

            ElseIf Mid(strPluX, 1, 4) <> "8893" Then
                If Mid(mVecPos, 30, 1) = "1" Then
                    If Not ((Mid(mPlu, 1, 4) = "8897") Or (Mid(mPlu, 1, 4) = "8898")) Then
                        Try
                            ' The tier comes from the davTpo row for mTip (1-based). If that
                            ' lookup fails, e.g. mTip is 0 or past the view, tier 1 is used.
                            intTabPre = davTpo(mTip - 1).Item("aTab")
                        Catch ex As Exception
                            intTabPre = 1
                        End Try
                        intTabEp = intTabPre

                        ' bolTodCat takes the tier price from the preloaded decPre fields instead
                        ' of the davTab row.
                        If bolTodCat Then
                            Asignar_PrecioTablero88999()
                        Else
                            Asignar_PrecioTablero()
                        End If

                        decUniX = decPre1
                        decExtX = decCanX * decUniX
                        Asignar_ValoresString()
                    End If
                End If
            End If
        End If

        ' With combos active and intM = 0, the line keeps the short name as its long name and is
        ' not changed further.
        If bolCmbMac And (intM = 0) Then
            strNomLX = strNomCX

        ElseIf bolCmbMac Then
            ' For combo members, position 32 of mVecPlu picks between pricing the member at the
            ' combo difference ("0") or only indenting its name ("1").
            Select Case Mid(mVecPlu, 32, 1)
                Case "0"
                    decUniX = Decimal.Zero + decDifMac
                    decExtX = Decimal.Zero + decDifMac

                    ' With no difference, the member shows blank prices and is indented by three
                    ' spaces. The indent check stops repeated passes from stacking spaces.
                    If decDifMac = Decimal.Zero Then
                        strUniX = ""
                        strExtX = ""

                        Try
                            If Mid(strNomLX, 1, 3) <> "   " Then strNomLX = "   " & strNomLX
                        Catch ex As Exception
                        End Try
                    Else                               'Si hay diferencia
                        strUniX = Format(decDifMac, "##0.00").ToString
                        strExtX = Format(decDifMac, "##0.00").ToString

                        Obtener_intRes()

                        ' intRes 0 means the "*Dif*" marker is not in the name yet, so it is
                        ' appended only once.
                        Select Case intRes
                            Case 0
                                Try
                                    If Mid(strNomLX, 1, 3) <> "   " Then strNomLX = "   " & strNomLX & " *Dif*"
                                Catch ex As Exception
                                End Try
                            Case Else
                                Try
                                    If Mid(strNomLX, 1, 3) <> "   " Then strNomLX = "   " & strNomLX
                                Catch ex As Exception
                                End Try
                        End Select
                    End If

                    ' Combo members carry no bonus, second tax text or IVA of their own.
                    decBono = New Decimal
                    strImp2 = ""
                    decIvaX = New Decimal

                Case "1"
                    strNomLX = "   " & strNomLX
            End Select
        End If

        If bolMacPaq Then
            ' Package components after the first (intMac > 0) print with zero prices, blank
            ' amounts and an indented name.
            If intMac > 0 Then
                decUniX = New Decimal
                decExtX = New Decimal
                strUniX = ""
                strExtX = ""
                decBono = New Decimal
                strImp2 = ""
                decIvaX = New Decimal
                strNomLX = "   " & strNomLX
            End If
        End If

        ' Credit limit check when credit is on and a nonzero limit exists. If previous balance +
        ' account total + this line exceeds mMaxCre, e.g. 900 + 80 + 30 = 1010 > 1000, the sub
        ' exits without adding the row or setting bolNvoReg.
        If (mCre = 1) Then
            If mMaxCre <> Decimal.Zero Then

                Try
                Catch ex As Exception
                    decTotCta = New Decimal
                End Try

                If Not bolCta Then
                    If mdecSalAnt + decTotCta + decExtX > mMaxCre Then Exit Sub
                End If
            End If
        End If

        If bolMacPaq Then
            strNomCX = "_" & strNomCX
        End If

        ' PLU "88996" is never written. Nothing is written either when mImpCons is 1 and mNot
        ' converts to more than 1.
        If strPluX <> "88996" Then
            If Not ((mImpCons = 1) And (CDbl(mNot) > 1)) Then
                ' Both tax texts are cleared here, so the stored row always has empty aImp and
                ' aImp2.
                strImpX = ""
                strImp2 = ""
                Try
                    Dim drwCdx As DataRowView

                    ' AddNew on the view adds the row to its underlying table once EndEdit commits
                    ' it. Nothing is sent to the database here, and aTabPre is always stored as 1.
                    drwCdx = davCdx.AddNew
                    drwCdx.BeginEdit()
                    drwCdx.Item("aPtr") = intPtrX
                    drwCdx.Item("aPlu") = strPluX
                    drwCdx.Item("aNomL") = strNomLX
                    drwCdx.Item("aCan") = decCanX
                    drwCdx.Item("aUni") = decUniX
                    drwCdx.Item("aExt") = decExtX
                    drwCdx.Item("aPos") = strPosX
                    drwCdx.Item("aAbr") = strMeaX
                    drwCdx.Item("aMeo") = strMeoX
                    drwCdx.Item("aLoc") = strLocX
                    drwCdx.Item("aNot") = strNotX
                    drwCdx.Item("aVod") = strVodX
                    drwCdx.Item("aHor") = strHorX
                    drwCdx.Item("aStaEnv") = strStaEnvX
                    drwCdx.Item("aNomC") = strNomCX
                    drwCdx.Item("aGteCanc") = strGteCX
                    drwCdx.Item("aHorCanc") = strHorCX
                    drwCdx.Item("aMod") = strModX
                    drwCdx.Item("aImp") = strImpX
                    drwCdx.Item("aCan2") = strCanX
                    drwCdx.Item("aUni2") = strUniX
                    drwCdx.Item("aExt2") = strExtX
                    drwCdx.Item("aMotCanc") = strMotCancX
                    drwCdx.Item("aReo") = strReoX
                    drwCdx.Item("aTabPre") = CInt(1)
                    drwCdx.Item("aVodImp") = strVodImp
                    drwCdx.Item("aSku") = strCveSku
                    drwCdx.Item("aVec") = mVecPlu
                    drwCdx.Item("aNumVen") = strNumVen
                    drwCdx.Item("aBono") = decBono
                    drwCdx.Item("aImp2") = strImp2
                    drwCdx.Item("aTabIva") = strTabIva
                    drwCdx.Item("aIva2") = decIvaX
                    drwCdx.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
        ' Set whenever the end is reached, including when the row was not written because of the
        ' PLU or note checks above.
        bolNvoReg = True
    End Sub

    ''' <summary>
    ''' Maps tier intTabEp 1–9 to column aPre1–aPre9 of davTab row intI. A missing row or a null
    ''' value gives zero. Any other tier leaves decPre1 unchanged.
    ''' </summary>
    Private Sub Asignar_PrecioTablero()
        Select Case intTabEp
            Case 1
                Try
                    decPre1 = davTab(intI).Item("aPre1")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 2
                Try
                    decPre1 = davTab(intI).Item("aPre2")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 3
                Try
                    decPre1 = davTab(intI).Item("aPre3")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 4
                Try
                    decPre1 = davTab(intI).Item("aPre4")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 5
                Try
                    decPre1 = davTab(intI).Item("aPre5")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 6
                Try
                    decPre1 = davTab(intI).Item("aPre6")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 7
                Try
                    decPre1 = davTab(intI).Item("aPre7")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 8
                Try
                    decPre1 = davTab(intI).Item("aPre8")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 9
                Try
                    decPre1 = davTab(intI).Item("aPre9")
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Same tier mapping as Asignar_PrecioTablero but reads the decPre1–decPre9 fields. Tier 1
    ''' keeps decPre1 as it is.
    ''' </summary>
    Private Sub Asignar_PrecioTablero88999()
        Select Case intTabEp
            Case 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
            Case 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = New Decimal
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Builds display strings where zero prints blank, e.g. quantity 2 gives "2" and 12.5 gives
    ''' "12.50".
    ''' </summary>
    Private Sub Asignar_ValoresString()
        If decCanX = Decimal.Zero Then
            strCanX = ""
        Else
            strCanX = Format(decCanX, "##0").ToString
        End If

        ' The quantity is replaced by mdecImp after strCanX is formatted, so the printed quantity
        ' and decExtX keep the original value.
        If Mid(strVecSku, 2, 1) = "1" Then
            decCanX = mdecImp
        End If

        If Mid(mVecPlu, 10, 1) = "1" Then
            decCanX = mdecImp
        End If

        If decUniX = Decimal.Zero Then
            strUniX = ""
        Else
            strUniX = Format(decUniX, "##0.00").ToString
        End If

        If decExtX = Decimal.Zero Then
            strExtX = ""
        Else
            strExtX = Format(decExtX, "##0.00").ToString
        End If
    End Sub

    ''' <summary>
    ''' Reads the PdvPor row whose key is strCatCli and keeps its second column (ordinal 1) in
    ''' decPorTab. With no row, decPorTab keeps its previous value. With an unreadable value it
    ''' becomes zero.
    ''' </summary>
    Private Sub Leer_Porc()

        Try
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            cnnBDCer.Open()

            strCer = "SELECT * FROM PdvPor WHERE PdvPor_Cve = " & PreparaStr(strCatCli)

            cmdCer = New SqlCommand(strCer, cnnBDCer)
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)

            darCer = cmdCer.ExecuteReader
            If darCer.HasRows Then
                If darCer.Read Then
                    Try
                        decPorTab = darCer.GetDecimal(1)
                    Catch ex As Exception
                        decPorTab = New Decimal
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs on success or failure. The command and reader are checked for Nothing
            ' since the failure may come before they exist.
            If Not cmdCer Is Nothing Then cmdCer.Dispose()
            dapCer.Dispose()
            If Not darCer Is Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of davIva for the first aCve equal to strTabIva. No match leaves decPor at zero,
    ''' which makes the IVA zero.
    ''' </summary>
    Private Sub Leer_TablaIva()
        decPor = New Decimal

        For intK = 0 To davIva.Count - 1

            strtabX = davIva(intK).Item("aCve")

            If strtabX = strTabIva Then
                decPor = davIva(intK).Item("aPor")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs only when the VIP database is enabled. It looks up card mTarjPun and takes the customer
    ''' category from column 1 and a trimmed email from column 10.
    ''' </summary>
    Private Sub Leer_TarjetaPuntos()
        If mCnxBdVip = 1 Then
            Try
                ' Reset first so a card that is not found leaves no match and category "0".
                bolExistePun = False
                strCatCli = "0"

                cnnBDCer.ConnectionString = modstrCnnBDVip
                cnnBDCer.Open()

                strCer = "SELECT * FROM VipCli WHERE VipCli_Cve = " & PreparaStr(mTarjPun)

                cmdCer = New SqlCommand(strCer, cnnBDCer)
                dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)

                darCer = cmdCer.ExecuteReader
                If darCer.HasRows Then
                    If darCer.Read Then
                        Try
                            strCatCli = darCer.GetString(1)
                        Catch ex As Exception
                            strCatCli = "0"
                        End Try
                        Try
                            mEMail = darCer.GetString(10).Trim
                        Catch ex As Exception
                            mEMail = ""
                        End Try
                        bolExistePun = True
                    End If
                End If
            Catch ex As Exception
                ' Any failure, including connecting, marks the operation not authorised with a
                ' no-connection message.
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
            Finally
                ' Each dispose is wrapped so a Nothing object left by an earlier failure does not
                ' raise from cleanup.
                Try
                    cmdCer.Dispose()
                    dapCer.Dispose()
                    darCer.Close()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    Private Sub Verificar_strNomCx()
        Try
            ' Only names longer than 40 characters after trimming are cut to 40. Shorter names
            ' keep any surrounding spaces. A Nothing name becomes empty through the catch.
            If Len(strNomCX.Trim) > 40 Then strNomCX = Mid(strNomCX.Trim, 1, 40)
        Catch ex As Exception
            strNomCX = ""
        End Try
    End Sub

    Private Sub Obtener_intRes()
        Try
            ' InStr gives the 1-based, case-sensitive position of the marker, or 0 when absent,
            ' e.g. "   Soda *Dif*" gives 9.
            intRes = InStr(1, strNomLX, "*Dif*", CompareMethod.Binary)
        Catch ex As Exception
            intRes = 0
        End Try
    End Sub

    ''' <summary>
    ''' Writes aTabIva for davCdx row intI: "g" only when the line has positive IVA and position 25
    ''' of mVecPos is "1", otherwise blank.
    ''' </summary>
    Private Sub Asignar_Iva()
        If decIvaX > 0 Then

            If Mid(mVecPos, 25, 1) = "1" Then
                davCdx(intI).Item("aTabIva") = "g"
            Else
                davCdx(intI).Item("aTabIva") = ""
            End If
        Else
            davCdx(intI).Item("aTabIva") = ""
        End If
    End Sub

    Private Sub Leer_NotaPagos()
        ' Exhibir_Pagos fills the same dataset, which is cleared and refilled with the payment
        ' query just below.
        Exhibir_Pagos()

        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            ' Excludes payment PLUs whose first two characters are "94" or first three are "929".
            strFil = "NOT substring(aPlu, 1, 2) = " & PreparaStr("94") & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")

            strCdx2 = "SELECT * FROM vwPag WHERE  aPtr = " & PreparaStr(mPtr) &
            " AND " & strFil

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)

            dapCdx2.Fill(dasCdx2, "tabCdx2")

            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try

        decTotPag = New Decimal
        For intI = 0 To davCdx2.Count - 1
            Try
                strPluX = davCdx2(intI).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try

            ' With position 33 of mVecPlu set, every row gets the current strDls unchanged and no
            ' dollar conversion is done.
            If Mid(mVecPlu, 33, 1) = "1" Then
                Try
                    davCdx2(intI).Item("aDls") = strDls
                Catch ex As Exception
                    davCdx2(intI).Item("aDls") = ""
                End Try
            Else
                Select Case strPluX
                    ' For PLU "91102" the dollar amount is aImp divided by exchange rate aTca,
                    ' e.g. 180.00 / 18 = 10.00. A missing rate counts as 1, a zero rate gives
                    ' zero, and a non-positive result prints blank.
                    Case "91102"
                        strDls = ""

                        Try
                            decDlsX = davCdx2(intI).Item("aImp")
                        Catch ex As Exception
                            decDlsX = New Decimal
                        End Try

                        Try
                            decTca = davCdx2(intI).Item("aTca")
                        Catch ex As Exception
                            decTca = 1
                        End Try

                        Try
                            decDlsX = decDlsX / decTca
                        Catch ex As Exception
                            decDlsX = New Decimal
                        End Try

                        If decDlsX > 0 Then strDls = Format(decDlsX, "##0.00").ToString

                        Try
                            davCdx2(intI).Item("aDls") = strDls
                        Catch ex As Exception
                            davCdx2(intI).Item("aDls") = ""
                        End Try
                End Select
            End If
            ' Every loaded row's aExt is added to decTotPag, not only the converted ones.
            decTotPag = decTotPag + davCdx2(intI).Item("aExt")
        Next
    End Sub

    ''' <summary>
    ''' Loads the vwNot rows with aPlu "sierr" into table tabCdx2 and points davCdx2 at its default
    ''' view. A failed query shows its message and the connection is still closed.
    ''' </summary>
    Private Sub Exhibir_Pagos()
        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            strCdx2 = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("sierr")

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)

            dapCdx2.Fill(dasCdx2, "tabCdx2")

            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub

End Class
