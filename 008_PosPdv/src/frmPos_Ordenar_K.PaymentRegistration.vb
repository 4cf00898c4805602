' Registrar_Pago records one payment line for the open order and, once the balance owed reaches
' zero or below, settles and closes the account. It reads flag strings (mVecPos, mVecPlu, mVecPdv,
' mVecEmp), where each flag is the single character at a fixed position. It updates form-level
' totals and labels, and adds the payment as a row to both davCdx2 and davDsc. When nothing is
' left to pay, it assigns a folio, writes the closing values to PdvCta and PdvCdx, builds the
' voucher, certificate, points and tip lines, prints the receipt, and posts to the receivables
' database when one is connected. Every early exit jumps to the Salir label, so it skips the
' cleanup steps at the end.
Imports System.Data.SqlClient
Imports AxAcroPDFLib
Imports IWshRuntimeLibrary
Imports System.Xml.XPath
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub Registrar_Pago()
        ' mbolIva is set to True and never changed in this method. The Boolean Select Case blocks
        ' below use Case False for one branch and Case mbolIva as the branch taken when the value
        ' is True.
        Dim mbolIva As Boolean = True

        ' Opens a timing or audit step; its closing partner, Verificar_AudTieB, runs only on the
        ' normal path at the end, not after a GoTo Salir.
        Verificar_AudTie()
        ' modRep is 2 while the payment is being captured; it becomes 3 once settlement starts,
        ' and is switched to 2 only briefly around Enviar_Comanda.
        modRep = 2
        ' Position 74 of mVecPos is a single-character flag; auto-routing is checked only when it
        ' is "1".
        If Mid(mVecPos, 74, 1) = "1" Then
            Verificar_Autoenrutamiento()
        End If

        ' Only the first two characters of the payment PLU matter here. A "94" prefix sets bol94,
        ' which later chooses strStaCort "1" for the closed detail rows. The "95" and "96" cases
        ' take no action.
        Select Case Mid(strPluX, 1, 2)

            Case "94"
                'descuento
                bol94 = True

            Case "95"
                'cortesia alimentos
            Case "96"
                'cortesia bebidas
        End Select

        ' This block adjusts decPag only for the normal state (intSta97 other than 1). For state 1
        ' the previous payment is kept in decPagPP, and the tip (mdecPro) and decProPP are forced
        ' to zero.
        If intSta97 <> 1 Then

            ' When PLU flag 1 is set and the account is not being cancelled, the tip is folded
            ' into the payment. For example, decPag 200 with mdecPro 20 leaves decPagPP 200,
            ' decProPP 20 and decPag 220.
            If Mid(mVecPlu, 1, 1) = "1" Then
                If mBolCancCta = False Then
                    decProAnt = mdecPro
                    Try
                        ' The current balance is taken from the text of the total label; text that
                        ' does not convert to Decimal counts as 0.
                        mdecTotCta = CDec(lblTotDeb.Text)
                    Catch ex As Exception
                        mdecTotCta = 0
                    End Try
                    decDlsX = mdecPro
                    decPagPP = decPag
                    decProPP = mdecPro
                    decPag = decPag + mdecPro
                    ' mSalir = 1 leaves right after decPag has been increased and before any row
                    ' is added. mSalirOrd is set so the caller can tell that the order screen
                    ' should close.
                    If mSalir = 1 Then
                        mSalirOrd = 1
                        GoTo Salir
                    End If
                End If
            End If
        Else
            decPagPP = decPag
            decProPP = 0
            mdecPro = 0
        End If

        ' Position 18 of mVecPlu marks a card payment; position 45 then picks the card path. "0"
        ' opens the card-capture dialog, "1" charges through the pin pad, and any other value
        ' skips both.
        If Mid(mVecPlu, 18, 1) = "1" Then
            Select Case Mid(mVecPlu, 45, 1)
                Case "0"
                    '"0" significa maquina tarjeta credito
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmTc As New frmPos_TarjetaCredito

                    frmTc.ShowDialog()
                    frmTc.Dispose()

                    Cursor.Current = Cursors.Default

                    ' An empty mNumTc after the dialog means no card was captured, so the payment
                    ' is abandoned before any row is written.
                    If mNumTc = "" Then
                        GoTo Salir
                    End If

                Case "1" 'pinpad
                    ' Without bank credentials for this POS, the pin pad is not called. A refusal
                    ' message is shown and the typed quantity (strCan and its label) is cleared.
                    If mbolCredBco = False Then
                        mMsg1 = "Asignar credenciales a POS " & mPos
                        mMsg1Aut = "NO  AUTORIZADO  -  Asignar credenciales para uso de Pin Pad"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCan = ""
                        lblCan.Text = strCan
                        GoTo Salir
                    End If
                    ' bolAutPinPad is reset before VentaEvoPayment, so the check below counts only
                    ' an approval set during this call, never one left over from an earlier
                    ' payment.
                    bolAutPinPad = False
                    Cursor.Current = Cursors.WaitCursor
                    Dim oMsg44 As New frmPos_MsgEvo
                    oMsg44.Show("Esperando autorización...")
                    VentaEvoPayment()
                    oMsg44.Close()
                    Cursor.Current = Cursors.Default
                    ' When the charge is refused, the message shows mCodBco, the bank code from
                    ' the attempt, and the payment is dropped the same way as a missing
                    ' credential.
                    If bolAutPinPad = False Then
                        mMsg1 = "Cargo no autorizado "
                        mMsg1Aut = "NO  AUTORIZADO  -  Código  " & mCodBco
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCan = ""
                        lblCan.Text = strCan
                        GoTo Salir
                    End If
            End Select
        End If

        ' A payment row always has quantity 1, so its extension equals its unit amount.
        decCanX = 1
        ' The sign depends on the PLU prefix. With decPag 150, a "929" PLU gets unit and extension
        ' "150.00", and any other PLU gets "-150.00". Payments therefore reduce the balance, and a
        ' tip adds to it.
        If Mid(strPluX, 1, 3) = "929" Then
            '929 es propina y debe ser positivo, en caso de que se ponga en negativo propina se nula
            decUniX = decPag
        Else
            decUniX = -1 * decPag
        End If
        decExtX = decCanX * decUniX
        strUni = Format(decUniX, "##0.00").ToString
        strPago = Format(decExtX, "##0.00").ToString
        ' These fields, together with the names and amounts above, fill the new row's columns in
        ' both views below. intPtrX 0, strVodX "." and an empty strStaEnvX are fixed for payment
        ' rows.
        strPosX = mPos
        strMeoX = mEmp
        strLocX = mLoc

        strNotX = mNota
        strVodX = "."
        strStaEnvX = ""

        intPtrX = 0

        ' Flags 23 and 27 of mVecPlu each open the name dialog, so both can run and append two
        ' descriptions. mAsiNomDes is set before the dialog opens, and mDesPlu is read after it
        ' closes.
        If Mid(mVecPlu, 23, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mAsiNomDes = 1
            Dim frmNM1 As New frmPos_AsignarNombre

            frmNM1.ShowDialog()
            frmNM1.Dispose()
            If mDesPlu <> "" Then
                strNomLX = strNomLX & "  " & mDesPlu
                strNomCX = strNomCX & "  " & mDesPlu
            End If
            ' The long name is cut to 150 characters. The short name is cut to 40 characters
            ' whenever the trimmed long name is longer than 40. For example, a 45-character long
            ' name leaves the short name at its first 40 characters.
            If Len(strNomLX.Trim) > 150 Then
                strNomLX = Mid(strNomLX, 1, 150)
            End If
            If Len(strNomLX.Trim) > 40 Then
                strNomCX = Mid(strNomCX, 1, 40)
            End If
        End If

        ' Second name prompt. It behaves the same as the one above but depends on flag 27, and it
        ' appends after whatever the first prompt added.
        If Mid(mVecPlu, 27, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mAsiNomDes = 1
            Dim frmNM1 As New frmPos_AsignarNombre

            frmNM1.ShowDialog()
            frmNM1.Dispose()
            If mDesPlu <> "" Then
                strNomLX = strNomLX & "  " & mDesPlu
                strNomCX = strNomCX & "  " & mDesPlu
            End If
            If Len(strNomLX.Trim) > 150 Then
                strNomLX = Mid(strNomLX, 1, 150)
            End If
            If Len(strNomLX.Trim) > 40 Then
                strNomCX = Mid(strNomCX, 1, 40)
            End If
        End If

        ' For payment PLUs starting "92", the bank terminal number is appended to both names after
        ' an underscore.
        If Mid(strPluX, 1, 2) = "92" Then
            Try
                ' Calling Trim on a Nothing value throws; the Catch turns that case into an empty
                ' string, so no suffix is added.
                mTerBan = mTerBan.Trim
            Catch ex As Exception
                mTerBan = ""
            End Try
            If mTerBan <> "" Then
                Try
                    ' StrDup left-pads the terminal to four digits, so "57" becomes "0057". A
                    ' terminal longer than four characters gives a negative count, StrDup throws,
                    ' and the names stay unchanged.
                    mTerBan = StrDup(4 - Len(mTerBan), "0") & mTerBan
                    strNomLX = strNomLX & "_" & mTerBan
                    strNomCX = strNomCX & "_" & mTerBan
                Catch ex As Exception

                End Try
            End If
        End If


        ' Mono's DataGrid, bound to an empty list, fails when the list gets its first row (it moves to the
        ' row before counting it) and then ignores every CurrentRowIndex (the payment loops): the grid lets
        ' go of the list while the row is added.
        grdCdx2.DataSource = Nothing
        ' Adds the payment as a new row of davCdx2, which holds the order's payment lines. Any
        ' error while filling the columns is swallowed, so no message is shown.
        Try
            With davCdx2.AddNew
                .BeginEdit()
                .Item("aPtr") = intPtrX
                .Item("aPlu") = strPluX
                .Item("aNomL") = strNomLX
                .Item("aCan") = decCanX
                .Item("aUni") = strUni
                .Item("aExt") = strPago
                .Item("aPos") = strPosX
                .Item("aMeo") = strMeoX
                .Item("aLoc") = strLocX
                .Item("aNot") = strNotX
                .Item("aVod") = strVodX
                .Item("aStaEnv") = strStaEnvX
                .Item("aNomC") = strNomCX
                .Item("aGteCanc") = strGteCX
                .Item("aHorCanc") = strHorCX
                ' The flag character is converted to Boolean, so "1" copies strDls into aDls. When
                ' the flag is "0", only PLU "91102" keeps strDls, and every other payment gets an
                ' empty aDls.
                If Mid(mVecPlu, 33, 1) Then
                    .Item("aDls") = strDls

                Else
                    Select Case strPluX
                        Case "91102"
                            .Item("aDls") = strDls
                        Case Else
                            .Item("aDls") = ""
                    End Select
                End If

                ' aPro records the tip amount in effect for this payment, which after the earlier
                ' step is either the folded-in tip or 0 for state 1.
                .Item("aPro") = mdecPro
                .EndEdit()
            End With
        Catch ex As Exception

        End Try
        ' The grid is rebound only after AddNew and EndEdit have completed, per the note above.
        grdCdx2.DataSource = davCdx2

        ' The same row, with identical column values, goes into davDsc. That view is later placed
        ' in modDataViewDsc for the discount section of the receipt.
        Try
            With davDsc.AddNew
                .BeginEdit()
                .Item("aPtr") = intPtrX
                .Item("aPlu") = strPluX
                .Item("aNomL") = strNomLX
                .Item("aCan") = decCanX
                .Item("aUni") = strUni
                .Item("aExt") = strPago
                .Item("aPos") = strPosX
                .Item("aMeo") = strMeoX
                .Item("aLoc") = strLocX
                .Item("aNot") = strNotX
                .Item("aVod") = strVodX
                .Item("aStaEnv") = strStaEnvX
                .Item("aNomC") = strNomCX
                .Item("aGteCanc") = strGteCX
                .Item("aHorCanc") = strHorCX
                If Mid(mVecPlu, 33, 1) Then
                    .Item("aDls") = strDls

                Else
                    Select Case strPluX
                        Case "91102"
                            .Item("aDls") = strDls
                        Case Else
                            .Item("aDls") = ""
                    End Select
                End If

                .Item("aPro") = mdecPro
                .EndEdit()
            End With
        Catch ex As Exception

        End Try

        ' bolNvoReg is raised before the totals are recalculated, and the totals are recalculated
        ' only after the new row is in both views.
        bolNvoReg = True
        Calcular_TotalPagos()

        ' decDsc holds the discount total with its sign reversed.
        decDsc = -1 * decTotDsc
        ' The "929" tip line is refreshed only while bolCan929 is False.
        If bolCan929 = False Then
            Actualizar_Plu929()
        End If


        ' Unless pdv flag 38 is "1", VAT is not part of the balance, so mdecIva is cleared before
        ' the sums below.
        If Mid(mVecPdv, 38, 1) <> "1" Then
            'se aplica iva en cuenta
            mdecIva = 0
        End If
        Select Case bolNotSep
            Case False
                ' decTotDeb is the balance still owed. It adds the account, discount, included tip
                ' and tip totals, and adds VAT only when bolNotSep is True.
                decTotDeb = decTotCta + decTotDsc + decPro929 + decTotPro
            Case mbolIva

                decTotDeb = decTotCta + decTotDsc + decPro929 + decTotPro + mdecIva

        End Select

        ' The change is the owed balance plus payments and courtesies, kept only when it is
        ' negative. A sum of 12.50 becomes 0, and -7.456 becomes -7.46. The dollar amount divides
        ' by the exchange rate mdecTc and falls back to 0 when the division fails.
        mdecCamMn = decTotDeb + decTotPag + decTotCor
        If mdecCamMn > 0 Then
            mdecCamMn = 0
        End If
        mdecCamMn = Math.Round(mdecCamMn, 2)
        Try
            mdecCamDl = CDec(mdecCamMn / mdecTc)
        Catch ex As Exception
            mdecCamDl = 0
        End Try

        mdecCamDl = Math.Round(mdecCamDl, 2)

        Select Case bolNotSep
            Case False
                ' For display, the balance is recomputed with dec94 in place of decTotDsc and with
                ' payments included. The payments label also includes dec94.
                decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag

                lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
                lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString
            Case mbolIva

                ' For separate notes, Verificar_IvaNota runs before the sum. mBtnImpTod = 1 totals
                ' the whole account; otherwise only the current note's total (mdecTotNota) plus
                ' its VAT is used and shown.
                Verificar_IvaNota()
                If mBtnImpTod = 1 Then
                    decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag + mdecIva
                    lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString
                Else

                    decTotDeb = mdecTotNota + dec94 + decPro929 + decTotPro + decTotPag + mdecIva
                    lblTotCta.Text = Format(mdecTotNota + mdecIva, "#,##0.00").ToString
                    lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                    lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString
                End If

        End Select

        lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString
        ' A positive balance means more payments are expected: the keypad is hidden, the key entry
        ' is cleared, and the method goes straight to the cleanup at the end.
        If decTotDeb > 0 Then
            fraTeclado.Visible = False
            txtCve.Text = ""
            strCve = ""
        Else

            ' The settlement branch. Everything inside it runs only when davCdx2 holds at least
            ' one visible payment row.
            Cursor.Current = Cursors.WaitCursor
            'imprimir cuenta....
            If davCdx2.Count > 0 Then
                ' intSta97 chooses the folio. State 0 gets a numeric folio, either newly generated
                ' or the last one read back. States 1 to 4 take their folio text from strEntEfe,
                ' strSalEfe, strCertific and strAnticip.
                Select Case intSta97
                    Case 0
                        If mBolCancCta = False Then

                            If btn88910 = False Then
                                ' The statement is put in strFol before Genera_Folio runs.
                                ' btn88910 = True reuses the last folio through Leer_UltFolio
                                ' instead.
                                strFol = "EXEC dbo.sp_FolioSat"
                                Genera_Folio()
                            Else
                                Leer_UltFolio()

                            End If

                            ' Folios up to 999999 are zero-padded to six characters, so 4521
                            ' becomes "004521". Up to 99999999, they are padded to eight and the
                            ' last six are kept, so 1234567 becomes "01234567" and then "234567".
                            ' Larger folios match no case and leave mstrFolio unchanged.
                            Select Case intFolio
                                Case Is <= 999999
                                    Try
                                        mstrFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
                                    Catch ex As Exception
                                        mstrFolio = ""
                                    End Try
                                Case Is <= 99999999
                                    Try
                                        mstrFolio = StrDup(8 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
                                        mstrFolio = Mid(mstrFolio, 3, 6)
                                    Catch ex As Exception
                                        mstrFolio = ""
                                    End Try
                            End Select
                        Else

                            ' A cancelled account gets folio 0 and the text "Cancel" instead of a
                            ' new number.
                            intFolio = 0
                            mstrFolio = "Cancel"
                        End If

                    Case 1
                        mstrFolio = strEntEfe
                    Case 2
                        mstrFolio = strSalEfe
                    Case 3
                        mstrFolio = strCertific
                    Case 4
                        mstrFolio = strAnticip
                End Select
                modRep = 3
                ' Under VAT mode 38, mdecTotCta is replaced with the account total. Otherwise
                ' decTotTot takes mdecTotCta. Both feed the dollar conversion below, which uses
                ' decTotTot.
                If Mid(mVecPdv, 38, 1) = "1" Then
                    mdecTotCta = decTotCta

                Else
                    Try
                        decTotTot = mdecTotCta
                    Catch ex As Exception
                        decTotTot = 0
                    End Try
                End If
                Try
                    mDecDlls = decTotTot / mdecTc
                    mDecDlls = Math.Round(mDecDlls, 2)
                Catch ex As Exception
                    mDecDlls = 0
                End Try

                ' For split notes, mNumNotas > 1 with mBolStaNR False moves this note onto its own
                ' account. The original account is read by strPtrOri and saved with strPtr, and
                ' the current account is then reloaded. Every other split case keeps working on
                ' the original pointer.
                If Val(mNot) > 1 Then
                    If mNumNotas > 1 Then
                        Select Case mBolStaNR
                            Case False
                                mPtr = strPtrOri
                                strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
                                Leer_Cta()
                                strPtr = mPtr
                                Grabar_Cta()
                                ' This test reads mBolStaNR after Leer_Cta and Grabar_Cta have
                                ' run. The reload looks for a closed account ("0") with this
                                ' account number, and is limited to this note's number when the
                                ' flag is False.
                                Select Case mBolStaNR
                                    Case False
                                        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0") & " AND PdvCta_Nota = " & PreparaStr(mNumNota)
                                    Case mbolIva
                                        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0")
                                End Select
                                Leer_Cta()

                            Case mbolIva
                                strPtr = strPtrOri
                                mPtr = strPtrOri

                        End Select


                    Else
                        strPtr = strPtrOri
                        mPtr = strPtrOri
                    End If
                End If
                ' Payment rows are saved before the closing values are derived. decIva is then
                ' fixed at 0, and credit and change are stored with their signs reversed.
                Grabar_CdxPagos()
                decIva = 0
                decCre = -decTotPag
                ' mdecCamMn is zero or negative, so decCam starts at zero or above. The block
                ' further down flips any positive value back, so -7.46 of change ends up stored as
                ' -7.46.
                decCam = -mdecCamMn


                strHor = Format(Now, "HH:mm").ToString

                ' Asignar_Signo runs here, and again after the second Calcular_TotalPagos below.
                ' Asignar_Totales runs only outside VAT mode 38.
                Asignar_Signo()
                If Mid(mVecPdv, 38, 1) <> "1" Then
                    Asignar_Totales()
                End If

                mdecTot = mdecSub + mdecIva

                ' decTotCta becomes the amount net of VAT. For example, a total of 116 with VAT 16
                ' gives 100. A split note with mBolStaNR False uses the note total instead.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR

                        Case False
                            decTotCta = mdecTotNota
                        Case mbolIva
                            decTotCta = mdecTotCta - mdecIva
                    End Select
                Else
                    decTotCta = mdecTotCta - mdecIva
                End If

                ' Non-zero states derive dec97 from the dec91 and dec92 amounts. State 2 also
                ' reverses the signs of the account, credit, dec91 and dec92.
                Select Case intSta97
                    Case 0
                    Case 1
                        dec97 = dec91 + dec92
                        dec97 = -1 * dec97
                    Case 2
                        dec97 = dec91 + dec92
                        decTotCta = -1 * decTotCta
                        decCre = -1 * decCre
                        'se multiplican para invertir el signo en cxc
                        dec91 = -1 * dec91
                        dec92 = -1 * dec92
                    Case 3, 4
                        dec97 = dec91 + dec92
                        dec97 = -1 * dec97
                End Select

                Select Case decCam
                    Case Is > 0
                        decCam = -1 * decCam
                End Select

                Calcular_CtaSubCalc()

                ' bolStaProp records whether a tip applies to this account (mdecPro not zero).
                If (mdecPro = 0) Then
                    bolStaProp = False
                Else
                    bolStaProp = True
                End If

                Calcular_TotalPagos() 'para calcular descuento de prop, sub de puntos, nvos saldos cert 
                Asignar_Signo() 'para poner signo a pto, cert y prop con signo menos (-)

                ' When no "929" tip was included and a tip total exists, the tip is recalculated
                ' after the discount and copied into decTotPro.
                If decProp929 = 0 Then
                    If decTotPro > 0 Then
                        Calcular_DscProp()
                        decTotPro = mdecPro
                    End If
                End If

                'tarjeta puntos 
                If mTarjPun <> "" Then
                    ' Final points are the balance, minus the points used, plus the points earned.
                    ' For example, 500 - 120 + 30 = 410, which is stored as PdvCta_SalPun and
                    ' printed later.
                    mdecSalPunt = 0
                    Calcular_SaldoPuntos()
                    mdecSfPun = mdecSalPunt - decPunUtil
                    mdecSfPun = mdecSfPun + decPunPorAcu
                End If

                ' Certificate balances are computed only when the certificate database is
                ' connected. Without a certificate number, the starting balance is 0.
                If mCnxBdCer = 1 Then
                    If mNumCert <> "" Then
                        Calcular_SaldoCertificado()
                    Else
                        mdecSalCert = 0
                    End If
                    mdecSiCert = mdecSalCert
                    mdecConCert = decPagCer
                    ' A deposit (bolStaCert False) adds to the balance and a withdrawal subtracts.
                    ' For example, a balance of 300 with a use of 80 gives 220. The movement is
                    ' then stored negated (-80).
                    Select Case bolStaCert
                        Case False
                            mdecSfCert = mdecSiCert + mdecConCert
                        Case mbolIva
                            mdecSfCert = mdecSiCert - mdecConCert
                    End Select
                    mdecConCert = -1 * mdecConCert
                End If

                ' The sign rules are applied again after all the recalculation. In state 2, a
                ' total of 250 becomes -250, dec91 becomes -250 and dec97 becomes 250. The clamp
                ' below then stores the subtotal as 0.
                Select Case intSta97
                    Case 1, 3, 4
                        dec97 = -1 * Math.Abs(decTotCta)
                    Case 2
                        decTotCta = -1 * Math.Abs(decTotCta)
                        dec91 = decTotCta
                        dec97 = Math.Abs(dec91)
                End Select

                ' For a web-origin split (mWebOri 2) that moved to a new pointer, the original
                ' account's card number is cleared and its web status is reset.
                If mNot > 1 Then
                    If mWebOri = 2 Then
                        If mPtr <> strPtrOri Then
                            strCta = "UPDATE PdvCta SET PdvCta_TarCer = " & PreparaStr("") & " ,PdvCta_StaWeb = " & PreparaStr(0) & " WHERE PdvCta_Con = " & PreparaStr(strPtrOri)
                            Actualizar_Cuenta()
                        End If
                    End If
                End If
                decSubg = 0
                ' dec94 is stored positive, and a negative subtotal is stored as 0.
                dec94 = Math.Abs(dec94)

                If decTotCta < 0 Then
                    decTotCta = 0
                End If
                ' Closes the account in one UPDATE keyed by mPtr. It writes the open flag "1", the
                ' cashier, the hour, the folio, every total, the 91–99 amounts, and the
                ' certificate and points data. It must run after all the derivations above,
                ' because each value is read as it stands here.
                strCta = "UPDATE PdvCta SET PdvCta_StaAbi = " & PreparaStr("1") & " ,PdvCta_Caj = " & PreparaStr(mEmp) & " ,PdvCta_Hrc = " & PreparaStr(strHor) & " ,PdvCta_Fol = " & PreparaStr(intFolio) & " ,PdvCta_Sub = " & PreparaStr(decTotCta) & " ,PdvCta_Iva = " & PreparaStr(decIva) & " ,PdvCta_Cre = " & PreparaStr(decCre) & " ,PdvCta_Cam = " & PreparaStr(decCam) & " ,PdvCta_Pro = " & PreparaStr(decTotPro) & " ,PdvCta_91 = " & PreparaStr(dec91) & " ,PdvCta_92 = " & PreparaStr(dec92) & " ,PdvCta_93 = " & PreparaStr(dec93) & " ,PdvCta_94 = " & PreparaStr(dec94) & " ,PdvCta_95 = " & PreparaStr(dec95) & " ,PdvCta_96 = " & PreparaStr(dec96) & " ,PdvCta_97 = " & PreparaStr(dec97) & " ,PdvCta_98 = " & PreparaStr(dec98) & " ,PdvCta_99 = " & PreparaStr(dec99) & " ,PdvCta_FolTxt = " & PreparaStr(mstrFolio) & " ,PdvCta_Nota = " & PreparaStr(mNumNota) & " ,PdvCta_SubCalc = " & PreparaStr(decSubCalc) & " ,PdvCta_IvaCalc = " & PreparaStr(decIvaCalc) & " ,PdvCta_TarCer = " & PreparaStr(mNumCert) & " ,PdvCta_SalCer = " & PreparaStr(mdecSiCert) & " ,PdvCta_PagCer = " & PreparaStr(mdecConCert) & " ,PdvCta_TarPun = " & PreparaStr(mTarjPun) & " ,PdvCta_SalPun = " & PreparaStr(mdecSfPun) & " ,PdvCta_StaMan = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()

                intFolTkt = intFolio

                ' decImpCon and decSubg take the subtotal just written. With decIva at 0, both
                ' equal decTotCta.
                decImpCon = decTotCta + decIva
                decSubg = decTotCta
                bolCob = True
                Select Case bol94
                    Case False
                        strStaCort = "0"
                    Case mbolIva
                        strStaCort = "1"
                End Select
                ' Detail rows are closed to match. A split with mBolStaNR False moves this note's
                ' rows from strPtr to mPtr. A split with mBolStaNR True moves every row of strPtr.
                ' A single note closes the rows of mPtr where they are.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR
                        Case False
                            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") & " ,PdvCdx_Ptr = " & PreparaStr(mPtr) & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) & " WHERE PdvCdx_Ptr = " & PreparaStr(strPtr) & " AND PdvCdx_Not = " & PreparaStr(mNumNota)
                            Actualizar_Cuenta()
                        Case mbolIva
                            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") & " ,PdvCdx_Ptr = " & PreparaStr(mPtr) & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) & " WHERE PdvCdx_Ptr = " & PreparaStr(strPtr)
                            Actualizar_Cuenta()
                    End Select
                Else
                    strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()
                End If
                Calcular_Plus()

                ' Position 5 of mVecPos enables the classification summary. Each of the eight
                ' supergroup totals is added into slot d+1 of decTotCla, where d is that
                ' supergroup's digit in mVecSup. A non-digit counts as 4, which is slot 5. The
                ' summary relies on decTotCla starting at zero.
                If Mid(mVecPos, 5, 1) = "1" Then
                    decTotClasif = 0
                    For intS = 1 To 8
                        Try
                            intPSup = CInt(Mid(mVecSup, intS, 1))
                        Catch ex As Exception
                            intPSup = 4
                        End Try

                        intK = intPSup + 1
                        decTotCla(intK) += decTotSup(intS)
                        decTotClasif += decTotSup(intS)
                    Next
                    ' For each of the five classes, the combo item at index intK-1 names the row.
                    ' The percentage is the class total over the grand total; for example, 300 of
                    ' 1200 gives "25.0%". A failed division gives 0%, and only classes with a
                    ' positive total get a row in mdatCla.
                    For intK = 1 To 5
                        cmbTipo.SelectedIndex = intK - 1
                        Try
                            decPor = decTotCla(intK) / decTotClasif
                        Catch ex As Exception
                            decPor = 0
                        End Try
                        strPor = Format(decPor, "#0.0%").ToString
                        strTot = Format(decTotCla(intK), "##0.00").ToString
                        If decTotCla(intK) > 0 Then
                            Try
                                Dim nuevoRenglon As DataRow

                                nuevoRenglon = mdatCla.NewRow
                                nuevoRenglon("aDes") = cmbTipo.SelectedItem
                                nuevoRenglon("aTot") = strTot
                                nuevoRenglon("aPor") = strPor

                                mdatCla.Rows.Add(nuevoRenglon)

                                mdatCla = mdatCla
                            Catch ex As Exception
                            End Try

                        End If

                    Next
                End If


                ' The suggested tip is read every time but assigned only when flag 32 of mVecPos
                ' is "1".
                Leer_PropSugerida()
                If Mid(mVecPos, 32, 1) = "1" Then
                    Asignar_PropinaSugerida()
                End If


                Leer_TarjetaDeCredito()
                ' For card payments with a captured number, the voucher lines are built in order.
                ' Each line is written by setting strDes and then calling Asignar_Tcr, so the
                ' order of these calls is the order of the printed lines.
                If Mid(mVecPlu, 18, 1) = "1" Then
                    If mNumTc <> "" Then
                        'si es pinpad
                        Select Case (Mid(mVecPlu, 45, 1) = "1")
                            Case "1"

                                ' The pin-pad voucher has 39 fixed slots covering the header,
                                ' merchant legends, terminal data, EMV fields, the amounts, the
                                ' payment plan and the promissory note text. Some slots print
                                ' nothing or print extra lines.
                                For intK = 1 To 39

                                    Select Case intK
                                        Case 1
                                            strDes = StrDup(16, " ") & "SERVICIOS DE PAGO"
                                            Asignar_Tcr()
                                        Case 2
                                            strDes = StrDup(2, " ") & "Operado por EVO Payments international"
                                            Asignar_Tcr()
                                        Case 3
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 4
                                            strDes = mNeg_Leyend1
                                            Asignar_Tcr()
                                        Case 5
                                            strDes = mDirCom_Leyend2
                                            Asignar_Tcr()
                                        Case 6
                                            strDes = mDirCom2_Leyend3
                                            Asignar_Tcr()
                                        Case 7
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 8
                                            strDes = StrDup(14, " ") & "NEGOCIO " & mNeg_Id
                                            Asignar_Tcr()
                                        Case 9
                                            strDes = StrDup(14, " ") & "TERMINAL 7V " & mTer_id
                                            Asignar_Tcr()
                                        Case 10
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 11
                                            strDes = StrDup(14, " ") & mFec_Host
                                            Asignar_Tcr()
                                        Case 12
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 13
                                            strDes = StrDup(26, " ") & "VENTA"
                                            Asignar_Tcr()
                                        Case 14
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 15
                                            strDes = StrDup(14, " ") & "Alabel: " & mLab_label
                                            Asignar_Tcr()
                                        Case 16
                                            strDes = StrDup(14, " ") & "Aprnam: " & mCre_aprnam
                                            Asignar_Tcr()
                                        Case 17
                                            strDes = StrDup(14, " ") & "ARQC: " & mArqc_arqc
                                            Asignar_Tcr()
                                        Case 18
                                            strDes = StrDup(14, " ") & "AID: " & mAid_aid
                                            Asignar_Tcr()
                                        Case 19
                                            strDes = StrDup(14, " ") & mNomBco
                                            Asignar_Tcr()
                                        Case 20
                                            strDes = StrDup(14, " ") & mNumTc
                                            Asignar_Tcr()
                                        Case 21
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 22
                                            strDes = StrDup(22, " ") & "AUT: " & mCodAut
                                            Asignar_Tcr()
                                        Case 23
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 24
                                            strDes = StrDup(14, " ") & "N. Seguimiento: " & mSeg
                                            Asignar_Tcr()
                                        Case 25
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 26
                                            Try
                                                ' Amounts are right-aligned in 12 characters.
                                                ' "1,234.50" has 8 characters, so it gets 4 leading
                                                ' spaces. An amount longer than 12 is printed
                                                ' without padding.
                                                strImporte = Format(mdecAmtTc, "#,##0.00").ToString.Trim
                                            Catch ex As Exception
                                                strImporte = ""
                                            End Try
                                            If Len(strImporte) <= 12 Then
                                                strImporte = StrDup(12 - Len(strImporte), " ") & strImporte

                                            End If
                                            strDes = StrDup(21, " ") & "MONTO   $ " & strImporte
                                            Asignar_Tcr()

                                            'propina
                                            If mdecTipTc <> 0 Then
                                                ' Tip and total lines are added only when the card
                                                ' tip is not zero.
                                                Try
                                                    strImporte = Format(mdecTipTc, "#,##0.00").ToString.Trim
                                                Catch ex As Exception
                                                    strImporte = ""
                                                End Try
                                                If Len(strImporte) <= 12 Then
                                                    strImporte = StrDup(12 - Len(strImporte), " ") & strImporte
                                                End If
                                                strDes = StrDup(21, " ") & "PROPINA $ " & strImporte
                                                Asignar_Tcr()

                                                'total
                                                Try
                                                    strImporte = Format(mdecImpTc, "#,##0.00").ToString.Trim
                                                Catch ex As Exception
                                                    strImporte = ""
                                                End Try
                                                If Len(strImporte) <= 12 Then
                                                    strImporte = StrDup(12 - Len(strImporte), " ") & strImporte
                                                End If
                                                strDes = StrDup(21, " ") & "TOTAL     $ " & strImporte
                                                Asignar_Tcr()
                                            End If
                                            'FIN PROPINA

                                        Case 27
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 28
                                            If mComNor = "1" Then
                                                'COMPRA NORMAL
                                                strDes = StrDup(20, " ") & "COMPRA NORMAL"
                                            Else
                                                'MESES SIN INTERESES
                                                strDes = StrDup(18, " ") & "MESES SIN INTERESES"
                                            End If
                                            Asignar_Tcr()
                                        Case 29
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 30
                                            ' mTrnFe 0 prints a signature line and 1 prints the
                                            ' electronic-signature notice. Any other value prints
                                            ' nothing in this slot.
                                            Select Case mTrnFe
                                                Case 0
                                                    strDes = "FIRMA:______________________________"
                                                    Asignar_Tcr()
                                                Case 1
                                                    'AUTORIZADO CON FIRMA ELECTRÓNICA
                                                    strDes = StrDup(4, " ") & "AUTORIZADO CON FIRMA ELECTRONICA"
                                                    Asignar_Tcr()
                                            End Select
                                        Case 31
                                            strDes = StrDup(24, " ") & mintTerId
                                            Asignar_Tcr()
                                        Case 32
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case 33
                                            strDes = StrDup(10, " ") & "CUBRIRE INCONDICIONALMENTE"
                                            Asignar_Tcr()
                                        Case 34
                                            strDes = StrDup(10, " ") & "EL TOTAL DE ESTE PAGARE A"
                                            Asignar_Tcr()
                                        Case 35
                                            strDes = StrDup(10, " ") & "LA ORDEN DEL EMISOR SEGUN"
                                            Asignar_Tcr()
                                        Case 36
                                            strDes = StrDup(10, " ") & "CONTRATO DE DONDE DERIVA"
                                            Asignar_Tcr()
                                        Case 37
                                            strDes = StrDup(10, " ") & "ESTA TARJETA Y DICHO PAGARE"
                                            Asignar_Tcr()
                                        Case 38
                                            strDes = StrDup(16, " ") & "Negociable únicamente con"

                                            Asignar_Tcr()
                                        Case 39
                                            strDes = StrDup(16, " ") & "Instituciones bancarias"
                                            Asignar_Tcr()

                                    End Select
                                Next
                            Case Else
                                ' Card payments outside the pin-pad path print a signature slip: a
                                ' line, the holder's name, and the card number masked except for
                                ' characters 13 to 16.
                                For intK = 1 To 4
                                    Select Case intK
                                        Case 1
                                            strDes = "_______________________________________"
                                            Asignar_Tcr()
                                        Case 2
                                            strDes = StrDup(32, " ") & "FIRMA"
                                            Asignar_Tcr()
                                        Case 3
                                            strDes = StrDup(14, " ") & mNomTc
                                            Asignar_Tcr()
                                        Case 4
                                            strNumTc = "TC xxxxxxxxxxxx" & Mid(mNumTc, 13, 4)
                                            strDes = StrDup(23, " ") & strNumTc
                                            Asignar_Tcr()

                                    End Select
                                Next
                        End Select

                    End If
                Else

                    ' For non-card payments, PLU "88979" on either variable skips the agreement
                    ' text and goes straight to the certificate lines.
                    If strPluX = "88979" Or mPlu = "88979" Then
                        GoTo 300
                    End If

                    ' The agreement text is added for a customer only when mTel is 0. Without a
                    ' customer, it is added for payment PLUs starting "93".
                    If mCli <> "" Then
                        If mTel = 0 Then
                            Asignar_EstoyDeAcuerdo()
                        End If
                    Else

                        If Mid(strPluX, 1, 2) = "93" Then
                            Asignar_EstoyDeAcuerdo()

                        End If
                    End If
                End If
300:

                'Certificados 
                If mCnxBdCer = 1 Then
                    ' Certificate lines print only when there was a certificate movement. Position
                    ' 66 of mVecPos = "1" selects English labels, and position 69 of mVecPdv masks
                    ' the number except for characters 13 to 16.
                    If Math.Abs(mdecConCert) > 0 Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                If Mid(mVecPdv, 69, 1) = "1" Then
                                    mCertificado = "GIFT CARD xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                                Else
                                    mCertificado = "GIFT CARD " & mNumCert
                                End If
                            Case Else
                                If Mid(mVecPdv, 69, 1) = "1" Then
                                    mCertificado = "CERTIFICADO xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                                Else
                                    mCertificado = "CERTIFICADO " & mNumCert
                                End If

                        End Select

                        ' Three lines are printed: the previous balance, the movement and the new
                        ' balance, each through Asignar_SalCert with strDes and decImp.
                        For intK = 1 To 3
                            Select Case intK
                                Case 1
                                    Select Case Mid(mVecPos, 66, 1)
                                        Case "1"
                                            strDes = "Previous balance"
                                        Case Else
                                            strDes = "Saldo anterior"
                                    End Select

                                    decImp = mdecSiCert
                                    Asignar_SalCert()
                                Case 2
                                    Select Case bolStaCert
                                        Case False 'depósito
                                            Select Case Mid(mVecPos, 66, 1)
                                                Case "1"
                                                    strDes = "Deposit"
                                                Case Else
                                                    strDes = "Depósito"
                                            End Select

                                            decImp = mdecConCert

                                        Case mbolIva 'retiro
                                            Select Case Mid(mVecPos, 66, 1)
                                                Case "1"
                                                    strDes = "Paid amt"
                                                Case Else
                                                    strDes = "Consumo"
                                            End Select

                                            decImp = mdecConCert
                                    End Select
                                    ' A deposit prints the negated amount, which is positive
                                    ' because mdecConCert was stored negated: 100 deposited is
                                    ' held as -100 and printed as 100. decImp is then restored. A
                                    ' use prints its stored negative value.
                                    If bolStaCert = False Then
                                        decImpA = decImp
                                        decImp = -1 * decImp
                                        Asignar_SalCert()
                                        decImp = decImpA
                                    Else
                                        Asignar_SalCert()
                                    End If

                                Case 3
                                    Select Case Mid(mVecPos, 66, 1)
                                        Case "1"
                                            strDes = "New balance"
                                        Case Else
                                            strDes = "Nuevo saldo"
                                    End Select

                                    decImp = mdecSfCert
                                    Asignar_SalCert()

                            End Select
                        Next intK

                    End If
                End If
                'fin cert

                'tarj p
                If mTarjPun <> "" Then
                    ' The points card label is masked when position 70 of mVecPdv is "1". A single
                    ' balance line shows the final points formatted without decimals.
                    If mTarjPun <> "" Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"

                                If Mid(mVecPdv, 70, 1) = "1" Then
                                    mPuntos = "CARD xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                Else
                                    mPuntos = "CARD  " & " " & mTarjPun

                                End If

                            Case Else

                                If Mid(mVecPdv, 70, 1) = "1" Then
                                    mPuntos = "TARJETA xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                Else
                                    mPuntos = "TARJETA  " & " " & mTarjPun

                                End If

                        End Select
                        For intK = 1 To 1
                            Select Case intK
                                Case 1
                                    Select Case Mid(mVecPos, 66, 1)
                                        Case "1"
                                            strDes = "Balance  "
                                            strImpY = Format(mdecSfPun, "##0").ToString & " Points"
                                        Case Else
                                            strDes = "Saldo    "
                                            strImpY = Format(mdecSfPun, "##0").ToString & " Puntos"
                                    End Select

                                    Asignar_SalPunt()
                            End Select
                        Next
                    End If
                End If
                'FIN tarj p


                davCdx2.RowFilter = "NOT substring(aPlu, 1, 3) = " & PreparaStr("943") & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")

                ' The tip is assigned to the card after the row filter has hidden the "943" and
                ' "929" payment lines from davCdx2.
                Asignar_Prop_a_Tc()

                ' For a room charge, the room number is appended to the long name of the first
                ' visible payment row. Blank lines for tip, total, room, name and signature are
                ' then added in the receipt's language.
                If mCuarto > 0 Then
                    davCdx2.Item(0).Item("aNomL") = davCdx2.Item(0).Item("aNomL") & "  " & mCuarto.ToString
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            mNomCta = "GUEST ID# 1"
                        Case Else
                            mNomCta = "HUESPED FOLIO 1"
                    End Select
                    For intK = 1 To 5

                        Select Case intK
                            Case 1
                                strDes = "."
                                Asignar_Tcr()

                                Select Case Mid(mVecPos, 66, 1)
                                    Case "1"
                                        strDes = "TIP                $ ___________________"
                                    Case Else
                                        strDes = "PROPINA            $ ___________________"
                                End Select

                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()

                            Case 2
                                strDes = "TOTAL                 $ ___________________"
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case 3

                                Select Case Mid(mVecPos, 66, 1)
                                    Case "1"
                                        strDes = "ROOM        __________________________"
                                    Case Else
                                        strDes = "HABITACION  __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case 4
                                Select Case Mid(mVecPos, 66, 1)
                                    Case "1"
                                        strDes = "NAME          __________________________"
                                    Case Else
                                        strDes = "NOMBRE        __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case 5
                                Select Case Mid(mVecPos, 66, 1)
                                    Case "1"
                                        strDes = "SIGN              __________________________"
                                    Case Else
                                        strDes = "FIRMA             __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                        End Select
                    Next
                Else

                    ' Without a room, states 1 and 2 get a signature line framed by "." lines.
                    Select Case intSta97
                        Case 1, 2
                            strDes = "."
                            Asignar_Tcr()
                            Select Case Mid(mVecPos, 66, 1)
                                Case "1"
                                    strDes = "SIGN              __________________________"
                                Case Else
                                    strDes = "FIRMA             __________________________"
                            End Select


                            Asignar_Tcr()
                            strDes = "."
                            Asignar_Tcr()
                    End Select

                End If


                ' The payment and message views are handed to the module variables before the
                ' discount, customer and tip data are loaded for the receipt.
                modDataView2 = davCdx2
                modDataViewMsg = davMsg

                Leer_Descuento()
                Exhibir_NotaDsc()


                ' Under VAT mode 38, the discounts are reworked without VAT before davDsc is
                ' handed over.
                If Mid(mVecPdv, 38, 1) = "1" Then
                    Asignar_DscSinIva()
                End If

                modDataViewDsc = davDsc


                If mCli <> "" Then
                    Leer_Cliente()
                End If


                ' Customer data is loaded only when davCli is still empty after the optional
                ' Leer_Cliente.
                If davCli.Count = 0 Then
                    Cargar_DatosCliente()
                End If

                strPro = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("aaa") 'Poner igual a un criterio imposible
                Exhibir_Propina() 'Necesita se llenar davPro desde cursor PROP asignando strPro

                ' The tip total is recalculated and assigned, then published through
                ' modDataViewPro.
                Calcular_decPro()

                Asigna_propina()

                modDataViewPro = davPro

                'cod bar
                If Mid(mVecPos, 8, 1) = "1" Then
                    ' The barcode text joins the branch, the folio, today's date as MMddyy, and
                    ' the check digit from Calcular_DigVer.
                    If bolNoImpCodBar = False Then
                        strFoln = mstrFolio
                        strFecn = Format(Now.Date, "MMddyy").ToString
                        Calcular_DigVer()

                        strCodBar = mSuc & strFoln & strFecn & intDig.ToString

                        If decPunUtil > 0 Then
                            bolImpCB = True

                        Else
                            If bolStaCert = True Then
                                bolImpCB = True

                            Else
                                bolImpCB = False

                            End If

                        End If
                        ' In every branch, Cargar_CodigoBarraOQrcode runs. The folio code is
                        ' passed only for state 0; when bolImpCB is False, decPunUtil must also
                        ' not be negative. Every other case passes an empty mCodBar.
                        Select Case bolImpCB
                            Case False

                                If decPunUtil = 0 And bolStaCert = False Then
                                    Select Case intSta97
                                        Case 0
                                            mCodBar = strCodBar
                                            Cargar_CodigoBarraOQrcode()
                                        Case Else
                                            mCodBar = ""
                                            Cargar_CodigoBarraOQrcode()

                                    End Select
                                Else
                                    mCodBar = ""
                                    Cargar_CodigoBarraOQrcode()
                                End If
                            Case mbolIva
                                Select Case intSta97
                                    Case 0
                                        mCodBar = strCodBar
                                        Cargar_CodigoBarraOQrcode()
                                    Case Else
                                        mCodBar = ""
                                        Cargar_CodigoBarraOQrcode()

                                End Select
                        End Select

                    Else
                        mCodBar = ""
                        Cargar_CodigoBarraOQrcode()
                    End If

                Else
                    mCodBar = ""
                    Cargar_CodigoBarraOQrcode()
                End If

                ' The receipt subtotal is the note total for a split with mBolStaNR False,
                ' decTotTot for other splits, and decTotTot minus VAT for a single note.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR
                        Case False
                            mdecSub = mdecTotNota
                        Case mbolIva
                            mdecSub = decTotTot
                    End Select
                Else
                    mdecSub = decTotTot - mdecIva
                End If

                ' The tip title and the "included" line use the added tip mdecPro when there is
                ' one, and otherwise the included "929" tip. Both stay empty when neither exists.
                ' The "included" line also needs flag 6 of mVecPos.
                If mdecPro = 0 Then
                    If decPro929 = 0 Then
                        mTitPro = ""
                        mPropInc = ""
                    Else
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                mTitPro = "Tip"
                            Case Else
                                mTitPro = mPropPos
                        End Select

                        If Mid(mVecPos, 6, 1) = "1" Then
                            Select Case Mid(mVecPos, 66, 1)
                                Case "1"
                                    mPropInc = "Tip Included       " & Format(decPro929, "##0.00").ToString
                                Case Else
                                    mPropInc = "Propina Incluida   " & Format(decPro929, "##0.00").ToString
                            End Select
                        Else
                            mPropInc = ""
                        End If
                    End If
                Else

                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            mTitPro = "Tip"
                        Case Else
                            mTitPro = mPropPos
                    End Select

                    If Mid(mVecPos, 6, 1) = "1" Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                mPropInc = "Tip Included   " & Format(mdecPro, "##0.00").ToString
                            Case Else
                                mPropInc = "Propina Incluida   " & Format(mdecPro, "##0.00").ToString
                        End Select
                    Else
                        mPropInc = ""
                    End If
                End If
                'FIN PROP
                mMsgDup = ""
                mMsgCopCli = ""

                strCdxStaAbi = "1"
                ' The detail rows are saved with status "1", and then the item counts and the data
                ' views for the report are refreshed.
                Grabar_Cdx()
                Calcular_Plus()

                Asignar_modDataView()

                Calcular_DscProp()

                ' The balance is reset to account, discount and included tip, and VAT is checked
                ' again before the receipt total is built.
                decTotDeb = decTotCta + decTotDsc + decPro929

                Verificar_Iva()

                If Mid(mVecPdv, 38, 1) = "1" Then


                    Verificar_IvaNota()

                    If bolNotSep = True Then
                        decTotDscCalc = Math.Abs(dec94)
                    End If
                    ' Receipt total = subtotal + VAT − discount + tip; for example, 100 + 16 − 10
                    ' + 12 = 118. In mode 38, a split note uses dec94 as the discount, and any
                    ' positive discount is written to PdvCta_94.
                    mdecTot = mdecSub + mdecIva - decTotDscCalc + mdecPro
                    If decTotDscCalc > 0 Then
                        strCta = "UPDATE PdvCta SET PdvCta_94 = " & PreparaStr(decTotDscCalc) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()
                    End If
                Else
                    mdecTot = mdecSub + mdecIva - decTotDsc + mdecPro
                End If

                ' The total goes into both total variables before it is converted to words, and
                ' the dollar figure is derived from it. A failed division leaves 0.
                mdecTotDeb = mdecTot
                decTotTot = mdecTot
                Convertir_ImporteAtexto()
                Try
                    mDecDlls = mdecTotDeb / mdecTc
                    mDecDlls = Math.Round(mDecDlls, 2)
                Catch ex As Exception
                    mDecDlls = 0
                End Try

                Cargar_Iva()
                If Mid(mVecPdv, 38, 1) = "1" Then

                    Verificar_IvaNota()
                End If
                'cancelación
                If mBolCancCta = False Then
                    ' All of this block is skipped when the account is being cancelled. Leer_vwNot
                    ' runs first, and then Registrar_NuevoCardex is called once for each row of
                    ' davCdx, with intT as the shared row index.
                    Leer_vwNot()
                    For intT = 0 To davCdx.Count - 1
                        davCdxT = davCdxT
                        Registrar_NuevoCardex()
                    Next
                    'cocina
                    modRep = 2
                    ' The kitchen order is sent with modRep at 2, and modRep is set back to 3 for
                    ' the receipt steps that follow.
                    Enviar_Comanda()
                    modRep = 3
                    davCdx.RowFilter = ""
                    Filtrar_DavCdx()
                    ' Flag 1 of mVecEmp limits davCdx to rows whose aVod is "x".
                    If Mid(mVecEmp, 1, 1) = "1" Then

                        davCdx.RowFilter = "aVod = " & PreparaStr("x")

                    End If
                    modDataView = davCdxT
                    mSoloEnv = 0

                    If Mid(mVecPos, 63, 1) = "1" Then
                        Asignar_Correo()
                    End If
                    If mBolCancCta = False Then
                        ' The cash drawer opens only when there is no on-screen preview and flag
                        ' 95 of mVecEmp is "1".
                        If mExhRep <> "1" And Mid(mVecEmp, 95, 1) = "1" Then
                            Abrir_caja()

                        End If
                    End If

                    If Mid(mVecPos, 76, 1) = "1" Then
                        Eliminar_Plu887()
                    End If
                    Verifica_CantUno()
                    ' With consolidated printing (mImpCons 1), the long names are rebuilt and
                    ' davCdx3 becomes the report view.
                    If mImpCons = 1 Then
                        Reasignar_Nombrelargo2()
                        modDataView = davCdx3
                    End If

                    ' Flag 90 of mVecPos prefixes each row's long name with its SKU and a space.
                    ' Rows with a missing or empty SKU are left as they are.
                    If Mid(mVecPos, 90, 1) = "1" Then
                        For intI = 0 To davCdx.Count - 1
                            Try
                                strDes = davCdx.Item(intI).Item("aNomL").Trim
                            Catch ex As Exception
                                strDes = ""
                            End Try
                            Try
                                strSku = davCdx.Item(intI).Item("aSku").Trim
                            Catch ex As Exception
                                strSku = ""
                            End Try
                            If strSku <> "" Then
                                davCdx.Item(intI).Item("aNomL") = strSku & " " & strDes

                            End If
                        Next
                    End If

                    mHorImp = Format(Now, "HH:mm").ToString
                    mFecImp = Format(Now, "dd/MM/yyyy").ToString

                    ' After the combo and cash-out checks, decTot is recomputed. It becomes the
                    ' subtotal and is written to PdvCta_Sub, and then the total is rebuilt the
                    ' same way as above.
                    Verificar_PlusEnCombo()
                    Verificar_CambioSalEfe()
                    Recalcular_decTot()


                    mdecSub = decTot
                    strCta = "UPDATE PdvCta SET PdvCta_Sub = " & PreparaStr(decTot) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()

                    If Mid(mVecPdv, 38, 1) = "1" Then
                        mdecTot = mdecSub - decTotDscCalc + mdecIva + mdecPro
                    Else
                        mdecTot = mdecSub - decTotDsc + mdecIva + mdecPro
                    End If

                    mdecTotDeb = mdecTot
                    decTotTot = mdecTot


                    Convertir_ImporteAtexto()
                    ' In VAT mode 38, the account label and the change are redone. For a separate
                    ' note, the change is recalculated to four decimals and the total is rebuilt
                    ' from the note total. The change goes to both the balance label and the
                    ' change message.
                    If Mid(mVecPdv, 38, 1) = "1" Then

                        Select Case bolNotSep
                            Case False
                                lblTotCta.Text = Format(mdecSub + decTotIva, "#,##0.00").ToString

                            Case mbolIva
                                lblTotCta.Text = Format(mdecSub + mdecIva, "#,##0.00").ToString

                                mdecCamMn = decTotCta + dec94 + mdecIva + decPro929 + decTotPro + decTotCor + decTotPag
                                mdecCamMn = Math.Round(mdecCamMn, 4)

                                Try
                                    mdecCamDl = mdecCamMn / mdecTc
                                Catch ex As Exception
                                    mdecCamDl = 0
                                End Try
                                mdecCamDl = Math.Round(mdecCamDl, 4)

                                mdecTot = mdecTotNota + dec94 + mdecIva + decPro929 + decTotPro + decTotCor

                                mdecTotDeb = mdecTot
                                decTotTot = mdecTot
                                Convertir_ImporteAtexto()
                        End Select
                        lblTotDeb.Text = Format(mdecCamMn, "#,##0.00").ToString
                        lblMsgCamb.Text = "CAMBIO  " & Format(mdecCamMn, "#,###,##.00").ToString
                    End If
                    ' When Calcular_Plus left the item count at 0, it is rebuilt from the aCan
                    ' quantities of davCdxT.
                    If mdecPlus = 0 Then
                        For intT = 0 To davCdxT.Count - 1
                            mdecPlus = mdecPlus + davCdxT.Item(intT).Item("aCan")
                        Next
                    End If

                    ' Each report row gets VAT marker "g" only when decIvaX is positive and flag
                    ' 25 of mVecPos is "1".
                    For intT = 0 To modDataView.Count - 1
                        If decIvaX > 0 Then
                            If Mid(mVecPos, 25, 1) = "1" Then
                                modDataView.Item(intT).Item("aTabIva") = "g"
                            Else
                                modDataView.Item(intT).Item("aTabIva") = ""
                            End If
                        Else
                            modDataView.Item(intT).Item("aTabIva") = ""
                        End If
                    Next
                    ' Flag 87 of mVecPos picks the receipt layout: "0" is the payment note and "1"
                    ' is the cover note. Flag 88 = "1" suppresses printing. mExhRep "1" shows a
                    ' preview dialog and otherwise prints directly. stw3 times the printing step.
                    Select Case Mid(mVecPos, 87, 1)
                        Case "0"
                            If Mid(mVecPos, 88, 1) <> "1" Then

                                stw2.Stop()
                                intStw2 = stw2.ElapsedMilliseconds
                                stw3.Start()
                                If mExhRep = "1" Then
                                    Dim frmImp As New frmPos_ImpNotaCobro

                                    frmImp.ShowDialog()
                                    ' In preview mode, the dialog is shown a second time when both
                                    ' duplicate flags are True.
                                    If mbolDupCob = True Then
                                        If mBolDupVel = True Then
                                            frmImp.ShowDialog()
                                        End If
                                    End If

                                    frmImp.Dispose()
                                Else

                                    Dim oclaseImpNotCob As New claseImpNotCob

                                    oclaseImpNotCob.Imprimir()
                                End If
                                stw3.Stop()
                                intStw3 = stw3.ElapsedMilliseconds

                            End If
                        Case "1"
                            If Mid(mVecPos, 88, 1) <> "1" Then

                                stw2.Stop()
                                intStw2 = stw2.ElapsedMilliseconds
                                stw3.Start()
                                If mExhRep = "1" Then
                                    Dim frmImp As New frmPos_ImpNotaCover

                                    frmImp.ShowDialog()
                                    If mbolDupCob = True Then
                                        If mBolDupVel = True Then
                                            frmImp.ShowDialog()
                                        End If
                                    End If

                                    frmImp.Dispose()
                                Else

                                    Dim oclaseImpNotaCov As New claseImpNotaCover

                                    oclaseImpNotaCov.ClaseImpNotCov()
                                End If
                                stw3.Stop()
                                intStw3 = stw3.ElapsedMilliseconds
                            End If
                    End Select

                    ' When the quick duplicate is off, a customer copy with its caption is printed
                    ' again through the payment-note layout, whichever layout was used first.
                    If mBolDupVel = False Then
                        If mbolDupCob = True Then

                            Select Case Mid(mVecPos, 66, 1)

                                Case "1"
                                    mMsgCopCli = "*****      COPY FOR CUSTOMER       *****"
                                    mMsgDup = "__ D U P L I C A T E __"
                                Case Else
                                    mMsgCopCli = "*****   COPIA  PARA  EL  CLIENTE   *****"
                                    mMsgDup = "__ D U P L I C A D O __"
                            End Select
                            If Mid(mVecPos, 88, 1) <> "1" Then
                                If mExhRep = "1" Then
                                    Dim frmImp As New frmPos_ImpNotaCobro

                                    frmImp.ShowDialog()
                                    frmImp.Dispose()
                                Else

                                    Dim oclaseImpNotCob As New claseImpNotCob

                                    oclaseImpNotCob.Imprimir()
                                End If
                            End If

                        End If
                    End If

                    ' A confirmation dialog appears unless mPluK is empty or "00000".
                    If mPluK = "" Or mPluK = "00000" Then
                    Else
                        frmPos_Confirmado.ShowDialog()
                        frmPos_Confirmado.Dispose()
                    End If

                    ' With flag 54 of mVecPdv, any discount row raises alert 2.
                    If Mid(mVecPdv, 54, 1) = "1" Then

                        If davDsc.Count > 0 Then
                            intAlert = 2
                            intNumAlerta(2) = 1 'aumentar_descuento
                        End If
                    End If

                    ' With an included "929" tip, the tip is recalculated after discounts and
                    ' stored in PdvCta_Pro.
                    If decPro929 <> 0 Then
                        Calcular_DscProp()
                        decTotPro = mdecPro
                        strCta = "UPDATE PdvCta SET PdvCta_Pro = " & PreparaStr(decTotPro) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()
                    End If

                    If Mid(mVecPos, 63, 1) = "1" Then
                        ' Mail is sent when mSoloEnv is 0 or 1 and is held back when it is 2.
                        ' mSoloEnv was set to 0 above and may be changed by Asignar_Correo.
                        Select Case mSoloEnv
                            Case 0
                                Enviar_Correo()
                            Case 1
                                Enviar_Correo()
                            Case 2
                        End Select
                    End If
                    modDataView = modDataView

                    If mCnxBdWeb = 1 Then
                        Registrar_Web()

                    End If

                End If
                ' Receivables posting. State 1 with a customer and PLU "88979" records a payment
                ' (abono) read from lblTot, and only when decPag is positive. Credit customers
                ' with a five-character code get a charge for each positive "93" payment on this
                ' folio.
                If intSta97 = 1 Then
                    If mCnxBdCxc = 1 Then
                        If mCli <> "" Then
                            If strPluX = "88979" Or mPlu = "88979" Then

                                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                                cnnBDCxc.Open()
                                strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
                                strDes = "Pago              Cta:" & mCta & "   Suc:" & mSuc

                                strTipCA = mAbo 'abono

                                mstrFolio = ""

                                If decPag > 0 Then
                                    decCar = 0
                                    Try
                                        decAbo = CDec(lblTot.Text)
                                    Catch ex As Exception
                                        decAbo = 0
                                    End Try
                                    strFolio = "Pago"
                                    strFolio2 = "Pago"
                                    strNat = "1"
                                    Grabar_CdxCxc()
                                End If
                                cnnBDCxc.Close()
                                cnnBDCxc.Dispose()
                            End If
                        End If
                    End If
                Else
                    If mCre = 1 Then
                        If Len(mCli) = 5 Then
                            If mCnxBdCxc = 1 Then
                                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                                cnnBDCxc.Open()
                                ' The count and amounts are read from davCdx2 after Exhibir_Pagos
                                ' has run with the statement in strCdx2. decPag is reused here for
                                ' each row's aImp.
                                strCdx2 = "SELECT * FROM vwPag WHERE aFolTxt = " & PreparaStr(mstrFolio) & " AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("93")
                                Exhibir_Pagos()
                                If davCdx2.Count > 0 Then
                                    strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
                                    Grabar_DocCxc()
                                    strDes = "Fol:" & mstrFolio & "   Cta:" & mCta & "   Suc:" & mSuc
                                    strTipCA = mCar 'cargo
                                    For intJ = 0 To davCdx2.Count - 1
                                        Try
                                            decPag = davCdx2.Item(intJ).Item("aImp")
                                        Catch ex As Exception
                                            decPag = 0
                                        End Try

                                        Select Case decPag
                                            Case Is > 0
                                                decCar = decPag
                                                decAbo = 0
                                                ' The folio "004521" gives "0000452101" as the line
                                                ' folio and "00004521" as the document folio.
                                                strFolio = "00" & mstrFolio & "01"
                                                strFolio2 = "00" & mstrFolio
                                                strNat = "0" 'normal
                                                Grabar_CdxCxc()
                                        End Select
                                    Next
                                End If
                                cnnBDCxc.Close()
                                cnnBDCxc.Dispose()
                            End If
                        End If
                    End If

                End If

                ' The certificate and points balances are updated only when a number was entered.
                If mNumCert <> "" Then
                    Actualizar_Certificado()
                End If


                If mTarjPun <> "" Then
                    Actualizar_Puntos()
                End If


                'GUARDAR ESTATUS DE OPERACION Y ESTATUS SI SE PROCESO O NO
                Asignar_strStaEs()

                ' The account is marked with status "0", and the operation status comes from
                ' Asignar_strStaEs.
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()

            End If

            ' Leaving the screen. A split with mBolStaNR False reloads the starting board and
            ' reruns the total with bolCrea929 raised only around Boton_Total. Every path resets
            ' mSalirOrd, inactivates the account and closes the form.
            If Val(mNot) > 1 Then
                If mNumNotas > 1 Then
                    Select Case mBolStaNR
                        Case False
                            davCdx.RowFilter = ""
                            bolTotal = False
                            strUltTab = strCveTab
                            strCveTab = mTabIni
                            Cargar_NuevoTablero()
                            If Mid(mVecPos, 68, 1) = "1" Then
                                If mNot > 1 Then
                                    fraNotas.Visible = False
                                End If
                            End If

                            fraTeclado.Visible = False
                            bolCrea929 = True
                            Boton_Total()
                            bolCrea929 = False

                            mSalirOrd = 0
                            Inactivar_Cuenta()
                            Me.Close()


                        Case mbolIva
                            Cursor.Current = Cursors.Default
                            lblPago.Text = ""
                            lblPago.Visible = False
                            mSalirOrd = 0
                            Inactivar_Cuenta()
                            Me.Close()
                    End Select
                Else

                    Cursor.Current = Cursors.Default
                    lblPago.Text = ""
                    lblPago.Visible = False

                    mSalirOrd = 0
                    Inactivar_Cuenta()
                    Me.Close()
                End If
            Else

                Cursor.Current = Cursors.Default
                lblPago.Text = ""
                lblPago.Visible = False

                mSalirOrd = 0
                Inactivar_Cuenta()


                ' For a customer with a ticket limit (mTkt), once the history holds at least mTkt
                ' entries, the date of entry mTkt-1 is passed through datFecCon to Borrar_Consumo.
                ' This consumption is then recorded. For example, with mTkt 10 and 12 entries,
                ' index 9 is used.
                If mCli <> "" Then
                    If mTkt <> 0 Then
                        Exhibe_Consumos()
                        intCon = davCon.Count
                        If intCon >= mTkt Then
                            Try
                                datFecCon = CDate(davCon.Item(mTkt - 1).Item("aFec"))
                            Catch ex As Exception
                                datFecCon = Now
                            End Try
                            Borrar_Consumo()
                        End If
                    End If
                    Registrar_Consumo()
                End If

                Me.Close()


            End If


        End If
        ' Reached after a settled payment or a partial one, but never after a GoTo Salir.
        ' Temporary files are removed and the timing step is closed with form name "Cobrar".
        bolNvoCdx = True
        Borrar_Archivos_Temp()

        strForma = "Cobrar   "
        Verificar_AudTieB()
Salir:
    End Sub

End Class
