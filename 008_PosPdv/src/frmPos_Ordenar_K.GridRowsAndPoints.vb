' Builds order lines for a point-of-sale ticket and keeps the related running values. Asignar_Grid
' takes the current item held in shared form fields (PLU, quantity, prices, names and flag strings
' such as mVecPlu, mVecPdv and mVecPos, each read one character at a time with Mid). It resolves
' the price, combo, package, zero-price and credit-limit rules, may ask for a quantity, and then
' calls Registra_Grid to append the row to davCdx. Asignar_GridMemo appends a memo row the same
' way, Calcular_Puntos_1 totals loyalty points over the existing grid rows, and Validar_Pago
' rejects a zero payment. Loop indexes intI and intC are form fields shared between methods, so
' callers must set them before the helpers that read them.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    'para asignar al detalle de la cuenta
    Dim strVodImp As String

#End Region

#Region "Ventana"
#End Region

#Region "Procedimientos"
#End Region


#Region "Metodos"

    ''' <summary>
    ''' Adds quantity times decPuntos into decPunAcum for every grid row of note mNota, skipping the
    ''' tip PLU, voided rows ("V"), rows with no quantity and rows whose flag 21 in their Vec string
    ''' is "1"; for example a row with quantity 2 and decPuntos 5 adds 10.
    ''' </summary>
    Private Sub Calcular_Puntos_1()
        decPunAcum = 0
        ' The connection is opened once for the whole loop and closed after it, not once per row.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        ' The loop runs to davCdx.Count but reads cells from grdCdx; each read sits in its own
        ' Try, so a missing or null cell falls back to a default instead of stopping the loop.
        For intI = 0 To davCdx.Count - 1
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                decCanPun = grdCdx.Rows(intI).Cells("Canx").Value
            Catch ex As Exception
                decCanPun = 0
            End Try
            Try
                strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                ' The fallback is 200 zeros, so the flag 21 test below reads "0" and the row still
                ' counts for points.
                strVecPlu = StrDup(200, "0")
            End Try
            Try
                strNotX = grdCdx.Rows(intI).Cells("Nota").Value
            Catch ex As Exception
                ' A row with no note defaults to note "1".
                strNotX = "1"
            End Try
            Try
                strHorX = grdCdx.Rows(intI).Cells("Hor").Value
            Catch ex As Exception
                strHorX = ""
            End Try
            If mNota = strNotX Then 'solo en esta nota
                If strPluX <> "88994" Then 'propina
                    If strVodX <> "V" Then
                        If decCanPun > 0 Then 'has cantidad
                            If Mid(strVecPlu, 21, 1) <> "1" Then 'no es eliminable
                                ' Leer_Puntos runs per row before decPuntos is used in the sum
                                ' below.
                                Leer_Puntos()
                                'promo
                                If Mid(mVecPdv, 58, 1) = "1" Then
                                    For intK = 0 To mdavEpu.Count - 1
                                        If strHorX >= mdavEpu.Item(intK)!aHor1 And strHorX <= mdavEpu.Item(intK)!aHor2 Then
                                            decCanPun = 0
                                            Exit For
                                        End If
                                    Next
                                End If
                                decPunAcum = decPunAcum + (decCanPun * decPuntos)
                            End If
                        End If
                    End If
                End If
            End If
        Next
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub

    ''' <summary>
    ''' Completes the current item's values and, unless a rule stops it, registers it. Every Exit
    ''' Sub below leaves the row out of the grid and leaves bolNvoReg unchanged.
    ''' </summary>
    Private Sub Asignar_Grid()
        ' decBono comes in per unit and is scaled by quantity, e.g. 1.5 with quantity 3 becomes
        ' 4.5.
        decBono = decCanX * decBono
        If mNumCert <> "" Then
            If Mid(mVecPdv, 69, 1) = "1" Then
                ' With flag 69 on, the long name shows "Cer ", twelve x characters and only
                ' characters 13 to 16 of mNumCert, while the short name keeps the full number.
                strNomLX = "Cer xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                strNomCX = mNumCert
            Else
                strNomLX = "Cer " & mNumCert
                strNomCX = mNumCert
            End If
        End If
        ' mBasMan is a one-shot flag: it marks the short name with a leading "_" and is reset at
        ' once. That "_" later exempts the row from the zero-price message.
        If mBasMan = 1 Then
            strNomCX = "_" & strNomCX
            mBasMan = 0
        End If
        If Mid(mVecPdv, 38, 1) = "1" Then
            Leer_TablaIva()
            Try
                ' Tax is the extended amount times the percentage from Leer_TablaIva, e.g. 200 at
                ' 10 percent gives 20; any failure gives zero tax.
                decIvaX = decExtX * (decPor / 100)
            Catch ex As Exception
                decIvaX = 0
            End Try
        Else
            decIvaX = 0
        End If
        ' Price-table repricing is skipped for lines whose send status is "s".
        If strStaEnvX <> "s" Then
            If bolTabPre Then
                intTabEp = intTabPre
                ' When flag 25 is on, the price comes from davTab at the row given by the shared
                ' intI, the table-price mode is turned off and a message is shown. Otherwise
                ' Asignar_PrecioTablero sets decPre1.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Try
                        decPre1 = davTab.Item(intI)!aPre1
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                    bolTabPre = False
                    mMsg1 = "No aplica para plu de tiempo"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    bolTabPre = False
                Else
                    Asignar_PrecioTablero()
                End If
                decUniX = decPre1
                decExtX = decCanX * decUniX
                Asignar_ValoresString()
            Else
                ' Outside the 8893 PLUs, and only with flag 30 of mVecPos on and mPlu not starting
                ' with 8897 or 8898, the price table is looked up from davTpo at row mTip - 1. Any
                ' failure, such as mTip 0 giving index -1, falls back to table 1.
                If Mid(strPluX, 1, 4) <> "8893" Then
                    If Mid(mVecPos, 30, 1) = "1" Then
                        If Not (Mid(mPlu, 1, 4) = "8897" Or Mid(mPlu, 1, 4) = "8898") Then
                            Try
                                intTabPre = davTpo.Item(mTip - 1)!aTab
                            Catch ex As Exception
                                intTabPre = 1 'precio default
                            End Try
                            intTabEp = intTabPre
                            ' With bolTodCat set, the table price applies directly; otherwise it
                            ' applies only for catalog rows whose aCve matches the PLU. The loop
                            ' index intC is the shared field that Asignar_PreciosCatalogo reads.
                            If bolTodCat Then
                                Asignar_PrecioTablero88999()
                            Else
                                For intC = 0 To davCat.Count - 1
                                    If strPluX = davCat.Item(intC)!aCve Then
                                        Asignar_PreciosCatalogo()
                                        Asignar_PrecioTablero88999()
                                    End If
                                Next
                            End If
                            ' Flag 24 keeps the unit price already set instead of taking decPre1,
                            ' but the extended amount is still recomputed.
                            If Mid(mVecPlu, 24, 1) <> "1" Then
                                decUniX = decPre1
                            End If
                            decExtX = decCanX * decUniX
                            Asignar_ValoresString()
                        End If
                    End If
                End If
            End If
        End If

        ' For a combo, the head line (intM = 0) takes the short name as its long name; each later
        ' component is handled by flag 32 below.
        If (bolCmbMac Or bolCmbCub) And intM = 0 Then
            strNomLX = strNomCX
        ElseIf bolCmbMac Or bolCmbCub Then
            ' With flag 32 at "0", a component is charged only its price difference decDifMac,
            ' unless bolCmbCubPro is set. Either way its bonus, second tax string and tax are
            ' cleared after the Select.
            Select Case Mid(mVecPlu, 32, 1)
                Case "0"
                    If bolCmbCubPro = False Then
                        decUniX = decDifMac
                        decExtX = decCanX * decDifMac
                    End If
                    Select Case decDifMac
                        ' A zero difference blanks the printed unit and extended strings. The name
                        ' is indented by three spaces, and the leading-spaces test stops it being
                        ' indented twice.
                        Case 0
                            If bolCmbCubPro = False Then
                                strUniX = ""
                                strExtX = ""
                            End If
                            If Not (Mid(mVecPlu, 22, 1) = "1" Or Mid(mVecPlu, 40, 1) = "1") Then
                                Try
                                    If Mid(strNomLX, 1, 3) <> "   " Then
                                        ' The Boolean from the flag 43 test is matched against
                                        ' Case 0, which takes the False result, and against Case
                                        ' True. With flag 43 on, Obtener_CanCmbCub supplies
                                        ' strDesCc to put in front of the name, or "*C*" when it
                                        ' is empty.
                                        Select Case Mid(mVecPlu, 43, 1) = "1"
                                            Case 0
                                                If Not bolExhCta Then
                                                    strNomLX = "   " & strNomLX 'C 20131223
                                                    strNomCX = "   " & strNomCX
                                                End If
                                            Case True
                                                Obtener_CanCmbCub()
                                                If strDesCc = "" Then
                                                    strNomLX = "   *C* " & strNomLX
                                                    strNomCX = "   *C* " & strNomCX
                                                Else
                                                    strNomLX = "   " & strDesCc & " " & strNomLX
                                                    strNomCX = "   " & strDesCc & " " & strNomCX
                                                End If
                                        End Select
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        Case Else
                            If bolCmbCubPro = False Then
                                If bolCmbCubPro Then
                                    strUniX = Format(decDifMac, "##0.00").ToString
                                Else
                                    strUniX = Format(decUniX, "##0.00").ToString
                                End If
                                strExtX = Format(decExtX, "##0.00").ToString
                                ' Obtener_intRes decides the label: a result of 0 adds " *Dif*"
                                ' after the indented name, and any other value only indents it.
                                Obtener_intRes()
                                Select Case intRes
                                    Case 0
                                        Try
                                            If Mid(strNomLX, 1, 3) <> "   " Then
                                                strNomLX = "   " & strNomLX & " *Dif*"
                                                strNomCX = "   " & strNomCX & " *Dif*"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Case Else
                                        Try
                                            If Mid(strNomLX, 1, 3) <> "   " Then
                                                strNomLX = "   " & strNomLX
                                                strNomCX = "   " & strNomCX
                                            End If
                                        Catch ex As Exception
                                        End Try
                                End Select
                            End If
                    End Select
                    decBono = 0
                    strImp2 = ""
                    decIvaX = 0
                Case "1"
                    strNomLX = "   " & strNomLX
                    strNomCX = "   " & strNomCX
            End Select
        End If

        'para empaques
        If bolMacPaq And intMac > 0 Then
            decUniX = 0
            decExtX = 0
            strUniX = ""
            strExtX = ""
            decBono = 0
            strImp2 = ""
            decIvaX = 0
            strNomLX = "   " & strNomLX
            strNomCX = "   " & strNomCX
        End If

        'mostrar mensaje de precio a 0
        If Mid(strPluX, 1, 4) <> "8893" Then 'hora
            If strPluX <> "88994" Then
                If decUniX = 0 Then
                    If Mid(mVecPlu, 26, 1) <> "1" Then
                        If strModX = "0" Then 'esta linea no debera ser movificada porse mensaje de que le moduifque el precio a 0
                            If bolCmbMac = False Then
                                If bolCmbCub = False Then
                                    If bolMacPaq = False Then
                                        If Mid(mVecPlu, 24, 1) <> "1" Then
                                            If strPluX <> "88992" Then
                                                If Mid(strNomCX, 1, 1) <> "_" Then ' *fidelidad*
                                                    If strPluX <> "88996" Then 'membresia
                                                        If bolCmbCubPro = False Then
                                                            If bolExhCta = False Then 'es promocion 2por1
                                                                Exhibir_MsgPrecioCero()
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        If intMac = 0 Then
                                            If strPluX <> "88996" Then
                                                Exhibir_MsgPrecioCero()
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' With credit on and a nonzero limit, the new line is refused when the previous balance
        ' plus the ticket total in lblTot plus this extended amount goes over mMaxCre. For example
        ' 800 + 150 + 100 = 1050 is over a limit of 1000. An unreadable total counts as zero, and
        ' bolCta skips the check.
        If mCre = 1 Then
            If mMaxCre <> 0 Then
                Try
                    decTotCta = lblTot.Text
                Catch ex As Exception
                    decTotCta = 0
                End Try
                If bolCta = False Then
                    If (mdecSalAnt + decTotCta) + decExtX > mMaxCre Then
                        Exhibe_MsgLimCre()
                        Exit Sub
                    End If
                End If
            End If
        Else
            lblCredito.Text = ""
        End If

        ' Package rows get the "_" marker only here, after the zero-price check above has been
        ' passed.
        If bolMacPaq = True Then strNomCX = "_" & strNomCX

        'Capturar Cantidad
        If strPluX <> "88996" Then 'membresia
            If Not (mImpCons = 1 And mNot > 1) Then
                ' Flag 47 on an unsent line indents the name and clears the quantity to zero and
                ' an empty string before the quantity step.
                If Mid(mVecPlu, 47, 1) = "1" Then
                    If strStaEnvX <> "s" Then
                        strNomLX = "   " & strNomLX
                        strNomCX = "   " & strNomCX
                        decCanX = 0
                        strCanX = ""
                    End If
                End If
                ' The quantity step runs only for PLUs not starting with "89", lines not modified
                ' ("1") and intStatus 0. The item's display values are first copied into
                ' module-level m* fields, and mintNumKio starts at 1, so the quantity is 1 unless
                ' it is changed.
                If Mid(strPluX, 1, 2) <> "89" Then
                    If strModX <> "1" Then
                        If intStatus = 0 Then
                            mDesPluKio = strTxtX
                            mImgX = strImgX
                            mTxtX = strTxtX
                            mintNumKio = 1
                            mintVoid = 0
                            mModX = strModX
                            mNegBlaX = intNegBlaX
                            mNorNegX = intNorNegX
                            mTamLetX = intTamLetX
                            mstrPluX = strPluX
                            mdecPre1 = decPre1
                            ' While bolPag is set, no dialog is shown and mintBtnRes is set to 1,
                            ' which ends the method below without registering the line.
                            Select Case bolPag
                                Case True
                                    mintBtnRes = 1
                                Case Else
                                    Cursor.Current = Cursors.WaitCursor
                                    Dim fcan As New frmPos_Cantidad
                                    fcan.ShowDialog()
                                    fcan.Dispose()
                                    Cursor.Current = Cursors.Default
                            End Select
                            lblNum.Text = mintNumKio.ToString
                            lblCan.Text = mintNumKio.ToString
                            ' The quantity read back from mintNumKio replaces decCanX, and the
                            ' extended amount and its display strings are recomputed from it.
                            decCanX = mintNumKio
                            decExtX = decCanX * decUniX
                            strCanX = decCanX.ToString
                            strExtX = Format(decExtX, "##0.00").ToString
                            If mintBtnRes = 1 Then 'los datos ya fueorn capturados
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' The row is appended only after all the checks above. A combo then reloads its
                ' combo state through the three calls that follow.
                Registra_Grid()
                If bolCmbCub Then
                    Cargar_strVecP()
                    Leer_VariablesCmbCub()
                    Verificar_intPluCub()
                End If
            End If
        End If

        ' bolNvoReg is set only when the method runs to its end.
        bolNvoReg = True
    End Sub

    ''' <summary>
    ''' Copies the nine price columns of catalog row intC into decPre1 to decPre9. Each column has
    ''' its own Try, so a missing or null column becomes 0 without affecting the others; callers
    ''' must set intC first.
    ''' </summary>
    Private Sub Asignar_PreciosCatalogo()
        Try
            decPre1 = davCat.Item(intC)!aPre1
        Catch ex As Exception
            decPre1 = 0
        End Try
        Try
            decPre2 = davCat.Item(intC)!aPre2
        Catch ex As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = davCat.Item(intC)!aPre3
        Catch ex As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = davCat.Item(intC)!aPre4
        Catch ex As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = davCat.Item(intC)!aPre5
        Catch ex As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = davCat.Item(intC)!aPre6
        Catch ex As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = davCat.Item(intC)!aPre7
        Catch ex As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = davCat.Item(intC)!aPre8
        Catch ex As Exception
            decPre8 = 0
        End Try
        Try
            decPre9 = davCat.Item(intC)!aPre9
        Catch ex As Exception
            decPre9 = 0
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row to davCdx built from the current form fields, so every field Asignar_Grid
    ''' resolves must be set before this call. aTabPre is always written as 1, and aVec receives the
    ''' item's mVecPlu flag string.
    ''' </summary>
    Private Sub Registra_Grid()
        Try
            ' Any exception while building the row is caught and ignored, so the caller carries on
            ' whether or not the row was stored.
            Dim drCdx As DataRowView
            drCdx = davCdx.AddNew
            drCdx.BeginEdit()
            drCdx!aPtr = intPtrX
            drCdx!aPlu = strPluX
            drCdx!aNomL = strNomLX
            drCdx!aCan = decCanX
            drCdx!aUni = decUniX
            drCdx!aExt = decExtX
            drCdx!aPos = strPosX
            drCdx!aAbr = strMeaX
            drCdx!aMeo = strMeoX
            drCdx!aLoc = strLocX
            drCdx!aNot = strNotX
            drCdx!aVod = strVodX
            drCdx!aHor = strHorX
            drCdx!aStaEnv = strStaEnvX
            drCdx!aNomC = strNomCX
            drCdx!aGteCanc = strGteCX
            drCdx!aHorCanc = strHorCX
            drCdx!aMod = strModX
            drCdx!aImp = strImpX
            drCdx!aCan2 = strCanX
            drCdx!aUni2 = strUniX
            drCdx!aExt2 = strExtX
            drCdx!aMotCanc = strMotCancX
            drCdx!aReo = strReoX
            drCdx!aTabPre = 1
            drCdx!aVodImp = strVodImp
            drCdx!aSku = strCveSku
            drCdx!aVec = mVecPlu
            drCdx!aNumVen = strNumVen
            drCdx!aBono = decBono
            drCdx!aImp2 = strImp2
            drCdx!aTabIva = strTabIva
            drCdx!aIva2 = decIvaX
            drCdx!aImg = strImgX
            drCdx!aTxt = strTxtX
            drCdx!aNegBla = intNegBlaX
            drCdx!aNorNeg = intNorNegX
            drCdx!aTamLet = intTamLetX
            drCdx.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends a memo row under PLU 88992 with zero quantity and amounts, empty display strings and
    ''' "." placeholders for the void and cancellation fields. Position, note, hour, print and
    ''' reorder values come from the current form fields. The zero-price check in Asignar_Grid
    ''' exempts this PLU.
    ''' </summary>
    Private Sub Asignar_GridMemo()
        Try
            Dim drCdx As DataRowView
            drCdx = davCdx.AddNew
            drCdx.BeginEdit()
            drCdx!aPtr = intPtrX
            drCdx!aPlu = "88992"
            drCdx!aNomL = strNomLX
            drCdx!aCan = 0
            drCdx!aUni = 0
            drCdx!aExt = 0
            drCdx!aPos = strPosX
            drCdx!aAbr = strMeaX
            drCdx!aMeo = strMeoX
            drCdx!aLoc = strLocX
            drCdx!aNot = strNotX
            drCdx!aVod = "."
            drCdx!aHor = strHorX
            drCdx!aStaEnv = ""
            drCdx!aNomC = ""
            drCdx!aGteCanc = "."
            drCdx!aHorCanc = "."
            drCdx!aMod = "0"
            drCdx!aImp = strImpX
            drCdx!aCan2 = ""
            drCdx!aUni2 = ""
            drCdx!aExt2 = ""
            drCdx!aMotCanc = "."
            drCdx!aReo = strReoX
            drCdx!aTabPre = 1
            drCdx.EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A payment of zero shows a not-authorized message, brings the keypad frame back to the front
    ''' and clears and focuses the entry box; any nonzero amount passes with no action.
    ''' </summary>
    Private Sub Validar_Pago()
        If decPag = 0 Then
            mMsg1 = "Debe ingresar un importe"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            fraTeclado.Visible = True
            fraTeclado.BringToFront()
            txtCve.Text = ""
            strCve = ""
            txtCve.Focus()
            Exit Sub
        End If
    End Sub

#End Region

End Class
