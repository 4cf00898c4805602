' Holds the payment logic of the order form: it checks and records tender entries, works out point
' redemption, coupon and class-based discounts, and sums cash figures from the point-of-sale
' database. The methods share form-level fields rather than parameters. Flag strings such as
' mVecPlu and mVecPos are read one character at a time by position, amounts pass through
' decTotDeb, decTotCta and decPag, and the current PLU code sits in strPluX. Proceso_Pago is the
' central dispatcher and picks a branch by payment flag or PLU prefix. Most lookups catch their
' own exceptions and fall back to zero, an empty value or a default bucket, so the sale goes on.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    '==================================== CONEXION ==========================================

    Private Sub Inicializa_Certificado()
        '==================================== CERTIFICADO =======================================
        mNumCert = "" : mdecSiCert = 0 : mdecConCert = 0 : mdecSalCert = 0
        decPagCer = 0
    End Sub
    ''' <summary>
    ''' Sets bolErrMod when the order cannot be modified: when the order has no rows, when the last
    ''' row's aStaEnv is "s", or when reading that row throws.
    ''' </summary>
    Private Sub Verifica_Mod()
        '==================================== MODIFICACION ======================================
        bolErrMod = False
        If davCdx.Count = 0 Then
            bolErrMod = True
        Else
            Try
                ' Only the last row in davCdx is checked, so earlier rows marked "s" do not block
                ' modification.
                If davCdx.Item(davCdx.Count - 1).Item("aStaEnv") = "s" Then
                    bolErrMod = True
                End If
            Catch ex As Exception
                bolErrMod = True
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Turns available points into money at rate decPorTab percent. Example: 500 points at 10 gives
    ''' decImpDisp 50. A debt of 80 uses all 500 points, pays 50 and leaves 30 in decPunPorAcu. A
    ''' debt of 30 uses 300 points, leaves 200 and pays 30.
    ''' </summary>
    Private Sub MetCanje_1()
        decImpDisp = decPunDisp * decPorTab / 100
        If decTotDeb > decImpDisp Then
            decPunUtil = decPunDisp : decPunDisp = 0
            decPag = decImpDisp : decPunPorAcu = decTotDeb - decImpDisp
        Else
            Try
                ' Finds the points needed to cover the whole debt by dividing by the rate. If the
                ' division throws, for example when the rate is zero, points used become 0.
                decPunUtil = decTotDeb / (decPorTab / 100)
            Catch ex As Exception
                decPunUtil = 0
            End Try
            decPunDisp = decPunDisp - decPunUtil : decPag = decTotDeb : decPunPorAcu = 0
        End If
    End Sub
    ''' <summary>
    ''' Works like MetCanje_1, except it first picks the percentage from the points table davPun
    ''' according to the points available.
    ''' </summary>
    Private Sub MetCanje_3()
        '==================================== METODO == 3 =======================================
        Exhibir_TablaPuntosPor()
        decPorTab = 0
        Try
            ' The first row whose aPun threshold is at or below the available points wins, so the
            ' row order in davPun decides which tier applies. A read error stops the search and
            ' leaves decPorTab at 0.
            For intK = 0 To davPun.Count - 1
                If decPunDisp >= davPun.Item(intK).Item("aPun") Then
                    decPorTab = davPun.Item(intK).Item("aPor") : Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        ' When no threshold matched, the last row's percentage is used. An empty table makes that
        ' read throw, and the rate stays 0.
        If decPorTab = 0 Then
            Try
                decPorTab = davPun.Item(davPun.Count - 1).Item("aPor")
            Catch ex As Exception
                decPorTab = 0
            End Try
        End If
        decImpDisp = decPunDisp * decPorTab / 100
        If decTotDeb > decImpDisp Then
            decPunUtil = decPunDisp : decPunDisp = 0
            decPag = decImpDisp : decPunPorAcu = decTotDeb - decImpDisp
        Else
            Try
                decPunUtil = decTotDeb / (decPorTab / 100)
            Catch ex As Exception
                decPunUtil = 0
            End Try
            decPunDisp = decPunDisp - decPunUtil : decPag = decTotDeb : decPunPorAcu = 0
        End If
    End Sub
    ''' <summary>
    ''' Builds decEfeNet as a cash total for the same mEmp value: payments on PLUs starting with 91,
    ''' plus the aCam sum from vwCta, plus the aSub sum of PLUs starting with 8898 from vwCdx.
    ''' </summary>
    Private Sub Calcular_EfeTot()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " AND aOrd = @Ord"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Ord", mEmp)
        Try
            ' SUM returns NULL when no rows match. ExecuteScalar then gives DBNull, the conversion
            ' to a number throws, and the Catch sets the amount to 0.
            decEfeNet = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decEfeNet = 0
        End Try
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCaj = @Caj"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Caj", mEmp)
        Try
            mdecCam = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecCam = 0
        End Try
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE SUBSTRING(aPlu, 1, 4) = '8898' " & " AND aOrd = @Ord"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Ord", mEmp)
        Try
            mdecSalEfe = cmdSum.ExecuteScalar()
        Catch ex As Exception
            mdecSalEfe = 0
        End Try
        ' The three sums are added only after all of them have been read, and each one that failed
        ' already counts as 0.
        decEfeNet = decEfeNet + mdecCam + mdecSalEfe
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Records a percentage or fixed-amount coupon as a payment line, then marks the order's
    ''' existing amounts as negative and refreshes the totals.
    ''' </summary>
    Private Sub Registrar_PropInc()
        '==================================== PAGO CON CUPON ====================================
        Leer_PluProp()
        ' Flag 28 in mVecPlu takes the percentage from decPre1. Otherwise it takes the 4th and 5th
        ' characters of the PLU code. For example, "97015" gives 15, which becomes 0.15.
        If Mid$(mVecPlu, 28, 1) = "1" Then
            Try
                decPorPro = decPre1 / 100
            Catch ex As Exception
                decPorPro = 0
            End Try
        Else
            Try
                decPorPro = CDec(Mid$(strPluX, 4, 2)) / 100
            Catch ex As Exception
                decPorPro = 0
            End Try
        End If
        ' The second assignment replaces the first, so the base for the coupon is decTotCta +
        ' dec94.
        decTotDeb = decTotCta + decTotPag : decTotDeb = decTotCta + dec94
        ' Example: a base of 200 at 0.15 gives decPag 30, decUniX -30 and strPago "30.00".
        decPag = decTotDeb * decPorPro
        ' When flags 28 and 113 are both "1", decPre1 is a fixed amount that replaces the
        ' percentage result.
        If Mid$(mVecPlu, 28, 1) = "1" And Mid$(mVecPlu, 113, 1) = "1" Then decPag = decPre1
        ' Either the PLU flag at position 9 or the POS flag at position 152 rounds the coupon to
        ' whole units.
        If Mid$(mVecPlu, 9, 1) = "1" Then decPag = Math.Round(decPag, 0)
        If Mid$(mVecPos, 152, 1) = "1" Then decPag = Math.Round(decPag, 0)
        mdecPro = decPag
        Try
            decUniX = -1 * decPag
            decPro = decPag
            strPago = Format(decPag, "##0.00").ToString
            strHor = Format(Now, "HH:mm").ToString
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            ' The connection has to be open for Registra_Pago. The Finally closes and disposes it
            ' even when registering throws.
            cnnBDCta.Open()
            Try
                sPtr = mPtr
                Registra_Pago()
            Finally
                cnnBDCta.Close()
                cnnBDCta.Dispose()
            End Try
            Exhibe_Pagos()
            ' Flips each positive aExt in davCdx2 to negative, skipping rows with no PLU. Values
            ' that are already negative are left alone, so running this twice does not flip them
            ' back.
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strPluX = davCdx2.Item(intJ).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                If strPluX <> "" Then
                    If davCdx2.Item(intJ).Item("aExt") > 0 Then
                        davCdx2.Item(intJ).Item("aExt") = -1 * davCdx2.Item(intJ).Item("aExt")
                    End If
                End If

            Next

            Calcular_decPro()
            Exhibir_Totales()
            ' bol929 is set only when every step above finished. Any exception jumps to the empty
            ' Catch and leaves it unchanged.
            bol929 = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' For mWeb values other than 1, 2 or 3, mMsg1 keeps whatever text it already had.
    ''' </summary>
    Private Sub Asignar_Msg1()
        '==================================== MENSAJE ===========================================
        Select Case mWeb
            Case 1 : mMsg1 = "Pagar con órdenes Web"
            Case 2 : mMsg1 = "Pagar con App Certificado"
            Case 3 : mMsg1 = "Pagar con App Puntos"
        End Select
    End Sub
    ''' <summary>
    ''' Checks the single-combo limits in priority order: promotion (41), then bucket (40), then
    ''' macro quantity (102). If no flag is set, mMsg1 is left unchanged.
    ''' </summary>
    Private Sub Asignar_Msg1_Combo()
        If Mid$(mVecPlu, 41, 1) = "1" Then
            mMsg1 = "Sólo permite 1 combo promoción"
        ElseIf Mid$(mVecPlu, 40, 1) = "1" Then
            mMsg1 = "Sólo permite 1 combo cubeta"
        ElseIf Mid$(mVecPlu, 102, 1) = "1" Then
            mMsg1 = "Sólo permite 1 combo macro cantidad"
        End If
    End Sub
    ''' <summary>
    ''' Shows whatever text is already in mMsg1 as a refusal, then returns input focus to the SKU
    ''' box.
    ''' </summary>
    Private Sub Exhibe_Msg1()
        mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0 : Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    Private Sub Exhibe_Msg_TarjetaNoAut()
        mMsg1 = "Tarjeta no autorizada"
        mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0 : Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    ''' <summary>
    ''' Works out decPag as decPorDsc applied to the sale amount of the classifications that allow a
    ''' discount. It groups grid rows by super-department, then maps each super-department to a
    ''' classification.
    ''' </summary>
    Private Sub Calcular_Descuento()
        '==================================== DESCUENTO =========================================
        For intI = 1 To 8
            decTotSup(intI) = 0
        Next
        For intI = 1 To 5
            decTotCla(intI) = 0
        Next
        ' Reads grdCdx by the same index as davCdx, so the grid rows must line up with the data
        ' rows.
        For intI = 0 To davCdx.Count - 1
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX <> "V" Then
                Try
                    strPluS = grdCdx.Rows(intI).Cells("Plu").Value
                Catch ex As Exception
                    strPluS = ""
                End Try
                ' With more than one note (mNot > 1), only rows belonging to the current note
                ' mNota count. Rows from other notes add 0.
                If mNot > 1 Then
                    If davCdx.Item(intI).Item("aNot") = mNota Then
                        Try
                            decExtS = grdCdx.Rows(intI).Cells("Ext2").Value
                        Catch ex As Exception
                            decExtS = 0
                        End Try
                    Else
                        decExtS = 0
                    End If
                Else
                    Try
                        decExtS = grdCdx.Rows(intI).Cells("Ext2").Value
                    Catch ex As Exception
                        decExtS = 0
                    End Try
                End If
                Try
                    ' The first digit of the PLU is the super-department index. A PLU that cannot
                    ' be parsed goes into bucket 8.
                    intS = CInt(Mid(strPluS, 1, 1))
                Catch ex As Exception
                    intS = 8
                End Try
                decTotSup(intS) += decExtS
            End If
        Next
        '-- Totaliza por clasificación, con base en el vector de plu de
        '-- superdepartamento / clasificación prioritaria --
        For intS = 1 To 8
            Try
                ' The character at position intS of mVecSup is that super-department's priority.
                ' Priority p lands in classification p+1, and an unreadable priority sends it to
                ' classification 5. Example: "2" at position 3 adds decTotSup(3) to decTotCla(3).
                intPSup = Mid(mVecSup, intS, 1)
            Catch ex As Exception
                intPSup = 4
            End Try
            intK = intPSup + 1
            decTotCla(intK) += decTotSup(intS)
        Next
        '-- Asigna el total de la clasificación que permite descuento --
        strVecPlu = Mid(mVecPlu, 35, 5)
        ' Positions 35 to 39 of mVecPlu flag which of the five classifications can be discounted.
        ' "00000" means the whole account decTotCta. "10100" means classifications 1 and 3 only.
        If strVecPlu = "00000" Then
            decPag = decTotCta * decPorDsc
        Else
            decSubTot = 0
            For intS = 1 To 5
                If Mid(strVecPlu, intS, 1) = "1" Then
                    decSubTot += decTotCla(intS)
                End If
            Next
            decPag = decSubTot * decPorDsc
        End If
        If Mid$(mVecPlu, 9, 1) = "1" Then decPag = Math.Round(decPag, 0)
    End Sub
    ''' <summary>
    ''' Relies on the DayOfWeek enumeration numbering Sunday as 0 through Saturday as 6.
    ''' </summary>
    Private Sub Calcular_Dia()
        '==================================== DIA DE LA SEMANA ==================================
        intDw = Today.DayOfWeek : strDw = ""
        Select Case intDw
            Case 0 : strDw = "Domingo"
            Case 1 : strDw = "Lunes"
            Case 2 : strDw = "Martes"
            Case 3 : strDw = "Miércoles"
            Case 4 : strDw = "Jueves"
            Case 5 : strDw = "Viernes"
            Case 6 : strDw = "Sabado"
        End Select
    End Sub
    ''' <summary>
    ''' Sends a payment entry to Validar_Pago and Registrar_Pago by payment flag or PLU prefix.
    ''' Nothing is registered unless Validar_Pago leaves decPag above zero.
    ''' </summary>
    Private Sub Proceso_Pago()
        decDlsX = 0
        mdecPro = 0
        If Mid$(mVecPlu, 33, 1) = "1" Then '-- verifica si el plu es de pago
            Validar_Pago()
            If decPag > 0 Then '-- verifica que el pago sea mayor de cero
                ' The overpayment check runs first. When mdecCobExc is non-zero, it adds a
                ' tolerance on top of the debt. Example: a debt of 100 with a tolerance of 20
                ' accepts 115 and rejects 125.
                If Mid$(mVecPlu, 6, 1) = "1" AndAlso decPag > decTotDeb Then '-- verifica si el plu acepta pago excesivo y si el pago es mayor que la cuenta
                    '===== VALIDA EL COBRO EXCESIVO ========================================
                    Exhibir_MsgPagoMayorSaldo()
                    txtCve.Focus()
                Else
                    If mdecCobExc = 0 Then  '-- verifica si existe cobro excesivo definido
                        Registrar_Pago()
                        ' bolDlls is reset only in this branch and the dollar branch, after a
                        ' registration that was accepted.
                        bolDlls = False
                    Else
                        If decPag > decTotDeb + mdecCobExc Then
                            Exhibir_MsgCobroExcesivo()
                            txtCve.Focus()
                        Else
                            Registrar_Pago()
                            bolDlls = False
                        End If
                    End If
                End If
            End If
        Else
            ' PLUs without the payment flag are routed by their first two digits. Prefixes 95, 96
            ' and 97 do nothing here.
            Select Case Mid$(strPluX, 1, 2)
                '-------------------------------- 91 --------------------
                Case "91"
                    Select Case strPluX
                        Case "91101" '--verifica si el pago es en efectivo
                            '===== PAGAR CON EFECTIVO ==================================================
                            Validar_Pago()
                            If decPag > 0 Then Registrar_Pago()
                        Case "91102" '--verifica si el pago es en dólares
                            '===== PAGAR CON DOLARES ===================================================
                            Validar_Pago()
                            If decPag > 0 Then
                                ' Dollar payments go through the same overpayment and tolerance
                                ' checks as flagged payment PLUs.
                                If Mid$(mVecPlu, 6, 1) = "1" AndAlso decPag > decTotDeb Then   '-- verifica si el plu acepta pago excesivo y si el pago es mayor que la cuenta
                                    '===== VALIDA EL COBRO EXCESIVO ========================================
                                    Exhibir_MsgPagoMayorSaldo()
                                    txtCve.Focus()
                                Else
                                    If mdecCobExc = 0 Then
                                        Registrar_Pago()
                                        bolDlls = False
                                    Else
                                        If decPag > decTotDeb + mdecCobExc Then
                                            Exhibir_MsgCobroExcesivo()
                                            txtCve.Focus()
                                        Else
                                            Registrar_Pago()
                                            bolDlls = False
                                        End If
                                    End If
                                End If
                            End If
                        Case Else
                            '===== PAGAR CON OTRAS FORMAS ==============================================
                            Validar_Pago()
                            If decPag > 0 Then Registrar_Pago()
                    End Select
                    '-------------------------------- 92 --------------------
                Case "92"
                    '===== PAGAR CON TARJETA BANCARIA ==========================================
                    Validar_Pago()
                    If decPag > 0 Then Registrar_Pago()
                    '-------------------------------- 93 --------------------
                Case "93"
                    '===== PAGAR CON VALES DESPENSA ============================================
                    Validar_Pago()
                    If decPag > 0 Then Registrar_Pago()
                    '-------------------------------- 94 --------------------
                Case "94" '--verifica si el pago es con tarjeta de gasolina
                    ' Within prefix 94, only codes starting with 941 are registered.
                    If Mid$(strPluX, 1, 3) = "941" Then
                        '===== PAGAR CON TARJETA DE GASOLINA =======================================
                        Validar_Pago()
                        If decPag > 0 Then Registrar_Pago()
                    End If
                    '-------------------------------- 95 --------------------
                Case "95"
                    '===== PAGAR CON SERVICIOS EN FRAX =========================================
                    '-------------------------------- 96 --------------------
                Case "96"
                    '===== PAGAR CON DATAFONO =================================================
                    '-------------------------------- 97 --------------------
                Case "97"
                    '===== PAGAR CON CUPON =================================================
                    '-------------------------------- 98 --------------------
                Case "98"
                    '===== PAGAR CON CREDITO A HABITACION ======================================
                    Validar_Pago()
                    If decPag > 0 Then
                        ' Keeps reopening the cashier-assignment dialog until it returns a
                        ' non-zero room number in mCaj. Text that is not numeric gives 0 through
                        ' Val, so the prompt repeats.
                        Do
125:                        mSta = 7
                            Dim frmCua As New frmPos_AsignarCajero
                            frmCua.ShowDialog()
                            frmCua.Dispose()
                            Try : mCuarto = Val(mCaj) : Catch ex As Exception : mCuarto = 0 : End Try
                            If mCuarto <> 0 Then Exit Do
                            mMsg1 = "Debe asignar un número de cuarto"
                            mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0 : Exhibir_Mensaje()
                        Loop
                        ' The value 9999 ends the loop but skips registration.
                        If mCaj <> "9999" Then If decPag > 0 Then Registrar_Pago()
                    End If
                    '-------------------------------- 99 --------------------
                Case "99"
                    '===== PAGAR CON SERVICIOS EN FRAX (AVIADOR) ===============================
                    Validar_Pago()
                    If decPag > 0 Then Registrar_Pago()
            End Select
            '--------------------------------
        End If
    End Sub
    ''' <summary>
    ''' Shows the price dialog modally, then clears mExhPre and puts the PLU selector back in its
    ''' idle state.
    ''' </summary>
    Private Sub Exhibir_Precio()
        '==================================== EXHIBIR PRECIO ====================================
        Cursor.Current = Cursors.WaitCursor
        Dim frmExhPre As New frmPos_ExhibePrecio()
        frmExhPre.ShowDialog()
        frmExhPre.Dispose()
        Cursor.Current = Cursors.Default
        mExhPre = 0
        Inicializar_SelPlu()
    End Sub
    Private Sub Inicializar_SelPlu()
        ' Resets mGte and shows the blue "SELECCIONAR PLU" label.
        mGte = 0 : lblSelPlu.Text = "SELECCIONAR PLU" : lblSelPlu.BackColor = Color.Blue : lblSelPlu.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Loads the cash PLU 91101, with English names when position 66 of mVecPos is "1" and Spanish
    ''' names otherwise.
    ''' </summary>
    Private Sub Asignar_Efectivo()
        strPluX = "91101"
        Select Case Mid$(mVecPos, 66, 1)
            Case "1" : strNomLX = "CASH" : strNomCX = "CASH"
            Case Else : strNomLX = "EFECTIVO" : strNomCX = "EFECTIVO"
        End Select
    End Sub
    ''' <summary>
    ''' Opens a PLU catalog (the inventory one when flag 4 of mVecPlu is set) and takes its
    ''' selection from mPlu. It then applies the airtime, single-PLU and bucket-quantity limits
    ''' before the PLU is accepted.
    ''' </summary>
    Private Sub Exhibir_CatalogoPlus()
        '==================================== CONSULTA DE PLUS ====================================
        Cursor.Current = Cursors.WaitCursor
        mCatPlu = 0
        If Mid$(mVecPlu, 4, 1) Then
            Dim frmCsr As New frmPos_ConsultarPluInv
            frmCsr.ShowDialog() : frmCsr.Dispose()
        Else
            Dim frmCsr As New frmPos_ConsultarPlu
            frmCsr.ShowDialog() : frmCsr.Dispose()
        End If
        Cursor.Current = Cursors.Default
        strPluX = mPlu
        ' An empty mPlu, such as a closed catalog, ends the method with nothing else checked.
        If mPlu <> "" Then
            '-- Exhibe Cantidad --
            If mBtnSalir <> 1 Then
                Try
                    lblCan.Text = mCan.ToString
                Catch Ex As Exception
                    lblCan.Text = ""
                End Try
            End If
            bolTodCat = True
            Leer_Plu()
            ' Once mbolTieAir is set, every later PLU that does not start with 9 is rejected.
            If Mid(strPluX, 1, 1) <> "9" Then '-- que no sea SuperExtra
                If mbolTieAir Then
                    '===== MENSAJE "PLU TIENE TIEMPO DE AIRE ===================================
                    Msg_PluTieneTieAir()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
            End If
            ' A PLU with flag 115 must be the first and only line. Accepting it sets mbolTieAir,
            ' which blocks later non-9 PLUs.
            If Mid$(mVecPlu, 115, 1) = "1" Then
                If davCdx.Count > 0 Then
                    '===== MENSAJE "DEBE SER EL ÚNICO PLU EN LA GUIA"
                    Msg_TienePlus()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
                mbolTieAir = True
            End If
            Leer_Enrutamiento()
            If bolCmbCub Then
                Try
                    ' Bucket quantity is the typed quantity, 1 if the label is not numeric, times
                    ' intCanCmbCub.
                    intCan = CInt(lblCan.Text)
                Catch Ex As Exception
                    intCan = 1
                End Try
                intCan = intCan * intCanCmbCub
                If bolCmbCubPro Then
                    ' When the counter plus the quantity would pass intMaxCub, the PLU is rejected,
                    ' the quantity is cleared and bolExcCubPro is set.
                    If intPluCub + intCan > intMaxCub Then
                        ' Example: intPluCub 4, intCan 3 and intMaxCub 6 gives 7, which is more
                        ' than 6, so the message reads "Excede 1 de los 6 plus autorizados".
                        mMsg1 = "Excede " & (intPluCub + intCan - intMaxCub).ToString() & " de los " & intMaxCub.ToString() & " plus autorizados"
                        mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0 : Exhibir_Mensaje()
                        Me.ActiveControl = txtSku : strCan = "" : lblCan.Text = strCan
                        txtSku.Focus() : bolExcCubPro = True : Exit Sub
                    Else
                        bolExcCubPro = False
                    End If
                End If
                ' The counter grows only for accepted PLUs, because a rejection exits before this
                ' line. Without the limit flag it grows with no cap.
                intPluCub = intPluCub + intCan
            End If
        End If
    End Sub
End Class
