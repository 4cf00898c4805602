' The routines frmPos_ReimprimirComandas calls and no piece held, from its twin
' frmPos_ReimprimirCtasCerr.NoteLinesAndPayments, with the decimal constants its pieces name.
Partial Public Class frmPos_ReimprimirComandas

    ''' <summary>
    ''' Builds and prices kitchen-order lines and appends them to the davCdx view, taking every
    ''' input from shared form fields rather than parameters. Asignar_Grid is the core: it scales
    ''' the bonus, may estimate VAT through Leer_TablaIva, reprices through Asignar_PrecioTablero or
    ''' Asignar_PrecioTablero88999, rebuilds the display strings with Asignar_ValoresString, adjusts
    ''' combo and package component lines, and then adds the row. Leer_TarjetaPuntos sets strCatCli,
    ''' which Leer_Porc uses as its lookup key, so the card must be read first for the percentage to
    ''' match the customer's category. Callers must set intI, the X-suffixed line fields and the
    ''' flag strings mVecPdv, mVecPos and mVecPlu before calling.
    ''' </summary>
    Private ReadOnly decCero As Decimal = 0D
    Private ReadOnly decUno As Decimal = 1D
    Private ReadOnly decCien As Decimal = 100D

    ''' <summary>
    ''' Sets intRes to the 1-based position of "*Dif*" in strNomLX, or 0 when it is absent; for "
    ''' Salsa *Dif*" it gives 10. Asignar_Grid appends the marker only when this is 0, so the marker
    ''' is never added twice.
    ''' </summary>
    Private Sub Obtener_intRes()

        Try
            intRes = InStr(1, strNomLX, "*Dif*")
        Catch ex As Exception
            intRes = 0
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing unless mCnxBdVip is 1. Otherwise it looks up card mTarjPun in VipCli. When a
    ''' row is read, strCatCli takes column 1 and mEmail takes column 10 trimmed, each falling back
    ''' to "0" or "" when the value can't be read as a string. bolExistePun becomes True only when a
    ''' row was read.
    ''' </summary>
    Private Sub Leer_TarjetaPuntos()

            If mCnxBdVip = 1 Then
                Try
                ' The reset happens before the connection opens, so a failed connection still
                ' leaves bolExistePun False and strCatCli "0" for Leer_Porc.
                bolExistePun = False : strCatCli = "0"
                cnnBDCer.ConnectionString = modstrcnnBDVip
                cnnBDCer.Open()
                strCer = "SELECT * FROM VipCli WHERE VipCli_Cve = @Cve"
                cmdCer = New SqlCommand(strCer, cnnBDCer)
                ' A Nothing card number is sent as an empty string, so the parameter is never
                ' null.
                cmdCer.Parameters.AddWithValue("@Cve", If(mTarjPun, ""))
                dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
                darCer = cmdCer.ExecuteReader()
                If darCer.HasRows Then
                    If darCer.Read() Then
                        Try : strCatCli = darCer.GetString(1) : Catch ex As Exception : strCatCli = "0" : End Try
                        Try : mEmail = darCer.GetString(10).Trim : Catch ex As Exception : mEmail = "" : End Try
                        bolExistePun = True
                    End If
                End If
                Catch ex As Exception
                    ' Any failure while connecting or reading ends up here and sets the
                    ' not-authorized message fields, with mintMsgAut set to 0.
                    mMsg1 = "No hay conexión a BDVip"
                    mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0
                Finally
                ' Cleanup runs inside its own Try, so a command or reader that was never created,
                ' or was already closed, cannot throw out of Finally.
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

    ''' <summary>
    ''' Looks up the percentage row in PdvPor whose key is strCatCli. When a row exists, decPorTab
    ''' takes column 1, or 0 if that value is not a decimal. When no row exists, decPorTab keeps
    ''' whatever value it had. Errors are shown in a message box.
    ''' </summary>
    Private Sub Leer_Porc()
        'tabla de porcentajes variable al final del ticket
        Try
            cnnBDCer.ConnectionString = modstrcnnBDPdv
            cnnBDCer.Open()
            strCer = "SELECT * FROM PdvPor WHERE PdvPor_Cve = @Cve"
            cmdCer = New SqlCommand(strCer, cnnBDCer)
            cmdCer.Parameters.AddWithValue("@Cve", If(strCatCli, ""))
            dapCer.SelectCommand = New SqlCommand(strCer, cnnBDCer)
            darCer = cmdCer.ExecuteReader()
            If darCer.HasRows Then
                If darCer.Read() Then
                    Try
                        decPorTab = darCer.GetDecimal(1)
                    Catch ex As Exception
                        decPorTab = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The command and reader are checked for Nothing because the Try can fail before
            ' either is assigned. The adapter and connection are disposed without that check.
            If Not cmdCer Is Nothing Then cmdCer.Dispose()
            dapCer.Dispose()
            If Not darCer Is Nothing Then darCer.Close()
            cnnBDCer.Close()
            cnnBDCer.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Turns the numeric line values into the printed strings. Zero becomes an empty string.
    ''' Quantity uses "##0" and amounts use "##0.00", so 2 becomes "2" and 12.5 becomes "12.50".
    ''' </summary>
    Private Sub Asignar_ValoresString()

        If decCanX = 0 Then
            strCanX = ""
        Else
            strCanX = Format(decCanX, "##0").ToString
        End If
        ' strCanX has already been formatted at this point. When either flag replaces decCanX with
        ' mdecImp, the printed quantity (aCan2) keeps the original count while aCan gets mdecImp.
        ' The extension computed just before this call also used the original count.
        If Mid(strVecSku, 2, 1) = "1" Then            '1 plu por reproduccion
            decCanX = mdecImp
        End If
        If Mid(mVecPlu, 10, 1) = "1" Then    'Plu desglosa los mp en el sub
            decCanX = mdecImp
        End If
        If decUniX = 0 Then
            strUniX = ""
        Else
            strUniX = Format(decUniX, "##0.00").ToString
        End If
        If decExtX = 0 Then
            strExtX = ""
        Else
            strExtX = Format(decExtX, "##0.00").ToString
        End If

    End Sub

    ''' <summary>
    ''' Writes aTabIva on the existing row davCdx(intI). The value is "g" only when the line has VAT
    ''' and character 25 of mVecPos is "1"; otherwise it is "". intI must point to a row of the
    ''' view, because nothing here catches an out-of-range index.
    ''' </summary>
    Private Sub Asignar_Iva()

        If decIvaX > 0 Then
            If Mid(mVecPos, 25, 1) = "1" Then    'no le pone iva al ticket
                davCdx.Item(intI).Item("aTabIva") = "g"
            Else
                davCdx.Item(intI).Item("aTabIva") = ""
            End If
        Else
            davCdx.Item(intI).Item("aTabIva") = ""
        End If

    End Sub

    Private Sub Asignar_Grid()

        ' decBono comes in as a per-unit bonus and leaves as quantity times bonus, for example 3 ×
        ' 5.00 = 15.00. Calling this again without resetting it would scale the bonus a second
        ' time.
        decBono = decCanX * decBono
        ' mBasMan is a one-shot flag. It marks this line's short name with "_" and is cleared
        ' right away so the next line is not marked.
        If mBasMan = 1 Then
            strNomCX = "_" + strNomCX
            mBasMan = 0
        End If
        ' With flag 38, a line without VAT gets an estimate equal to decExtX times the rate
        ' Leer_TablaIva finds for strTabIva. For example, 200.00 at 16 gives 32.00. This uses
        ' decExtX as it stands here, before the repricing below. Without the flag, line VAT is
        ' zero.
        If Mid(mVecPdv, 38, 1) = "1" Then            'ivaestimadoapuesto
            If decIvaX = 0 Then
                Leer_TablaIva()
                Try
                    decIvaX = decExtX * (decPor / 100)
                Catch ex As Exception
                    decIvaX = 0
                End Try
            End If
        Else
            decIvaX = 0
        End If

        ' Lines whose send status is "s" keep the price they arrived with. Only the other lines
        ' are repriced.
        If strStaEnvX <> "s" Then                                                        'sino se retiendo
            ' A fixed price table (bolTabpre) wins over the customer-type table. A time PLU (flag
            ' 25 of mVecPlu) always takes aPre1 and turns the fixed table off with a
            ' not-authorized message. Any other PLU takes column aPreN for table intTabPre.
            If bolTabpre Then
                intTabEp = intTabPre
                If Mid(mVecPlu, 25, 1) = "1" Then                                   'plu de tiempo
                    Try
                        decPre1 = davTab(intI).Item("aPre1")
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                    bolTabpre = False
                    mMsg1 = "No aplica para plu de tiempo"
                    mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0
                    bolTabpre = False
                Else
                    Asignar_PrecioTablero()
                End If
                ' Unit and extension are rebuilt from the chosen price, for example 2 × 45.00 =
                ' 90.00, and the strings are then reformatted to match.
                decUniX = decPre1
                decExtX = decCanX * decUniX
                Asignar_ValoresString()


            ElseIf Mid(strPluX, 1, 4) <> "8893" Then                                                 '8893 no aplica pagos
                ' The customer-type table applies only when character 30 of mVecPos is "1". Row
                ' mTip - 1 of davTpo gives the table, so mTip counts from 1. A missing row falls
                ' back to table 1. PLUs in mPlu that start with 8897 or 8898 keep their price.
                If Mid(mVecPos, 30, 1) = "1" Then                                   'tabla de precios por tipo cliente
                    If Mid(mPlu, 1, 4) <> "8897" And Mid(mPlu, 1, 4) <> "8898" Then
                        Try
                            intTabPre = davTpo(mTip - 1).Item("aTab")
                        Catch ex As Exception
                            intTabPre = 1
                        End Try

                        intTabEp = intTabPre
                        ' bolTodCat takes the price from the loaded decPre1..decPre9 fields
                        ' instead of from the davTab row at intI.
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

        ' For a combo, the header line (intM = 0) copies its short name into the long name.
        ' Component lines (intM > 0) are handled by character 32 of mVecPlu.
        If bolCmbMac And intM = 0 Then
            strNomLX = strNomCX
        ElseIf bolCmbMac Then
            Select Case Mid(mVecPlu, 32, 1)
                ' "0" components are charged only their difference decDifMac. With no difference,
                ' the price strings are blanked and the name is indented three spaces. With a
                ' difference, the amount is shown and " *Dif*" is appended once, so "Papas" with
                ' 10 becomes "   Papas *Dif*" at "10.00". Either way, bonus, second print and VAT
                ' are cleared.
                Case "0"                ' sin mac
                    decUniX = 0 + decDifMac
                    decExtX = 0 + decDifMac
                    If decDifMac = 0 Then
                        strUniX = ""
                        strExtX = ""
                        Try
                            ' The three-space test keeps the indent from stacking when the same
                            ' name passes through here again.
                            If Mid(strNomLX, 1, 3) <> "   " Then
                                strNomLX = "   " + strNomLX
                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        strUniX = Format(decDifMac, "##0.00").ToString
                        strExtX = Format(decDifMac, "##0.00").ToString

                        Call Obtener_intRes()
                        Select Case intRes
                            Case 0
                                Try
                                    If Mid(strNomLX, 1, 3) <> "   " Then
                                        strNomLX = "   " + strNomLX + " *Dif*"
                                    End If
                                Catch ex As Exception
                                End Try
                            Case Else
                                Try
                                    If Mid(strNomLX, 1, 3) <> "   " Then
                                        strNomLX = "   " + strNomLX
                                    End If
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                    decBono = 0
                    strImp2 = ""
                    decIvaX = 0
                Case "1"                ' el normal
                    ' This branch adds the indent without the three-space test used in the "0"
                    ' branch.
                    strNomLX = "   " + strNomLX
            End Select
        End If
        ' Components of a package (intMac > 0) carry no price, bonus or VAT and are indented, so
        ' only the package's own line carries the amount.
        If bolMacPaq Then
            If intMac > 0 Then
                decUniX = 0
                decExtX = 0
                strUniX = ""
                strExtX = ""
                decBono = 0
                strImp2 = ""
                decIvaX = 0
                strNomLX = "   " + strNomLX
            End If
        End If

        ' For a credit customer with a nonzero limit whose line is not on an account (bolCta
        ' False), the method stops before adding the row or setting bolNvoReg when the previous
        ' balance plus the account total plus this line exceeds mMaxCre. For example, 900 + 50 +
        ' 100 = 1050 is over a 1000 limit.
        If mCre = 1 Then
            If mMaxCre <> 0 Then
                Try
                Catch ex As Exception
                    decTotCta = 0
                End Try
                If bolCta = False Then
                    If mdecSalAnt + decTotCta + decExtX > mMaxCre Then
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' This marking comes after the credit check, so a rejected package line leaves strNomCX
        ' unmarked.
        If bolMacPaq Then
            strNomCX = "_" + strNomCX
        End If

        'ELIMINA PRODUCTO 88996 AL PASAR A PDVCVE '
        If Not strPluX = "88996" Then

            ' When consolidated printing is on (mImpCons = 1) and the note number is above 1, no
            ' row is added. PLU 88996 is skipped by the enclosing test.
            If mImpCons = 1 And (mNot > 1) Then
            Else
                strImpX = ""
                strImp2 = ""
                'agrega
                Try
                    ' AddNew on the view creates a row in its underlying table, and EndEdit
                    ' commits it. aTabPre is always stored as 1, and aTabIva comes from strTabIva
                    ' rather than from Asignar_Iva.
                    Dim myDataRow As DataRowView = Me.davCdx.AddNew
                    myDataRow.BeginEdit()
                    myDataRow.Item("aPtr") = intPtrX
                    myDataRow.Item("aPlu") = strPluX
                    myDataRow.Item("aNomL") = strNomLX
                    myDataRow.Item("aCan") = decCanX
                    myDataRow.Item("aUni") = decUniX
                    myDataRow.Item("aExt") = decExtX
                    myDataRow.Item("aPos") = strPosX
                    myDataRow.Item("aAbr") = strMeaX
                    myDataRow.Item("aMeo") = strMeoX
                    myDataRow.Item("aLoc") = strLocX
                    myDataRow.Item("aNot") = strNotX
                    myDataRow.Item("aVod") = strVodX
                    myDataRow.Item("aHor") = strHorX
                    myDataRow.Item("aStaEnv") = strStaEnvX
                    myDataRow.Item("aNomC") = strNomCX
                    myDataRow.Item("aGteCanc") = strGteCX
                    myDataRow.Item("aHorCanc") = strHorCX
                    myDataRow.Item("aMod") = strModX
                    myDataRow.Item("aImp") = strImpX
                    myDataRow.Item("aCan2") = strCanX
                    myDataRow.Item("aUni2") = strUniX
                    myDataRow.Item("aExt2") = strExtX
                    myDataRow.Item("aMotCanc") = strMotCancX
                    myDataRow.Item("aReo") = strReoX
                    myDataRow.Item("aTabPre") = 1
                    myDataRow.Item("aVodImp") = strVodImp
                    myDataRow.Item("aSku") = strCveSku
                    myDataRow.Item("aVec") = mVecPlu
                    myDataRow.Item("aNumVen") = strNumVen
                    myDataRow.Item("aBono") = decBono
                    myDataRow.Item("aImp2") = strImp2
                    myDataRow.Item("aTabIva") = strTabIva
                    myDataRow.Item("aIva2") = decIvaX
                    myDataRow.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            End If
        End If  'NO AGREGA PRODUCTO 88996 '

        ' Set whether or not a row was added (88996, consolidated note, or a caught error). Only
        ' the credit-limit return skips it.
        bolNvoReg = True

    End Sub

    ''' <summary>
    ''' Copies price column aPre1..aPre9 of davTab(intI) into decPre1 according to intTabEp; table
    ''' 3, for example, reads aPre3. An unreadable value gives 0. A table number outside 1–9 leaves
    ''' decPre1 unchanged.
    ''' </summary>
    Private Sub Asignar_PrecioTablero()

        Select Case intTabEp
            Case Is = 1 : Try : decPre1 = davTab(intI).Item("aPre1") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 1
            Case Is = 2 : Try : decPre1 = davTab(intI).Item("aPre2") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 2
            Case Is = 3 : Try : decPre1 = davTab(intI).Item("aPre3") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 3
            Case Is = 4 : Try : decPre1 = davTab(intI).Item("aPre4") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 4
            Case Is = 5 : Try : decPre1 = davTab(intI).Item("aPre5") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 5
            Case Is = 6 : Try : decPre1 = davTab(intI).Item("aPre6") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 6
            Case Is = 7 : Try : decPre1 = davTab(intI).Item("aPre7") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 7
            Case Is = 8 : Try : decPre1 = davTab(intI).Item("aPre8") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 8
            Case Is = 9 : Try : decPre1 = davTab(intI).Item("aPre9") : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 9
        End Select

    End Sub
    ''' <summary>
    ''' Same table choice as Asignar_PrecioTablero, but it copies from the decPre1..decPre9 fields.
    ''' Table 1 keeps decPre1 as it is, and numbers outside 1–9 change nothing.
    ''' </summary>
    Private Sub Asignar_PrecioTablero88999()

        Select Case intTabEp
            Case Is = 1 : Try : decPre1 = decPre1 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 1
            Case Is = 2 : Try : decPre1 = decPre2 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 2
            Case Is = 3 : Try : decPre1 = decPre3 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 3
            Case Is = 4 : Try : decPre1 = decPre4 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 4
            Case Is = 5 : Try : decPre1 = decPre5 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 5
            Case Is = 6 : Try : decPre1 = decPre6 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 6
            Case Is = 7 : Try : decPre1 = decPre7 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 7
            Case Is = 8 : Try : decPre1 = decPre8 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 8
            Case Is = 9 : Try : decPre1 = decPre9 : Catch ex As Exception : decPre1 = 0 : End Try     'tabla 9
        End Select

    End Sub
    ''' <summary>
    ''' Searches davIva in order for the row whose aCve equals strTabIva and puts that row's aPor
    ''' into decPor. The first match wins. With no match, decPor stays 0, so the VAT estimate
    ''' becomes 0.
    ''' </summary>
    Private Sub Leer_TablaIva()

        decPor = 0
        For intK = 0 To davIva.Count - 1
            strtabX = davIva(intK).Item("aCve")
            If strtabX = strTabIva Then
                decPor = davIva(intK).Item("aPor")
                Exit For
            End If
        Next

    End Sub

End Class
