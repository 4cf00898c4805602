' Registrar_EnGrid2 handles one key code held in strPluX and either adds an item line to the order
' grid or applies a payment, depending on bolPago. In sale mode the code is checked against the
' flag strings mVecPlu, mVecPdv, mVecPos and mVecEmp, priced, checked against stock and limits,
' and written to the grid through Asignar_Grid. Special codes open dialogs for certificates,
' points cards, amounts and modifiers, and then pass the results back through shared m-prefixed
' fields. In payment mode keys starting with 91 to 99 open the keypad or register certificate,
' points, discount or cash payments through Registrar_Pago. All state is kept in form or module
' fields, and every exit path jumps to the Fin label at the end of the method.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing and works only through shared fields. It reads strPluX, bolPago, bolPlu888
    ''' and the flag strings, and writes the item fields (strNomLX, strNomCX, decCanX, decUniX,
    ''' decExtX and others) that Asignar_Grid and Registrar_Pago consume. A refusal shows a message,
    ''' moves focus to txtSku and jumps to Fin. That jump skips the cleanup block at the end, so
    ''' only successful or neutral paths reach Inicializar_SelPlu and the final focus choice.
    ''' </summary>
    Private Sub Registrar_EnGrid2()

        ' Per-call state is cleared first. bolTodCat becomes True only after a selection from the
        ' 88999 catalog, and a True value later routes pricing to Asignar_PrecioTablero88999, so
        ' it must start False on every call.
        strCveSku = ""
        bolTodCat = False

        decDlsX = 0
        mdecPro = 0

        ' decPre912 is set from decPre1 only on the button path below. The sale-mode 912 payment
        ' then reads it. Zeroing it here keeps a price from an earlier call from being paid when
        ' the key was read through Leer_Plu instead.
        decPag = 0
        decPre912 = 0

        ' False is sale mode, where items are registered and a 91-prefixed key can still settle
        ' the bill. Case Else is payment mode, where only payment-type keys are accepted and item
        ' keys are refused.
        Select Case bolPago
            Case False
                '******************************   V E N T A   ******************************

                If Val(mNot) > 1 Then
                    ' The promotional note dialog opens only when mNot evaluates above 1 and the
                    ' key is an ordinary item. That excludes the 8897, 8898, 8893 and 8894
                    ' prefixes, 88993, 88999, anything starting with 89, modifiers (strModX "1")
                    ' and intM other than 0. Example: strPluX "10025" with mNot "2" and intM 0
                    ' reaches the dialog unless mExhPre is 1 or position 68 of mVecPos is "1".
                    If Not ((Mid(strPluX, 1, 4)) = "8897") And Not ((Mid(strPluX, 1, 4)) = "8898") And Not ((Mid(strPluX, 1, 4)) = "8893") And Not ((Mid(strPluX, 1, 4)) = "8894") Then
                        If Not strPluX = "88993" Then
                            If Not strPluX = "88999" Then
                                If Not Mid(strPluX, 1, 2) = "89" Then
                                    If Not strModX = "1" Then
                                        If intM = 0 Then

                                            ' 88994 starts with "8899", not "8894", so it passes
                                            ' the prefix test above. For that code mPluAp and
                                            ' modDataViewCdx are set before the note dialog.
                                            ' mPluAp is cleared again once the dialog path ends,
                                            ' so it holds "88994" only while frmPos_Nota may be
                                            ' open.
                                            If strPluX = "88994" Then
                                                mPluAp = strPluX
                                                modDataViewCdx = davCdx
                                            End If

                                            If mExhPre <> 1 Then
                                                If Not Mid(mVecPos, 68, 1) = "1" Then
                                                    '***** Leyenda promocional - Nota venta
                                                    Cursor.Current = Cursors.WaitCursor
                                                    ' The dialog is modal and is disposed as soon as
                                                    ' ShowDialog returns. The wait cursor set before it
                                                    ' is reset right after, so the cursor never stays
                                                    ' busy once the note closes.
                                                    Dim frmLeyPro As New frmPos_Nota
                                                    frmLeyPro.ShowDialog()
                                                    frmLeyPro.Dispose()
                                                    Cursor.Current = Cursors.Default
                                                    '*****
                                                End If
                                            End If
                                            mPluAp = ""

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' bolPlu888 chooses where the item data comes from. False reads the pressed button
                ' with Leer_Boton and copies its decPre1 into decPre912 at once, before any
                ' pricing step below can replace decPre1. True reads the item record with Leer_Plu
                ' and its routing with Leer_Enrutamiento.
                Select Case bolPlu888
                    Case False
                        Leer_Boton()
                        decPre912 = decPre1
                    Case True
                        Leer_Plu()
                        Leer_Enrutamiento()
                End Select

                ' Calcular_Dia sets intDw, the day index used below. The block flag for a day sits
                ' at position intDw + 11 of mVecPlu, so days 1 to 7 map to positions 12 to 18.
                ' Example: intDw 3 checks position 14.
                Calcular_Dia()

                bolDiaSem = True

                If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                    ' A day-blocked item still passes inside a combo (bolCmbMac or bolCmbCub) when
                    ' position 48 of mVecPlu is "1". Outside a combo the block always applies.
                    ' bolDiaSem is set False on either refusal so callers can tell the item was
                    ' rejected for the day.
                    If bolCmbMac = True Or bolCmbCub = True Then
                        If Not Mid(mVecPlu, 48, 1) = "1" Then
                            Msg_PluNoAutorizadoParaHoy()
                            bolDiaSem = False
                            GoTo Fin
                        End If
                    Else
                        Msg_PluNoAutorizadoParaHoy()
                        bolDiaSem = False
                        GoTo Fin
                    End If
                End If
                ' An empty code after reading the button or item leaves nothing to register. Focus
                ' goes back to the SKU box and the call ends.
                If strPluX = "" Then
                    ActiveControl = txtSku
                    txtSku.Focus()
                    GoTo Fin
                End If
                ' With mExhPre set to 1 the key only displays a price and no line is added.
                ' Number, name and price go to mNum, mDes and mPre for Exhibir_Precio. When
                ' position 38 of mVecPdv is "1" the shown price includes tax from Leer_Iva.
                ' Example: decPre1 100 with decPorcIva 16 shows 116.
                If mExhPre = 1 Then
                    mNum = strPluX
                    mDes = strNomLX
                    mPre = decPre1
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        Leer_Iva()
                        decPre = decPre1 * (1 + (decPorcIva / 100))
                        mPre = decPre
                        mMasOpc = 0
                    End If
                    Exhibir_Precio()
                    ActiveControl = txtSku
                    txtSku.Focus()
                    GoTo Fin
                Else
                    ' Items whose mVecPlu position 2 is "1" need the employee flag at position 10
                    ' of mVecEmp. Without it the item is refused here, before any board, catalog
                    ' or stock step runs.
                    If Mid(mVecPlu, 2, 1) = "1" Then
                        If Not Mid(mVecEmp, 10, 1) = "1" Then
                            mMsg1 = "Plu especial no autorizado"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                    End If
                End If

                ' Keys starting with 89 switch boards instead of ordering. The current board key
                ' is saved in strUltTab before strCveTab is overwritten with strTabAltX. Saving
                ' first is what lets code 88991 return to the earlier board; swapping the order
                ' would lose it.
                If Mid(strPluX, 1, 2) = "89" Then
                    Cursor.Current = Cursors.WaitCursor
                    strUltTab = strCveTab
                    strCveTab = strTabAltX
                    Cargar_NuevoTablero()
                    Cursor.Current = Cursors.Default
                    ActiveControl = txtSku
                    txtSku.Focus()
                    GoTo Fin
                End If

                ' 88991 restores the board saved in strUltTab and reloads it. It relies on
                ' strUltTab having been set by an earlier board jump, here or after an ordered
                ' item.
                If strPluX = "88991" Then
                    Cursor.Current = Cursors.WaitCursor
                    strCveTab = strUltTab ' regresa al tab historico de productos para buscar los productos y ponerlos en el grid
                    Cargar_NuevoTablero()
                    Cursor.Current = Cursors.Default
                    ActiveControl = txtSku
                    txtSku.Focus()
                    GoTo Fin
                End If

                ' Keys starting with 9 are payment keys and go to the Else branch. Everything else
                ' is treated as an item and handled by the trimmed copy mPlu.
                If Not Mid(strPluX, 1, 1) = "9" Then ' pedido directo no hay boton 9 en pantalla
                    mPlu = strPluX.Trim
                    ' Codes of 1 to 3 characters open the item catalog, and Exhibir_CatalogoPlus
                    ' can clear mPlu to cancel. Five-character codes are checked for special
                    ' values. Codes of any other length go straight to quantity and stock
                    ' handling.
                    Select Case Len(mPlu)
                        Case 1, 2, 3
                            Exhibir_CatalogoPlus()
                            If mPlu = "" Then
                                ActiveControl = txtSku
                                txtSku.Focus()
                                GoTo Fin
                            End If
                        Case 5
                            Select Case mPlu
                                ' 88999 shows the note dialog under the same mNot and mVecPos test
                                ' as above and then the full catalog. bolTodCat becomes True only
                                ' after an item is picked, because a cancelled pick jumps to Fin
                                ' first.
                                Case "88999"
                                    bolTodCat = False
                                    If Val(mNot) > 1 Then
                                        If Not Mid(mVecPos, 68, 1) = "1" Then
                                            '***** Leyenda promocional - Nota venta
                                            Cursor.Current = Cursors.WaitCursor
                                            Dim frmLeyPro As New frmPos_Nota
                                            frmLeyPro.ShowDialog()
                                            frmLeyPro.Dispose()
                                            Cursor.Current = Cursors.Default
                                            '*****
                                        End If
                                    End If
                                    Exhibir_CatalogoPlus()
                                    If mPlu = "" Then
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                    End If
                                    bolTodCat = True
                                Case "88994" 'tarjeta puntos
                                    ' bolStaAcuPun is indexed by the note number mNota, so a note
                                    ' can carry one points card. The entry is set True only after
                                    ' the card is found and its percentage read with Leer_Porc.
                                    If bolStaAcuPun(mNota) = True Then
                                        mMsg1 = "Ya tiene tarjeta asignada"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                    End If
                                    Cursor.Current = Cursors.WaitCursor
                                    ' intPunPago and mintPunPag are 0 here, when a card is
                                    ' attached during the sale. The payment key 96 sets them to 1
                                    ' before opening the same frmPos_Puntos dialog. mintBtnRes 1
                                    ' or an empty mTarjPun after the dialog means nothing was
                                    ' chosen.
                                    intPunPago = 0
                                    mintPunPag = 0
                                    Dim frmPun As New frmPos_Puntos
                                    frmPun.ShowDialog()
                                    frmPun.Dispose()
                                    Cursor.Current = Cursors.Default
                                    If mintBtnRes = 1 Then
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                    End If
                                    If mTarjPun = "" Then
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                    End If
                                    ' When position 70 of mVecPdv is "1" the visible name shows
                                    ' only characters 13 to 16 of the card number after a fixed
                                    ' mask. strNomCX still keeps the full number without the "TP "
                                    ' prefix. Example: a 16-character number shows only its last
                                    ' four characters in strNomLX.
                                    If Mid(mVecPdv, 70, 1) = "1" Then ' enmascara tarjeta
                                        strNomLX = "TP xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                        strNomCX = mTarjPun
                                    Else
                                        strNomLX = "TP " & mTarjPun
                                        strNomCX = "TP " & mTarjPun
                                    End If
                                    ' Leer_TarjetaPuntos sets bolExistePun. An unknown card is
                                    ' refused before the note is marked, so bolStaAcuPun(mNota)
                                    ' stays False and another card can still be tried.
                                    Leer_TarjetaPuntos()
                                    If bolExistePun = False Then
                                        mMsg1 = "Tarjeta no autorizada"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                    End If
                                    Leer_Porc()
                                    bolStaAcuPun(mNota) = True
                                    Cursor.Current = Cursors.WaitCursor
                                Case Else
                                    ' The remaining five-character codes are told apart by their
                                    ' first four characters. Each branch fills decPre1 and decUniX
                                    ' from an amount dialog and sets intSta97: 8893 gives 3, 8894
                                    ' gives 4, 8897 gives 1 and 8898 gives 2.
                                    Select Case Mid(mPlu, 1, 4)
                                        Case "8893" 'Certificado
                                            ' The 8893 certificate line is accepted only while
                                            ' davCdx is empty, so it cannot be mixed with items
                                            ' already ordered. intCertPago and mintCerPag are 0
                                            ' for this sale use, while payment key 95 uses 1.
                                            If davCdx.Count > 0 Then
                                                mMsg1 = "Tiene plus ordenados"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            Cursor.Current = Cursors.WaitCursor
                                            intCertPago = 0
                                            mintCerPag = 0
                                            Dim frmCer As New frmPos_Certificado
                                            frmCer.ShowDialog()
                                            frmCer.Dispose()
                                            Cursor.Current = Cursors.Default
                                            ' mintBtnRes 1 from frmPos_Certificado and an empty
                                            ' mNumCert are both treated as a cancel. In either
                                            ' case the certificate is not read.
                                            If mintBtnRes = 1 Then
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            If mNumCert = "" Then
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            Leer_Certificado()
                                            Cursor.Current = Cursors.WaitCursor
                                            ' mTit is set before each frmPos_AsignarImporte call:
                                            ' 3 for certificates, 0 for the 8894, 8897 and 8898
                                            ' amounts, and 1 for weights. The entered value comes
                                            ' back in mdecImp.
                                            mTit = 3
                                            Dim frmImp As New frmPos_AsignarImporte
                                            frmImp.ShowDialog()
                                            frmImp.Dispose()
                                            Cursor.Current = Cursors.Default
                                            ' Unlike the other amount prompts, a zero certificate
                                            ' amount also runs Borrar_Cta and Close before leaving
                                            ' the method.
                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Borrar_Cta()
                                                Close()
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            ' The entered amount becomes the price, the unit price
                                            ' and the extension, and is also kept as decPagCer.
                                            ' bolStaCert is False for a certificate sold here and
                                            ' True when a certificate pays a bill.
                                            decPre1 = mdecImp

                                            bolStaCert = False
                                            decPagCer = mdecImp

                                            intSta97 = 3
                                            decUniX = mdecImp
                                            decExtX = decUniX
                                            strExtX = Format(decExtX, "##0.00").ToString

                                            ' After a certificate line every action button except
                                            ' exit is disabled. The certificate is then settled by
                                            ' the total processing after the item branch, not by
                                            ' these buttons.
                                            btnEnviar.Enabled = False
                                            btnReord.Enabled = False
                                            btnImprimir.Enabled = False
                                            btnMasOpc.Enabled = False
                                            btnTabIni.Enabled = False
                                            btnTotal.Enabled = False
                                            btnEfectivo.Enabled = False
                                            btnAsiRep.Enabled = False
                                            btnAsiNom.Enabled = False
                                            btnSalir.Enabled = True
                                        Case "8894", "8897"
                                            ' 8894 and 8897 share one flow: Asignar_Memo, the
                                            ' amount prompt, refusal of zero, and the amount as
                                            ' unit price. Only intSta97 differs between them.
                                            Asignar_Memo()
                                            Cursor.Current = Cursors.WaitCursor
                                            mTit = 0
                                            Dim frmImp As New frmPos_AsignarImporte
                                            frmImp.ShowDialog()
                                            frmImp.Dispose()
                                            Cursor.Current = Cursors.Default
                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            decUniX = mdecImp
                                            decPre1 = mdecImp
                                            Select Case Mid(mPlu, 1, 4)
                                                Case "8894"
                                                    intSta97 = 4
                                                Case "8897"
                                                    intSta97 = 1
                                            End Select
                                        Case "8898"
                                            ' The 8898 amount is checked in this order: the
                                            ' mEfeCaj ceiling when mMaxEfe is non-zero, zero,
                                            ' drawer cash, then decBono. Cash is skipped when
                                            ' position 133 of mVecEmp is "1". Example: decEfeNet
                                            ' 500 and an amount of 600 are refused with 500.00
                                            ' shown as available.
                                            Asignar_Memo()
                                            Cursor.Current = Cursors.WaitCursor
                                            mTit = 0
                                            Dim frmImp As New frmPos_AsignarImporte
                                            frmImp.ShowDialog()
                                            frmImp.Dispose()
                                            Cursor.Current = Cursors.Default
                                            If Not mMaxEfe = 0 Then
                                                If mdecImp > mEfeCaj Then
                                                    mMsg1 = "Importe mayor a " & Format(mEfeCaj, "##0.00").ToString
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    GoTo Fin
                                                End If
                                            End If
                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                ActiveControl = txtSku
                                                txtSku.Focus()
                                                GoTo Fin
                                            End If
                                            If Not Mid(mVecEmp, 133, 1) = "1" Then
                                                Calcular_EfeTot()
                                                If mdecImp > decEfeNet Then
                                                    mMsg1 = "No hay suficiente efectivo"
                                                    mMsg1Aut = "NO  AUTORIZADO  -  Efectivo disponible en caja  " & Format(decEfeNet, "#,##0.00").ToString
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    GoTo Fin
                                                End If
                                            End If

                                            ' ***** bono vales
                                            If Not decBono = 0 Then
                                                ' Exceeding a non-zero decBono refuses the amount
                                                ' and also runs Salir and Close, unlike the other
                                                ' refusals here, which keep the form open.
                                                If mdecImp > decBono Then
                                                    mMsg1 = "Importe mayor a " & Format(decBono, "##0.00").ToString
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Salir()
                                                    Close()
                                                    GoTo Fin
                                                End If
                                            End If
                                            '*****

                                            decUniX = mdecImp
                                            ' decUniX gets the amount on the line above and
                                            ' decPre1 gets it here. The price assignment below is
                                            ' skipped for the 8898 prefix, so these values are the
                                            ' ones that reach the grid.
                                            decPre1 = mdecImp


                                            intSta97 = 2
                                    End Select
                            End Select
                    End Select

                    ' Position 10 of mVecPlu marks an item sold by weight, which is entered as
                    ' mdecImp with mTit 1. With mBasMan 0 and mComBascula 0, or with mBasMan 1,
                    ' the amount dialog asks for it. With mComBascula non-zero the scale is read
                    ' first. Status "00" means a usable reading, which is converted with CDec; a
                    ' failed conversion gives 0. The dialog then opens with mdecImp already
                    ' holding the reading.
                    If Mid(mVecPlu, 10, 1) = "1" Then
                        Cursor.Current = Cursors.WaitCursor
                        mTit = 1
                        mdecImp = 0
                        strPeso = ""

                        Select Case mBasMan
                            Case 0
                                Select Case mComBascula
                                    Case 0
                                        Dim frmImp As New frmPos_AsignarImporte
                                        frmImp.ShowDialog()
                                        frmImp.Dispose()
                                        Cursor.Current = Cursors.Default
                                    Case Else 'automatico
                                        getWeight()
                                        If Bascula.Status = "00" Then
                                            strPeso = Bascula.Weight
                                            Try
                                                mdecImp = CDec(strPeso)
                                            Catch ex As Exception
                                                mdecImp = 0
                                            End Try
                                            Dim frmImp As New frmPos_AsignarImporte
                                            frmImp.ShowDialog()
                                            frmImp.Dispose()
                                            Cursor.Current = Cursors.Default
                                        Else
                                            ' A scale status other than "00" skips the dialog and
                                            ' leaves the weight at 0. The zero check below then
                                            ' shows Bascula.Msg instead of the generic prompt.
                                            mdecImp = 0
                                        End If
                                End Select
                            Case 1 'manual
                                Dim frmImp As New frmPos_AsignarImporte
                                frmImp.ShowDialog()
                                frmImp.Dispose()
                                Cursor.Current = Cursors.Default
                        End Select

                        If mdecImp = 0 Then
                            Select Case Bascula.Status
                                Case "00"
                                    mMsg1 = "Debe ingresar un importe"
                                Case Else
                                    mMsg1 = Bascula.Msg
                            End Select
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        Else
                            ' The 99.999 ceiling also keeps the formatted weight at six characters
                            ' or fewer. That keeps the StrDup padding count below at 0 or more.
                            ' Example: 99.999 formats as "99.999"; 100.000 is refused here.
                            If mdecImp > 99.999 Then
                                mMsg1 = "Peso máximo permitido 99.999"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                ActiveControl = txtSku
                                txtSku.Focus()
                                GoTo Fin
                            End If
                        End If


                        ' Weighed items get their routing read again and a provisional quantity of
                        ' 1. That quantity passes the zero-quantity check; decCanX is set back to
                        ' 0 once the extension is computed from the weight.
                        Leer_Enrutamiento()
                        decCanX = 1

                        Inicializar_SelPlu()

                    Else
                        ' 88994 takes quantity 0, because the card line carries no quantity. Other
                        ' items take the quantity typed into lblCan. A label that CInt cannot
                        ' read, such as an empty one, counts as 1. Example: "3" gives 3 and ""
                        ' gives 1.
                        Select Case strPluX
                            Case "88994"
                                decCanX = 0
                            Case Else
                                Try
                                    decCanX = CInt(lblCan.Text)
                                Catch ex As Exception
                                    decCanX = 1
                                End Try
                        End Select

                    End If

                    ' decCanX is converted to an integer for the stock and combo counters. A value
                    ' out of Int32 range falls to 0 and is then refused as a zero quantity.
                    Try
                        intCan = Convert.ToInt32(decCanX)
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    If Not strPluX = "88994" Then
                        If intCan = 0 Then
                            mMsg1 = "La cantidad debe ser mayor de cero"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            strCan = ""
                            lblCan.Text = strCan
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                    End If

                    ' Position 5 of mVecPlu marks the item as sold out. This check comes before
                    ' the stock deduction, so nothing is taken from inventory. In a cube combo the
                    ' pending count intPluCub drops by the requested quantity. A mac combo resets
                    ' intKont and sets bolExi.
                    If Mid(mVecPlu, 5, 1) = "1" Then
                        Msg_PluAgotado()
                        bolPluAgotado = True
                        If bolCmbCub Then
                            intPluCub = intPluCub - intCan
                        End If
                        If bolCmbMac = True Then
                            intKont = 0
                            bolExi = True
                        End If
                        GoTo Fin
                    End If

                    If Mid(mVecPlu, 4, 1) = "1" Then
                        ' Position 4 of mVecPlu turns on live stock. cnnBDInv is opened here and
                        ' closed and disposed on both outcomes below. The same connection serves
                        ' the stock read and, when stock is enough, the sp_RestarInv call.
                        ' Statement text is built with PreparaStr around each value.
                        cnnBDInv.ConnectionString = modstrcnnBDPdv
                        cnnBDInv.Open()
                        strInv = "select PdvPlu_Inv FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
                        Inventario_EnLinea()
                        ' Stock equal to the quantity is enough. With 3 on hand, an order of 3
                        ' passes and an order of 4 is refused with "Sólo hay 3".
                        ' The checks below that then refuse the item give the stock back
                        ' (Sumar_Inventario), unless an 8895 code has since been replaced by the
                        ' day's code.
                        If intInv >= intCan Then
                            strInv = "EXEC dbo.sp_RestarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
                            Inventario_EnLinea()
                            cnnBDInv.Close()
                            cnnBDInv.Dispose()
                        Else
                            cnnBDInv.Close()
                            cnnBDInv.Dispose()
                            ' A refusal names the item when stock is 0 and otherwise shows how
                            ' many units remain. bolExi is set True for callers tracking stock
                            ' refusals.
                            Select Case intInv
                                Case 0
                                    mMsg1 = "No hay existencia  " & strPluX & " " & strNomLX
                                Case Else
                                    mMsg1 = "Sólo hay  " & intInv.ToString & "  en existencia"
                            End Select
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            strCan = ""
                            lblCan.Text = strCan
                            ActiveControl = txtSku
                            txtSku.Focus()
                            bolExi = True
                            GoTo Fin
                        End If
                    End If

                    ' bol8895 is reset for each item. It is set True only for a code replaced by
                    ' the day's code. Every later refusal tests it before calling
                    ' Sumar_Inventario.
                    bol8895 = False

                    If Len(strPluX) = 5 Then
                        ' An 8895 code is swapped for the five-character code stored at position
                        ' 66 + 5 × (intDw − 1) of mVecPlu. Example: intDw 4 reads positions 81 to
                        ' 85. Leer_Plu then reloads the item, so the sold-out test right after
                        ' reads the flags of the substituted code.
                        If Mid(strPluX, 1, 4) = "8895" Then
                            bol8895 = True
                            Select Case intDw
                                Case 1
                                    strPluX = Mid(mVecPlu, 66, 5)
                                Case 2
                                    strPluX = Mid(mVecPlu, 71, 5)
                                Case 3
                                    strPluX = Mid(mVecPlu, 76, 5)
                                Case 4
                                    strPluX = Mid(mVecPlu, 81, 5)
                                Case 5
                                    strPluX = Mid(mVecPlu, 86, 5)
                                Case 6
                                    strPluX = Mid(mVecPlu, 91, 5)
                                Case 7
                                    strPluX = Mid(mVecPlu, 96, 5)
                            End Select
                            Leer_Plu()
                            If bolExistePlu = False Then
                                mMsg1 = "No hay plu asignado para hoy"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                strCan = ""
                                lblCan.Text = strCan
                                ActiveControl = txtSku
                                txtSku.Focus()
                                GoTo Fin
                            End If
                            If Mid(mVecPlu, 5, 1) = "1" Then
                                Msg_PluAgotado()
                                GoTo Fin
                            End If
                        End If
                    End If

                    ' The test uses mPlu, the typed code, not strPluX, which may have been
                    ' replaced above. The 8897, 8898, 8893 and 8894 lines keep the amounts from
                    ' their dialogs. Every other item gets AsignarEstrategia_Precio and then one
                    ' of three price routines. A swapped 8895 code uses Asignar_PrecioReorden. A
                    ' catalog pick, a non-empty strPluSup or bolPlu888 uses
                    ' Asignar_PrecioTablero88999. Anything else uses Asignar_PrecioTablero.
                    Select Case (Mid(mPlu, 1, 4))
                        Case "8897", "8898", "8893"
                        Case "8894"
                        Case Else
                            AsignarEstrategia_Precio()

                            If bol8895 Then
                                Asignar_PrecioReorden()
                            Else
                                If bolTodCat = True Then
                                    Asignar_PrecioTablero88999()
                                Else
                                    Select Case bolPlu888
                                        Case False
                                            Select Case strPluSup
                                                Case ""
                                                    Asignar_PrecioTablero()
                                                Case Else
                                                    Asignar_PrecioTablero88999()
                                            End Select
                                        Case True
                                            Asignar_PrecioTablero88999()
                                    End Select
                                End If
                            End If


                            decUniX = decPre1
                            If decUniX = 99999 Then ' 99999 - precio sin plu flotante - no se puede vender
                                mMsg1 = "No autorizado para venta"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                strCan = ""
                                lblCan.Text = strCan
                                ' In a mac combo a refused item also resets intKont and sets
                                ' bolExi, the same as a sold-out item, so the combo sees the step
                                ' as not filled.
                                If bolCmbMac = True Then
                                    intKont = 0
                                    bolExi = True
                                End If
                                ActiveControl = txtSku
                                txtSku.Focus()
                                If bol8895 = False Then Sumar_Inventario()
                                GoTo Fin
                            End If
                    End Select

                    ' A zero price is handled in one of two ways, chosen by position 39 of
                    ' mVecPos. When it is "1", the zero price is refused at once. Otherwise
                    ' Validar_PrecioCero runs first and decPre1 is tested again afterwards. Both
                    ' ways exempt position 26 of mVecPlu, modifiers (strModX not "0"), open items
                    ' (position 24) and 88996. The second way also exempts 88994 and 88992.
                    If decPre1 = 0 Then
                        If Mid(mVecPos, 39, 1) = "1" Then
                            If Not Mid(mVecPlu, 26, 1) = "1" Then
                                If strModX = "0" Then
                                    If Not Mid(mVecPlu, 24, 1) = "1" Then
                                        If Not strPluX = "88996" Then
                                            Exhibir_MsgPrecioCero()
                                            If bol8895 = False Then Sumar_Inventario()
                                            GoTo Fin
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            Validar_PrecioCero()

                            If Not strPluX = "88994" Then ' no consultar ni alerta precio cero en tarjeta puntos
                                If decPre1 = 0 Then
                                    If Not Mid(mVecPlu, 26, 1) = "1" Then
                                        If strModX = "0" Then
                                            If Not Mid(mVecPlu, 24, 1) = "1" Then
                                                If Not strPluX = "88992" Then
                                                    If Not strPluX = "88996" Then
                                                        Exhibir_MsgPrecioCero()
                                                        If bol8895 = False Then Sumar_Inventario()
                                                        GoTo Fin
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Weighed lines price the weight, not a count, and carry no quantity. The
                    ' weight is formatted to three decimals and left-padded to six characters in
                    ' front of both names. Example: 1.25 at 80.00 gives decExtX 100.00 and a name
                    ' starting " 1.250 ". Other lines multiply quantity by unit price, so 3 ×
                    ' 25.50 gives 76.50.
                    If Mid(mVecPlu, 10, 1) = "1" Then
                        decExtX = mdecImp * decUniX
                        decCanX = 0
                        strPeso = Format(mdecImp, "#0.000").ToString
                        strPeso = StrDup(6 - Len(strPeso), " ") & strPeso
                        strNomLX = strPeso & " " & strNomLX
                        strNomCX = strPeso & " " & strNomCX
                    Else
                        decExtX = decCanX * decUniX
                    End If


                    ' Asignar_ValoresString turns the numeric fields into the string columns.
                    ' Register, employee, location and note numbers come from the session fields.
                    ' Void and cancel reason hold ".", the send status is empty, strReoX is "1"
                    ' and the printer pointer is 0.
                    Asignar_ValoresString()
                    strPosX = mPos
                    strMeoX = mEmp
                    strLocX = mLoc
                    strNotX = mNota

                    strVodX = "."
                    strMotCancX = "."

                    strStaEnvX = ""
                    strReoX = "1"
                    intPtrX = 0

                    ' 88990 is always treated as a modifier. Codes starting with 887 keep their
                    ' price but show no quantity or extension.
                    If strPluX = "88990" Then
                        strModX = "1"
                    End If

                    If Mid(strPluX, 1, 3) = "887" Then
                        decCanX = 0
                        strCanX = ""
                        strExtX = ""
                    End If

                    ' A modifier line is one with strModX "1" or position 47 of mVecPlu set. It
                    ' shows no quantity or extension and is allowed only after an item was ordered
                    ' (bolPluOrd) or when bolMacPluMod is set. The text is indented three spaces
                    ' and prefixed with strNomMod when bolMod is set. strImpX is copied from
                    ' strImpAntX, the value saved after the previous item, so the modifier goes
                    ' wherever that item went.
                    If strModX = "1" Or Mid(mVecPlu, 47, 1) = "1" Then  'modificador
                        decCanX = 0
                        strCanX = ""
                        strExtX = ""
                        If (bolPluOrd = False) And (bolMacPluMod = False) Then
                            mMsg1 = "Antes debe ordenar un Plu"
                            mMsg1Aut = "NO  AUTORIZADO  -  Modificador No autorizado"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            If bol8895 = False Then Sumar_Inventario()
                            GoTo Fin
                        End If

                        ' An open modifier takes its text from frmPos_ModificadorAbierto through
                        ' mModAbi. Here mintBtnRes 0 means cancel, the reverse of the certificate
                        ' and points dialogs, where 1 cancels.
                        If strPluX = "88990" Or Mid(mVecPlu, 51, 1) = "1" Then   'modificadores abierto
                            Cursor.Current = Cursors.WaitCursor
                            Dim frmMod As New frmPos_ModificadorAbierto
                            frmMod.ShowDialog()
                            frmMod.Dispose()
                            Cursor.Current = Cursors.Default
                            If mintBtnRes = 0 Then
                                ActiveControl = txtSku
                                txtSku.Focus()
                                If bol8895 = False Then Sumar_Inventario()
                                GoTo Fin
                            End If
                            strNomLX = mModAbi
                            strNomCX = mModAbi
                        End If

                        ' A quantity typed before a modifier becomes part of its text and the
                        ' label is then cleared. Example: "2" with a modifier named "Extra" gives
                        ' "2 Extra" before the indent is added.
                        If Not lblCan.Text = "" Then
                            strNomLX = lblCan.Text & " " & strNomLX
                            strNomCX = lblCan.Text & " " & strNomCX
                            strCan = ""
                            lblCan.Text = strCan
                        End If
                        Select Case bolMod
                            Case False
                                strNomLX = "   " & strNomLX
                                strNomCX = "   " & strNomCX
                            Case True
                                'Evalua origen del modificador
                                strNomLX = "   " & strNomMod & " " & strNomLX
                                strNomCX = "   " & strNomMod & " " & strNomCX
                        End Select

                        Select Case strPluX
                            ' 88928 and 88929 append a number from their dialogs to the modifier
                            ' text, but only when it is above 0. mTiempo and mSilla are reset to 0
                            ' afterwards so the next use starts clean.
                            Case "88928"
                                Cursor.Current = Cursors.WaitCursor
                                Dim frmTie As New frmPos_AsignarTiempo
                                frmTie.ShowDialog()
                                frmTie.Dispose()
                                Cursor.Current = Cursors.Default
                                If mTiempo > 0 Then
                                    strNomLX += mTiempo.ToString
                                    strNomCX += mTiempo.ToString
                                End If
                                mTiempo = 0
                            Case "88929"
                                Cursor.Current = Cursors.WaitCursor
                                Dim frmSil As New frmPos_AsignarSilla
                                frmSil.ShowDialog()
                                frmSil.Dispose()
                                Cursor.Current = Cursors.Default
                                If mSilla > 0 Then
                                    strNomLX += mSilla.ToString
                                    strNomCX += mSilla.ToString
                                End If
                                mSilla = 0
                        End Select
                        strImpX = strImpAntX
                    End If

                    ' Position 24 of mVecPlu marks an open item. Its dialog supplies quantity,
                    ' name and unit price, which replace anything set above, including a weight.
                    ' mintBtnRes 0 cancels and restores stock unless the code came from an 8895
                    ' swap.
                    If Mid(mVecPlu, 24, 1) = "1" Then   'plu abierto
                        mNomPlu = strNomLX
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmPluAb As New frmPos_PluAbierto
                        frmPluAb.ShowDialog()
                        frmPluAb.Dispose()
                        Cursor.Current = Cursors.Default
                        If mintBtnRes = 0 Then
                            ActiveControl = txtSku
                            txtSku.Focus()
                            If bol8895 = False Then Sumar_Inventario()
                            GoTo Fin
                        Else
                            decCanX = mdecPluAbiCan
                            strNomLX = mPluAbiNom
                            strNomCX = mPluAbiNom
                            decUniX = mdecPluAbiUni
                            decExtX = decCanX * decUniX
                            Asignar_ValoresString()
                        End If
                    End If

                    ' A positive mLimCta caps the account total. Asignar_decTot supplies the
                    ' current total, and the new extension is added before comparing. Example: a
                    ' limit of 1000 with 950 already used refuses a 60 line (1010) and accepts a
                    ' 50 line (exactly 1000).
                    If mLimCta > 0 Then ' valida limite por cta
                        Asignar_decTot()
                        If (decExtX + decTot) > mLimCta Then
                            mMsg1 = "Excede límite " & Format(mLimCta, "#,##0.00").ToString & " por cuenta"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            If bol8895 = False Then Sumar_Inventario()
                            GoTo Fin
                        End If
                    End If

                    If strModX = "0" Then
                        ' With grouping on (position 37 of mVecPdv) and a non-modifier line, each
                        ' active combo flag appends the combo description as an extra line. The
                        ' line is added only when intSc is already above 0. Each of the four
                        ' blocks then sets intSc to 1, so the first item after intSc is reset
                        ' carries no description and the later ones do.
                        If Mid(mVecPdv, 37, 1) = "1" Then ' agrupar plus ordenados
                            If intSc > 0 Then
                                Try
                                    ' Trailing spaces are trimmed so the appended description line
                                    ' starts right after the item text.
                                    strNomLX = strNomLX.TrimEnd()
                                Catch ex As Exception
                                    strNomLX = ""
                                End Try
                            End If
                            If bolCmb Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbNewLine & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbNewLine & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If
                            If bolCmbMac Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbNewLine & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbNewLine & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If
                            If bolMacPaq Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbNewLine & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbNewLine & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If
                            If bolCmbCub Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbNewLine & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbNewLine & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If
                        End If
                    End If

                    ' In a cube combo with bolExcCubPro set, Asignar_Grid is skipped. No row is
                    ' written, but totals, focus and the board jump below still run.
                    If bolCmbCubPro Then
                        If Not bolExcCubPro Then
                            Asignar_Grid()
                        End If
                    Else
                        Asignar_Grid()
                    End If

                    ' bolTabPre is a one-shot flag. It is cleared before the board-change audit is
                    ' written, so the audit is recorded once per change.
                    If bolTabPre = True Then
                        bolTabPre = False
                        Grabar_AudCambioDeTabla()
                        Inicializar_SelPlu()
                    End If

                    ' The grid scrolls to its last row so the new line is visible. Any exception
                    ' from the scroll is ignored, so a display problem never stops the
                    ' registration.
                    Try
                        grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
                    Catch ex As Exception
                    End Try
                    ' This item's strImpX is saved for the next call, where a modifier copies it
                    ' back.
                    strImpAntX = strImpX
                    Calcular_TotalNota()

                    ' The quantity label is cleared after each item except in a mac combo or when
                    ' bolPlu888 is True. In those cases the typed quantity stays for the next key.
                    If Not bolCmbMac AndAlso Not bolPlu888 Then
                        strCan = ""
                        lblCan.Text = strCan
                    End If

                    bolNvoCdx = True
                    Exhibir_PanPre()

                    ' After an item with an alternate board (strTabAltX), the screen moves to that
                    ' board and the current one is saved in strUltTab for 88991. The move is
                    ' skipped for packages (bolMacPaq), for bolPlu888 and when bolCmbCubFin is
                    ' True.
                    If Not strTabAltX = "" Then
                        If Not bolMacPaq Then
                            If Not bolPlu888 Then
                                Cursor.Current = Cursors.WaitCursor
                                If bolCmbCubFin = False Then
                                    strUltTab = strCveTab ' guarda tab actual antes de ir al tab del plus ordenado
                                    strCveTab = strTabAltX
                                    Cargar_NuevoTablero()
                                    Cursor.Current = Cursors.Default
                                    ActiveControl = txtSku
                                    txtSku.Focus()
                                    GoTo Fin
                                End If
                            End If
                        End If
                    End If

                Else
                    If Mid(strPluX, 1, 2) = "91" Then   'pago

                        Cursor.Current = Cursors.WaitCursor

                        ' A 91 key in sale mode settles the bill directly. It needs position 5 of
                        ' mVecEmp. strPluX is saved in strPluXA before Proceso_Total and
                        ' Proceso_Enter and restored after them, so the 912 test reads the key
                        ' that was pressed.
                        If Not Mid(mVecEmp, 5, 1) = "1" Then
                            mMsg1 = "No está autorizado para cobrar"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            bolPago = False
                            ActiveControl = txtSku
                            txtSku.Focus()
                        Else
                            strPluXA = strPluX


                            Proceso_Total()

                            txtCve.Text = Format(decTotCta, "##0.00").ToString
                            Proceso_Enter()

                            bolTotal = False
                            txtCve.Text = Format(decTotCta, "##0.00").ToString

                            strPluX = strPluXA  ' 912

                            ' For 912 keys the bill must not be empty. lblTot is read after
                            ' removing "$", and a value of 0 refuses the payment and resets the
                            ' buttons. Example: "$0.00" is refused. The amount paid is decPre912,
                            ' the button price captured right after Leer_Boton. Other 91 keys stop
                            ' after the total has been shown.
                            If Mid(strPluX, 1, 3) = "912" Then
                                'validar que se hayan ordenado plus
                                If Not Val(Replace(lblTot.Text, "$", "")) = 0 Then
                                Else
                                    mMsg1 = "Debe registrar plus"
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()
                                    bolPago = False
                                    Boton_Inicial()
                                    ActiveControl = txtSku
                                    txtSku.Focus()
                                    GoTo Fin
                                End If
                                decPag = decPre912
                                Asignar_Efectivo()
                                Registrar_Pago()
                            Else
                            End If
                        End If
                        Cursor.Current = Cursors.Default
                    Else
                        'Botones no permitidos
                        mMsg1 = "No se permiten botones de cobro"
                        ' Any other key starting with 9 is refused in sale mode, and bolPago is
                        ' set back to False.
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        bolPago = False
                        ActiveControl = txtSku
                        txtSku.Focus()
                    End If
                End If

                ' After a successful special line the bill is totalled at once. 8893, 8894 and
                ' 8897 end with decPag set to the account total and Boton_Total. 8898 is paid in
                ' cash: strPluX is forced to "91101" before Asignar_Efectivo and Registrar_Pago.
                ' Refusals never reach this point because they jump to Fin.
                Select Case (Mid(mPlu, 1, 4))
                    Case "8893", "8894", "8897"
                        Proceso_Total()

                        txtCve.Text = Format(decTotCta, "##0.00").ToString
                        Proceso_Enter()

                        bolTotal = False
                        txtCve.Text = Format(decTotCta, "##0.00").ToString
                        decPag = decTotCta

                        mBolStaImp = False
                        Boton_Total()
                    Case "8898"
                        Proceso_Total()

                        txtCve.Text = Format(decTotCta, "##0.00").ToString
                        Proceso_Enter()

                        bolTotal = False
                        txtCve.Text = Format(decTotCta, "##0.00").ToString

                        decPag = decTotCta
                        strPluX = "91101"
                        Asignar_Efectivo()
                        Registrar_Pago()
                    Case Else
                End Select


            Case Else
                ' In payment mode, position 29 of mVecPlu checks the web-order state mWeb. 0 shows
                ' a message, 2 and 3 show the message from Asignar_Msg1, and 1 pays in cash.
                ' Position 52 routes 95 keys to the app certificate when mWeb is 2, and 96 keys to
                ' app points when mWeb is 3. Combinations not listed fall through to the ordinary
                ' payment handling below.
                If Mid(mVecPlu, 29, 1) = "1" Or Mid(mVecPlu, 52, 1) = "1" Then ' boton promocional o certificado / tarjeta puntos
                    If Mid(mVecPlu, 29, 1) = "1" Then
                        Select Case mWeb
                            Case 0
                                mMsg1 = "No pagada con órdenes Web"
                                Exhibe_Msg1()
                                GoTo Fin
                            Case 2, 3
                                Asignar_Msg1()
                                Exhibe_Msg1()
                                GoTo Fin
                            Case 1
                                Boton_Efectivo()
                                GoTo Fin
                        End Select
                    ElseIf Mid(mVecPlu, 52, 1) = "1" Then ' boton promocional o certificado
                        Select Case Mid(strPluX, 1, 2)
                            Case "95"
                                Select Case mWeb
                                    Case 0
                                        mMsg1 = "No pagada con App Certificado"
                                        Exhibe_Msg1()
                                        GoTo Fin
                                    Case 1, 3
                                        Asignar_Msg1()
                                        Exhibe_Msg1()
                                        GoTo Fin
                                    Case 2
                                        ' The app certificate number comes from
                                        ' Leer_CertificadoApp. The payment starts at the full debt
                                        ' decTotDeb and is capped at the certificate balance from
                                        ' Calcular_SaldoCertificado. bolStaCert is True here
                                        ' because the certificate pays rather than being sold.
                                        Leer_CertificadoApp()
                                        mNumCert = strNumCert
                                        If strNumCert = "" Then
                                            mMsg1 = "El certificado no existe"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        strNumCert = mNumCert
                                        decPag = decTotDeb
                                        bolStaCert = True
                                        decPagCer = decPag
                                        Leer_Certificado()
                                        If bolExisteCert = False Then
                                            mMsg1 = "El certificado no existe"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        Calcular_SaldoCertificado()
                                        If mdecSalCert = 0 Then
                                            mMsg1 = "El certificado no tiene saldo"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            mdecSalCert = 0
                                            decPagCer = 0
                                            mNumCert = ""
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        ' Example: a debt of 300 with a balance of 120 pays 120
                                        ' and leaves 180 owed. A balance of 500 pays the full 300.
                                        If mdecSalCert < decPagCer Then
                                            decPagCer = mdecSalCert
                                        End If

                                        decPag = decPagCer
                                        Registrar_Pago()
                                        GoTo Fin
                                End Select
                            Case "96"
                                Select Case mWeb
                                    Case 0
                                        mMsg1 = "No pagada con App Puntos"
                                        Exhibe_Msg1()
                                        GoTo Fin
                                    Case 1, 2
                                        Asignar_Msg1()
                                        Exhibe_Msg1()
                                        GoTo Fin
                                    Case 3
                                        ' The app points path validates in order: card number
                                        ' present, card found, balance above 0, balance at least
                                        ' mPunReq. Only then does mMetCanjPun pick the redemption
                                        ' rule. A value other than "0", "1" or "2" leaves decPag
                                        ' at the full debt when Registrar_Pago runs.
                                        Leer_CertificadoApp()
                                        mTarjPun = strTarjPun
                                        If mTarjPun = "" Then
                                            mMsg1 = "Tarjeta de puntos no existe"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        Try
                                            strNomLX = "PUNTOS"
                                            strNomCX = "PUNTOS"
                                        Catch ex As Exception
                                            strNomLX = ""
                                        End Try
                                        Leer_TarjetaPuntos()
                                        If bolExistePun = False Then
                                            mMsg1 = "Tarjeta no autorizada"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        Leer_Porc()
                                        bolStaAcuPun(mNota) = True
                                        If Not mTarjPun = "" Then
                                            mdecSalPunt = 0
                                            Calcular_SaldoPuntos()
                                        End If
                                        If mdecSalPunt = 0 Then
                                            mMsg1 = "La tarjeta no tiene saldo"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        decPag = decTotDeb
                                        If mdecSalPunt < mPunReq Then
                                            mMsg1 = "No tiene los puntos requeridos"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        Else
                                            decPunDisp = mdecSalPunt
                                            Select Case mMetCanjPun
                                                Case "0" 'Canje por producto
                                                    MetCanje_1()
                                                Case "1" 'canje por pago proporcional
                                                    ' The first pass over the points table fills decPag
                                                    ' with whole-multiple amounts. It then scales
                                                    ' decPunPorAcu by the unpaid share. Example:
                                                    ' decPunPorAcu 10 with 40 paid on a 200 debt becomes
                                                    ' 8. The second pass below starts again from
                                                    ' mdecSalPunt, and its results replace decPag and
                                                    ' decPunPorAcu.
                                                    Exhibir_TablaPuntos()
                                                    decPunUtil = 0
                                                    decPag = 0
                                                    For intI = 0 To davPun.Count - 1
                                                        Try
                                                            decPun = CDec(davPun.Item(intI)("aPun"))
                                                        Catch ex As Exception
                                                            decPun = 0
                                                        End Try
                                                        Try
                                                            decImpP = CDec(davPun.Item(intI)("aImp"))
                                                        Catch ex As Exception
                                                            decImpP = 0
                                                        End Try
                                                        ' A row whose aPun is missing or zero makes the
                                                        ' Decimal division throw. The catch sets the
                                                        ' multiple to 0, so that row is skipped and no
                                                        ' points are used for it.
                                                        Try
                                                            decPunCal = Int(decPunDisp / decPun)
                                                        Catch ex As Exception
                                                            decPunCal = 0
                                                        End Try
                                                        If decPunCal > 0 Then
                                                            decPunUtil = decPunUtil + (decPunCal * decPun)
                                                            decPunDisp = decPunDisp - (decPunCal * decPun)
                                                            decPag = decPag + (decPunCal * decImpP)
                                                        End If
                                                    Next
                                                    Try
                                                        decPunPorAcu = decPunPorAcu * (1 - (decPag / decTotDeb))
                                                    Catch ex As Exception
                                                        decPunPorAcu = 0
                                                    End Try
                                                    '***
                                                    Exhibir_TablaPuntos()
                                                    ' The second pass consumes rows in view order, each
                                                    ' taking as many whole multiples as the remaining
                                                    ' points allow. Example: 450 points with rows (200
                                                    ' points, 50.00) then (100 points, 20.00) takes two
                                                    ' of the first row for 100.00, which leaves 50
                                                    ' points. That is too few for the second row.
                                                    decPunUtil = 0
                                                    decPunDisp = mdecSalPunt
                                                    decSal = decTotDeb
                                                    decPag = decTotDeb
                                                    decPagPun = 0
                                                    For intI = 0 To davPun.Count - 1
                                                        Try
                                                            decPun = CDec(davPun.Item(intI)("aPun"))
                                                        Catch ex As Exception
                                                            decPun = 0
                                                        End Try
                                                        Try
                                                            decImpP = CDec(davPun.Item(intI)("aImp"))
                                                        Catch ex As Exception
                                                            decImpP = 0
                                                        End Try
                                                        Try
                                                            decEnt = Int(decPunDisp / decPun)
                                                        Catch ex As Exception
                                                            decEnt = 0
                                                        End Try
                                                        Try
                                                            decRes = (decPunDisp / decPun) Mod 2
                                                        Catch ex As Exception
                                                            decRes = 0
                                                        End Try
                                                        If decEnt > 0 Then
                                                            ' A table row takes the whole multiples of its aPun,
                                                            ' even when no points are left over. Example:
                                                            ' 250 points, aPun 100 and aImp 20 give decEnt 2
                                                            ' with 50 left over. So decSal drops by 40,
                                                            ' decPagPun becomes 40, and 50 points stay for the
                                                            ' next row. Exactly 200 points pay the same 40.
                                                            If (decPunDisp - ((decEnt) * decPun)) >= 0 Then  'pago proporcional
                                                                decSal = decSal - (decEnt * decImpP)
                                                                decPunUtil = decPunUtil + ((decEnt) * decPun)
                                                                decPunDisp = decPunDisp - ((decEnt) * decPun)
                                                                decPagPun = decPagPun + ((decEnt) * decImpP)
                                                            End If
                                                        End If
                                                    Next
                                                    ' The amount left unpaid by points becomes
                                                    ' decPunPorAcu, and the points amount becomes the
                                                    ' payment.
                                                    decPunPorAcu = decSal
                                                    decPag = decPagPun
                                                Case "2" 'canje anual
                                                    MetCanje_3()
                                            End Select
                                            Registrar_Pago()
                                            GoTo Fin
                                        End If
                                End Select
                            Case Else
                                'no permitido
                        End Select
                    End If
                Else
                    ' Without the web, certificate or points flags, any non-zero mWeb refuses the
                    ' key with the message from Asignar_Msg1.
                    If Not mWeb = 0 Then
                        Asignar_Msg1()
                        Exhibe_Msg1()
                        GoTo Fin
                    End If
                End If

                ' Payment keys are read from the button and checked for the day just like items.
                ' Here the day block has no combo exception. Board keys are refused outright, and
                ' the special-item flag still needs position 10 of mVecEmp.
                Leer_Boton()

                Calcular_Dia()

                If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                    Msg_PluNoAutorizadoParaHoy()
                    GoTo Fin
                End If

                If Mid(strPluX, 1, 2) = "89" Then
                    mMsg1 = "No se permiten botones de tablero"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    ActiveControl = txtSku
                    txtSku.Focus()
                    GoTo Fin
                End If
                If Mid(mVecPlu, 2, 1) = "1" Then
                    If Not Mid(mVecEmp, 10, 1) = "1" Then
                        mMsg1 = "Plu especial no autorizado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        ActiveControl = txtSku
                        txtSku.Focus()
                        GoTo Fin
                    End If
                End If

                decDlsX = 0
                mdecPro = 0

                ' A 912 key pays its button price. With position 6 of mVecPlu set, an amount above
                ' the debt is refused. A non-zero mdecCobExc allows overpaying up to that margin.
                ' Example: a debt of 200 with margin 50 accepts 250 and refuses 251. A margin of 0
                ' applies no ceiling.
                If Mid(strPluX, 1, 3) = "912" Then
                    decPag = decPre1
                    If Mid(mVecPlu, 6, 1) = "1" Then
                        If (decPag > decTotDeb) Then
                            Exhibir_MsgPagoMayorSaldo()
                            txtCve.Focus()
                            GoTo Fin
                        End If
                    End If

                    Select Case mdecCobExc
                        Case 0
                            Asignar_Efectivo()
                            Registrar_Pago()
                            ActiveControl = txtSku
                            txtSku.Focus()
                        Case Else
                            If decPag <= (decTotDeb + mdecCobExc) Then
                                Asignar_Efectivo()
                                Registrar_Pago()
                                ActiveControl = txtSku
                                txtSku.Focus()
                            Else
                                Exhibir_MsgCobroExcesivo()
                                txtCve.Focus()
                            End If
                    End Select

                    ActiveControl = txtSku
                    txtSku.Focus()
                    ' The log line records the intStw1, intStw2 and intStw3 counters, the sum of
                    ' the last two and the number of grid items. It is written whether or not the
                    ' overpayment check accepted the payment.
                    intTot = intStw2 + intStw3
                    strMsgLog = "ENT:" & intStw1.ToString & "  Cob:" & intStw2.ToString & "  Imp:" & intStw3.ToString & "  TOT:" & intTot.ToString & "  Plus:" & davCdx.Count.ToString
                    Grabar_CobLog()
                    GoTo Fin
                End If

                If strPluX = "92201" Then ' tecla numerica inmediata
                    fraTeclado.Visible = True
                    fraTeclado.BringToFront()
                    txtCve.Focus()
                End If

                ' CBool turns the flag character "1" into True and "0" into False. Position 33 of
                ' mVecPlu opens the keypad and sets bolDlls, the same effect as key 91102.
                If CBool(Mid(mVecPlu, 33, 1)) Then ' tecla numerica inmediata
                    fraTeclado.Visible = True
                    fraTeclado.BringToFront()
                    bolDlls = True
                    txtCve.Focus()
                End If

                Select Case Mid(strPluX, 1, 2)
                    Case "91" 'pago
                        Select Case strPluX
                            Case "91101"
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                            Case "91102"
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                bolDlls = True
                                txtCve.Focus()
                            Case Else
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                        End Select
                    Case "92"
                        Select Case Mid(strPluX, 1, 3)
                            Case "929" ' incluir propina
                                ' Tip inclusion is refused when bol929 is already True. The flag
                                ' is read here but not set, so repeat protection depends on
                                ' Registrar_PropInc or later code.
                                Select Case bol929
                                    Case False
                                        Registrar_PropInc()
                                    Case Else
                                        mMsg1 = "Ya tiene propina incluida"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                End Select
                            Case Else ' propns
                                ' Position 44 of mVecPlu makes the cashier dialog open with mSta 9
                                ' before the keypad is shown.
                                If CBool(Mid(mVecPlu, 44, 1)) Then ' inhabilita cajero
                                    Cursor.Current = Cursors.WaitCursor
                                    mSta = 9
                                    Dim frmCaj As New frmPos_AsignarCajero
                                    frmCaj.ShowDialog()
                                    frmCaj.Dispose()
                                    Cursor.Current = Cursors.Default
                                End If
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                        End Select

                    Case "93" 'plus que manipulan el importe a pagar
                        ' For 93 keys on a credit account (mCre 1) with a limit, the debt is
                        ' re-read from lblTotDeb, and an unreadable label counts as 0. The key is
                        ' refused when the earlier balance plus this debt exceeds mMaxCre.
                        ' Example: 800 plus 300 against a 1000 limit is refused.
                        If mCre = 1 Then ' click on account
                            If Not mMaxCre = 0 Then ' has a credit limit, 0 = unlimited
                                Try
                                    decTotDeb = CDec(lblTotDeb.Text)
                                Catch ex As Exception
                                    decTotDeb = 0
                                End Try
                                If (mdecSalAnt + decTotDeb) > mMaxCre Then
                                    Exhibe_MsgLimCre()
                                    GoTo Fin
                                End If
                            End If
                        End If
                        fraTeclado.Visible = True
                        fraTeclado.BringToFront()
                        txtCve.Focus()

                    Case "94" 'plus que manipulan el importe a pagar
                        bol94 = True
                        Select Case Mid(strPluX, 1, 3)
                            Case "943" ' descuento
                                ' A discount applies once per bill through bol943. With position
                                ' 28 of mVecPlu set, the rate is the button price over 100, so 15
                                ' gives 0.15. Otherwise it is the two digits after 943, so "94310"
                                ' gives 0.10. If Calcular_Descuento leaves decPag at 0, the key is
                                ' refused and bol943 stays False, so it can be tried again.
                                Select Case bol943
                                    Case False
                                        If Mid(mVecPlu, 28, 1) = "1" Then ' descuento inmediato
                                            Try
                                                decPorDsc = decPre1 / 100
                                            Catch ex As Exception
                                                decPorDsc = 0
                                            End Try
                                        Else
                                            Try
                                                decPorDsc = CDec(Mid(strPluX, 4, 2)) / 100
                                            Catch ex As Exception
                                                decPorDsc = 0
                                            End Try
                                        End If
                                        decPag = 0
                                        Calcular_Descuento()


                                        If decPag > 0 Then
                                            Registrar_Pago()
                                        Else
                                            mMsg1 = "No tiene descuento"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            ActiveControl = txtSku
                                            txtSku.Focus()
                                            GoTo Fin
                                        End If
                                        bol943 = True

                                    Case Else
                                        mMsg1 = "Ya tiene descuento"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()
                                        ActiveControl = txtSku
                                        txtSku.Focus()
                                        GoTo Fin
                                End Select
                            Case Else
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                        End Select
                    Case "95"
                        ' Only one certificate can pay a bill: a non-empty mNumCert refuses the
                        ' key. The checks that follow and the cap at the balance work as in the
                        ' app certificate path, with intCertPago 1 marking payment use.
                        If Not mNumCert = "" Then
                            mMsg1 = "Ya se pagó con certificado"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If

                        Cursor.Current = Cursors.WaitCursor
                        intCertPago = 1
                        mintCerPag = 1
                        Dim frmCer As New frmPos_Certificado
                        frmCer.ShowDialog()
                        frmCer.Dispose()
                        Cursor.Current = Cursors.Default
                        If mNumCert = "" Then
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        strNumCert = mNumCert
                        decPag = decTotDeb
                        bolStaCert = True
                        decPagCer = decPag
                        Leer_Certificado()
                        If bolExisteCert = False Then
                            mMsg1 = "El certificado no existe"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        Calcular_SaldoCertificado()
                        If mdecSalCert = 0 Then
                            mMsg1 = "El certificado no tiene saldo"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            mdecSalCert = 0
                            decPagCer = 0
                            mNumCert = ""
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        If mdecSalCert < decPagCer Then
                            decPagCer = mdecSalCert
                        End If
                        decPag = decPagCer
                        Registrar_Pago()
                    Case "96"
                        Cursor.Current = Cursors.WaitCursor
                        intPunPago = 1
                        mintPunPag = 1
                        ' strTarjPun is preloaded with any card attached during the sale. After
                        ' the dialog it is compared with mTarjPun once "TP " is removed, so a bill
                        ' with a card can only be paid with that same card. When no card was
                        ' attached, strTarjPun stays empty and any valid card is accepted.
                        strTarjPun = ""
                        If Not Len(mTarjPun) = 0 Then
                            strTarjPun = mTarjPun
                        End If
                        Dim frmPun As New frmPos_Puntos
                        frmPun.ShowDialog()
                        frmPun.Dispose()
                        Cursor.Current = Cursors.Default
                        If mTarjPun = "" Then
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        If Not strTarjPun = "" Then
                            Try
                                strTarjPun = Replace(strTarjPun, "TP ", "")
                            Catch ex As Exception
                            End Try
                            If Not strTarjPun = mTarjPun Then
                                mMsg1 = "Tarjetas de puntos diferentes"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                ActiveControl = txtSku
                                txtSku.Focus()
                                GoTo Fin
                            End If
                        End If

                        Try
                            strNomLX = "PUNTOS"
                            strNomCX = "PUNTOS"
                        Catch ex As Exception
                            strNomLX = ""
                        End Try

                        Leer_TarjetaPuntos()
                        If bolExistePun = False Then
                            mMsg1 = "Tarjeta no autorizada"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        Leer_Porc()
                        bolStaAcuPun(mNota) = True
                        If Not mTarjPun = "" Then
                            mdecSalPunt = 0
                            Calcular_SaldoPuntos()
                        End If
                        If mdecSalPunt = 0 Then
                            mMsg1 = "La tarjeta no tiene saldo"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        End If
                        decPag = decTotDeb
                        If mdecSalPunt < mPunReq Then
                            mMsg1 = "No tiene los puntos requeridos"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            ActiveControl = txtSku
                            txtSku.Focus()
                            GoTo Fin
                        Else
                            decPunDisp = mdecSalPunt
                            Select Case mMetCanjPun
                                Case "0" 'Canje por producto
                                    MetCanje_1()
                                ' Unlike the app path, this path runs a single pass over the
                                ' table. Any row that fits takes whole multiples from decPunDisp,
                                ' and what remains of the debt becomes decPunPorAcu.
                                Case "1" 'canje por pago proporcional
                                    Exhibir_TablaPuntos()
                                    decPunUtil = 0
                                    decSal = decTotDeb
                                    decPag = decTotDeb
                                    decPagPun = 0
                                    For intI = 0 To davPun.Count - 1
                                        Try
                                            decPun = CDec(davPun.Item(intI)("aPun"))
                                        Catch ex As Exception
                                            decPun = 0
                                        End Try
                                        Try
                                            decImpP = CDec(davPun.Item(intI)("aImp"))
                                        Catch ex As Exception
                                            decImpP = 0
                                        End Try
                                        Try
                                            decEnt = Int(decPunDisp / decPun)
                                        Catch ex As Exception
                                            decEnt = 0
                                        End Try
                                        Try
                                            decRes = (decPunDisp / decPun) Mod 2
                                        Catch ex As Exception
                                            decRes = 0
                                        End Try
                                        If decEnt > 0 Then
                                            ' Same rule as the web-app path. A row takes the
                                            ' whole multiples of its aPun.
                                            ' Example: 250 points against aPun 100 and aImp 20
                                            ' take 40.00 off decSal and leave 50 points for the
                                            ' next row.
                                            If (decPunDisp - ((decEnt) * decPun)) >= 0 Then  'pago proporcional
                                                decSal = decSal - (decEnt * decImpP)
                                                decPunUtil = decPunUtil + ((decEnt) * decPun)
                                                decPunDisp = decPunDisp - ((decEnt) * decPun)
                                                decPagPun = decPagPun + ((decEnt) * decImpP)
                                            End If
                                        End If
                                    Next
                                    decPunPorAcu = decSal
                                    decPag = decPagPun
                                Case "2" 'canje anual
                                    MetCanje_3()
                            End Select
                            Registrar_Pago()
                        End If
                    ' 97 keys take no action here. 98 and 99 open the keypad, and other 9x
                    ' prefixes fall through to the cleanup.
                    Case "97"
                    Case "98", "99"
                        fraTeclado.Visible = True
                        fraTeclado.BringToFront()
                        txtCve.Focus()
                    Case Else

                        'Numerico Inmediato
                End Select
        End Select

        ' The shared cleanup is reached only by paths that do not jump to Fin. It clears weight,
        ' tax and modifier state, resets the item selection, and puts focus on the keypad field
        ' when the keypad is open and on the SKU box otherwise.
        mdecImp = 0
        strPeso = ""
        decIvaX = 0
        bolMod = False
        strNomMod = ""

        Inicializar_SelPlu()

        Select Case fraTeclado.Visible
            Case False
                ActiveControl = txtSku
                txtSku.Focus()
            Case True
                ActiveControl = txtCve
                txtCve.Focus()
        End Select
' Every refusal and every early finish lands here. They skip the cleanup above, so mdecImp,
' strPeso, bolMod and strNomMod keep their values until a later call reaches it.
Fin:

    End Sub

End Class
