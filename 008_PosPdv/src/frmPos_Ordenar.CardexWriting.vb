' Writes an account's order lines to the PdvCdx table and its payments to the PdvPag table, and
' deletes emptied accounts. Each statement is built as SQL text with PreparaStr and run on
' cnnBDCta. Grabar_Cdx loads each davCdx row through Asignar_ValoresNota, prices it with
' Asignar_Calc and inserts the lines not yet sent; if any insert fails, Eliminar_plus deletes the
' rows stamped with this run's hour. Grabar_CdxPagos does the same for davCdx2 through
' Registra_Pago and also updates drawer cash. Values pass between methods through shared form
' fields such as intI, decUniX, strHor and decPorDsc, so loading, calculation and insert must run
' in that order.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the PdvCta account whose key is intPtr, logs the removal, then deletes PdvPag rows
    ''' for the same pointer; each statement is handed to Actualiza_datos2 through strDatos.
    ''' </summary>
    Private Sub Elimina_CtaVacia()
        strCta = "DELETE PdvCta WHERE PdvCta_Con = " & PreparaStr(intPtr)
        dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos2()

        strMsgLog = "Ordenar  Borra cuenta Ptr:" & intPtr.ToString & _
                    "  Cta:" & strCtax & "  Pos:" & mPos & "  Cdx:" & intSum.ToString
        Grabar_ErrLog()

        'pagos
        strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(intPtr)
        dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos2()
    End Sub

    Private Sub Grabar_Cdx()

        ' strHor keeps only hours and minutes and is set once per call, so every row inserted by
        ' this call shares it; Eliminar_plus relies on that to find them.
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        If bolPago = False Then Actualizar_Reorden()
        mdecIva = 0

        Try
            ' Document discount ratio, rounded to 4 places: dec94 = 15 and mdecTotCta = 150 give
            ' 0.1. If the division throws, as with a zero total, the ratio is 0.
            decPorDsc = Math.Round(dec94 / mdecTotCta, 4)
        Catch ex As Exception
            decPorDsc = 0
        End Try
        decTotSubCalc = 0
        decTotIvaCalc = 0
        decTotDscCalc = 0
        ' intKe counts failed inserts and intKv successful ones; both feed the cleanup and its log
        ' line.
        intKe = 0
        intKv = 0

        ' intI is a form field, so Asignar_Calc reads the same davCdx row that Asignar_ValoresNota
        ' just loaded.
        For intI = 0 To davCdx.Count - 1

            Asignar_ValoresNota()
            mdecIva = mdecIva + decIvaX

            'Resto las cantidades eliminadas
            If strStaEnvX <> "s" Then
                Select Case intSta97
                    Case 0
                        'es cancelado, existe plu
                    Case 1, 3, 4
                    ' Status 2 forces the unit and extended amounts negative before Asignar_Calc
                    ' runs, so 25 becomes -25 and the derived subtotal is negative too.
                    Case 2 'es salida, cdx*-1 existe, pag*-1 existe
                        If decUniX > 0 Then decUniX = -1 * decUniX
                        If decExtX > 0 Then decExtX = -1 * decExtX
                End Select

                'Verificar tamaño nombre de corta
                Verificar_strNomCx()
                Asignar_Calc()

                ' For PLU 88990 the long name also becomes the short name, cut to 40 characters.
                If strPluX = "88990" Then
                    strNomCX = strNomLX
                    'Verificar tamaño
                    If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)
                End If

                ' When character 51 of strVecPlu is "1", quantity, unit and extended amounts are
                ' zeroed. Asignar_Calc has already run, so the calculated subtotal, tax and
                ' discount keep their values.
                If Mid(strVecPlu, 51, 1) = "1" Then
                    decCanX = 0
                    decUniX = 0
                    decExtX = 0
                End If

                'Si el plu es bono y es efectivo
                Verificar_BonoEsEfe()

                Try
                    'Verificar tamaño corta
                    If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)
                Catch ex As Exception
                End Try

                'Validar Cantidad menor a 0
                If decCanX = 0 Then Verificar_Cant0()

                ' Rows with an empty PLU are skipped. The INSERT lists values by position, so
                ' their order must match the PdvCdx column order, with "s" written as the sent
                ' flag.
                If strPluX <> "" Then
                    Try
                        strCta = "INSERT INTO PdvCdx VALUES (" _
                        & PreparaStr(mPtr) & "," & PreparaStr(strHor) & "," _
                        & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mCta) & "," _
                        & PreparaStr(strNotX) & "," & PreparaStr("s") & "," & PreparaStr(decCanX) & "," & PreparaStr(decUniX) & "," _
                        & PreparaStr(decExtX) & "," _
                        & PreparaStr(".") & "," _
                        & PreparaStr(".") & "," _
                        & PreparaStr(".") & "," & PreparaStr(strPluX) & "," _
                        & PreparaStr(decIvaX) & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(mLoc) & "," & PreparaStr(mMotCanc) & "," _
                        & PreparaStr("1") & "," & PreparaStr(strNomLX) & "," _
                        & PreparaStr(strNomCX) & "," & PreparaStr("0") & "," & PreparaStr(strCdxStaAbi) & "," _
                        & PreparaStr("0") & "," & PreparaStr(strCveSku) & "," & PreparaStr(strNumVen) & "," _
                        & PreparaStr(decBono) & "," _
                        & PreparaStr("0") & "," & PreparaStr(strTabIva) & "," & PreparaStr(decSubCalc) & "," & PreparaStr(decIvaCalc) & "," _
                        & PreparaStr(decDscCalc) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(decIepsCalc) & ")"

                        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
                        strDatos = strCta
                        ' The insert runs through cmdDatos.ExecuteNonQuery on the open connection;
                        ' the InsertCommand assignment above does not execute it.
                        cmdDatos = New SqlCommand(strDatos, cnnBDCta)
                        cmdDatos.ExecuteNonQuery()
                        intKv += 1
                    Catch ex As Exception
                        ' Replaces Nothing fields with "n" so the log text can be built after a
                        ' failure.
                        Verifica_Nothing()
                        strMsgString = "Ptr:" & mPtr & " Hor:" & strHor & " Fec:" & strFechaG & " Pos:" & mPos _
                        & " Cta:" & mCta & " Not:" & strNotX & " Can:" & decCanX & " Uni:" & decUniX _
                        & " Ext:" & decExtX & " Plu:" & strPluX & _
                        " Iva:" & decIvaX & " Abr:" & mAbr & " Emp:" & mEmp & " Loc:" & mLoc & " Mot:" & mMotCanc & _
                        " Nol:" & strNomLX & " Noc:" & strNomCX & _
                        " Abi:" & strCdxStaAbi & " Sku:" & strCveSku & _
                        " Ven:" & strNumVen & " Bon:" & decBono & " Tiv:" & strTabIva & " Sbc:" & decSubCalc & " Ivc:" & decIvaCalc & _
                        " Dsc:" & decDscCalc

                        strMsgLog = "Grabar_Cdx: " & strCta
                        strMsgLog += " - " & ex.ToString
                        Grabar_ErrLog()
                        intKe += 1
                    End Try
                End If

            ElseIf strStaMod = "1" Then
                Actualizar_Plu()
            Else
                Asignar_Calc()
                Actualizar_Calc()
            End If

        Next
        ' Any failed line makes the whole run count as failed: rows already inserted in this call
        ' are deleted and the error message is shown.
        bolErrCdx = False
        If intKe > 0 Then
            bolErrCdx = True
            Eliminar_plus()
            Msg_ErrCdx()
        End If

        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    Private Sub Eliminar_plus()

        ' Matches rows of this pointer whose reorder flag is "1" and whose hour equals this run's
        ' strHor, which removes the lines inserted since Grabar_Cdx started.
        strCta = "DELETE PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(mPtr) & " AND PdvCdx_Reo = " _
                 & PreparaStr("1") & " AND PdvCdx_Hor = " & PreparaStr(strHor)

        dapCta.DeleteCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Eliminar_Plus: Delete PdvCdx - Ptr:" & mPtr & " Cta:" & mCta & _
                     " Hor:" & strHor & " Plus:" & intKv.ToString & "/" & (intKe + intKv).ToString & " Err:" & intKe.ToString

        Actualiza_datos2()

    End Sub

    Private Sub Verifica_Nothing()
        ' In VB a String compared with Nothing is also equal when empty, so empty fields become
        ' "n" as well.
        If mPtr = Nothing Then mPtr = "n"
        If strHor = Nothing Then strHor = "n"
        If strFechaG = Nothing Then strFechaG = "n"
        If mPos = Nothing Then mPos = "n"
        If mCta = Nothing Then mCta = "n"
        If strNotaX = Nothing Then strNotaX = "n"
        If strPluX = Nothing Then strPluX = "n"
        If mAbr = Nothing Then mAbr = "n"
        If mEmp = Nothing Then mEmp = "n"
        If mLoc = Nothing Then mLoc = "n"
        If mMotCanc = Nothing Then mMotCanc = "n"
        If strNomLX = Nothing Then strNomLX = "n"
        If strNomCX = Nothing Then strNomCX = "n"
        If strCdxStaAbi = Nothing Then strCdxStaAbi = "n"
        If strCveSku = Nothing Then strCveSku = "n"
        If strNumVen = Nothing Then strNumVen = "n"
    End Sub

    ''' <summary>
    ''' Statuses 1 to 4 clear the bonus amount; status 0 and any other value keep decBono as loaded.
    ''' </summary>
    Private Sub Verificar_BonoEsEfe()
        Select Case intSta97
            Case 1, 3, 4
                decBono = 0
            Case 2
                'devoluciones
                decBono = 0
        End Select
    End Sub


    ''' <summary>
    ''' Fills decSubCalc, decIvaCalc, decDscCalc and decIepsCalc for the current row; when bolPago
    ''' is False all four are 0.
    ''' </summary>
    Private Sub Asignar_Calc()
        Dim bolPagoX As Boolean = True

        Calcular_PorcImpuestos()

        Select Case bolPago
            Case False
                decSubCalc = 0
                decIvaCalc = 0
                decDscCalc = 0
                decIepsCalc = 0
            ' bolPagoX is always True, so this case is the payment path.
            Case bolPagoX
                Try
                    decSubCalc = decExtX
                Catch ex As Exception
                    decSubCalc = 0
                End Try
                Try
                    decIvaCalc = davCdx(intI).Item("aIva2")
                Catch ex As Exception
                    decIvaCalc = 0
                End Try
                decDscCalc = 0

                ' When character 38 of mVecPdv is "1", the discount is taken from the stored tax.
                ' With extended 100, aIva2 16 and ratio 0.1, the ratio becomes -0.1, giving
                ' discount 10, subtotal 90 and tax 14.4, each added to the running totals.
                If Mid(mVecPdv, 38, 1) = "1" Then
                    ' decPorDsc is a shared field, so its sign stays flipped for later rows;
                    ' Math.Abs keeps the discount positive either way.
                    If decPorDsc > 0 Then decPorDsc = -1 * decPorDsc
                    decDscCalc = decSubCalc * Math.Abs(decPorDsc)
                    decSubCalc = decSubCalc * (1 + (decPorDsc))

                    decIvaCalc = decIvaCalc * (1 + (decPorDsc))

                    decDscCalc = Math.Round(decDscCalc, 4)
                    decSubCalc = Math.Round(decSubCalc, 4)
                    decIvaCalc = Math.Round(decIvaCalc, 4)

                    decTotSubCalc = decTotSubCalc + decSubCalc
                    decTotIvaCalc = decTotIvaCalc + decIvaCalc
                    decTotDscCalc = decTotDscCalc + decDscCalc
                Else
                    ' Tax is derived here only when the row carries no stored tax. The ratio is
                    ' recomputed from decTotCta without rounding.
                    If decIvaCalc = 0 Then
                        'Calculo Iva ext
                        Try
                            decPorDsc = dec94 / decTotCta
                        Catch ex As Exception
                            decPorDsc = 0
                        End Try
                        decDscCalc = decExtX * decPorDsc
                        decTem = decExtX - decDscCalc
                        If strCveSku = "" Then
                            ' Without a SKU the discounted amount is split by mPorIva: 116 at 16
                            ' gives subtotal 100 and tax 16.
                            decSubCalc = Math.Round(decTem / (1 + (mPorIva / 100)), 4)
                            decIvaCalc = Math.Round(decTem - decSubCalc, 4)
                            decIepsCalc = 0
                        Else
                            ' With a SKU the combined rate from Calcular_PorcImpuestos is used:
                            ' 124 at 24 (IVA 16, IEPS 8) gives subtotal 100, tax 16 and IEPS 8.
                            decSubCalc = Math.Round(decTem / (1 + (decTotImpuesto / 100)), 4)
                            decIvaCalc = (decSubCalc * decPorcIva) / 100
                            decIepsCalc = (decSubCalc * decPorcIeps) / 100
                            decIvaCalc = Math.Round(decIvaCalc, 4)
                            decIepsCalc = Math.Round(decIepsCalc, 4)
                        End If
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The time stamp is set before the empty check, so strHor changes even when there are no
    ''' payments.
    ''' </summary>
    Private Sub Grabar_CdxPagos()

        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        If davCdx2.Count = 0 Then Exit Sub
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        decTotPro = 0

        For intI = 0 To davCdx2.Count - 1

            ' Keeps the grid's current row in step with intI.
            grdCdx2.CurrentRowIndex = intI
            Asignar_ValoresPago()

            If strStaEnvX <> "s" Then

                ' The short name comes from the payment status. Status 2 also forces the amount
                ' negative.
                Select Case intSta97
                    Case 0
                        strNomCX = strNomLX
                    Case 1
                        strNomCX = strEntEfe
                    Case 2
                        strNomCX = strSalEfe
                        If decUniX > 0 Then decUniX = -1 * decUniX

                    Case 3
                        strNomCX = strCertific
                    Case 4
                        strNomCX = strAnticip
                End Select

                ' PLUs starting with 929 keep their own sign in strPago and set decPro. Other PLUs
                ' store the negated amount, so a payment of 80 is written as "-80.00".
                If Mid(strPluX, 1, 3) = "929" Then
                    strPago = Format(decUniX, "##0.00").ToString
                    decPro = decUniX
                Else
                    strPago = Format(-(decUniX), "##0.00").ToString
                End If

                ' The 929 amount is negated only so the positive check below lets it through (-50
                ' becomes 50); it is negated back after Registra_Pago.
                If Mid(strPluX, 1, 3) = "929" Then
                    decUniX = -1 * decUniX
                End If
                Verificar_strNomCx()
                decUniX = decUniX
                strPago = strPago

                If decUniX > 0 Then
                    sPtr = mPtr

                    ' Certificate PLUs (95) take the certificate number from aNomC. If the read
                    ' fails, mNumCert keeps its previous value.
                    If Mid(strPluX, 1, 2) = "95" Then
                        Try
                            mNumCert = Me.davCdx2(intI).Item("aNomC").Trim
                        Catch ex As Exception
                        End Try
                    End If

                    Registra_Pago()
                End If

                If Mid(strPluX, 1, 3) = "929" Then
                    decUniX = -1 * decUniX
                End If

                ' Cash PLUs add the amount less the absolute change to drawer cash: paid 200 with
                ' change -30 adds 170.
                If strPluX = "91101" Or strPluX = "91102" Or Mid(strPluX, 1, 4) = "8897" Or _
                Mid(strPluX, 1, 4) = "8898" Then
                    mEfeCaj = mEfeCaj + decUniX - Math.Abs(mdecCamMn)
                    Actualiza_EfeCaj()
                End If

            End If

        Next
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts one PdvPag row for the current payment using the shared fields set by
    ''' Grabar_CdxPagos. A failure is only logged and is not counted.
    ''' </summary>
    Private Sub Registra_Pago()

        decTc = mdecTc

        'validamos tipo de cambio
        If Mid(strPluX, 1, 3) <> "912" Then
            Select Case Mid(strPluX, 1, 2)
                Case "91", "93", "95", "96", "98", "99"
                    For intJ = 0 To mdavCat.Count - 1
                        If strPluX = mdavCat(intJ).Item("aCve") Then
                            Try
                                strVecPlu = mdavCat(intJ).Item("aVec").Trim
                            Catch ex As Exception
                                ' An unreadable vector becomes 200 zeros, so the rate flag reads
                                ' "0" and the default rate stays.
                                strVecPlu = StrDup(200, "0")
                            End Try
                            If Mid(strVecPlu, 33, 1) = "1" Then
                                Try
                                    decTc = mdavCat(intJ).Item("aPre1")
                                Catch ex As Exception
                                    decTc = 1
                                End Try
                            End If
                            Exit For
                        End If
                    Next
            End Select
        End If

        ' Certificates are written with a fixed long name and the certificate number as the short
        ' name.
        If Mid(strPluX, 1, 2) = "95" Then
            strNomLX = "CERTIFICADO"
            strNomCX = mNumCert
        End If

        'Verificar tamaño del nombre de plu
        If Len(strNomLX) > 40 Then strNomLX = Mid(strNomLX, 1, 40)
        If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)

        Try
            strCta = "INSERT INTO PdvPag VALUES (" _
                         & PreparaStr(sPtr) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mCta) & "," & PreparaStr(mNot) & "," _
                         & PreparaStr("s") & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(mLoc) & "," & PreparaStr(strPluX) & "," _
                         & PreparaStr(strNomLX) & "," & PreparaStr(strNomCX) & "," _
                         & PreparaStr(decUniX) & "," & PreparaStr(decPro) & "," & PreparaStr(decTc) & "," & PreparaStr(mNumNota) & "," & PreparaStr(strPago) & ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Registra_Pago: " & strCta
            strMsgLog += " - " & ex.ToString
            Grabar_ErrLog()
        End Try

    End Sub

    ''' <summary>
    ''' Trims and cuts the short name to 40 characters only when it is longer than 40; shorter names
    ''' are left untrimmed. If the name is Nothing, Trim throws and the name becomes an empty
    ''' string.
    ''' </summary>
    Private Sub Verificar_strNomCx()
        Try
            If Len(strNomCX.Trim) > 40 Then strNomCX = Mid(strNomCX.Trim, 1, 40)
        Catch ex As Exception
            strNomCX = ""
        End Try
    End Sub

End Class
