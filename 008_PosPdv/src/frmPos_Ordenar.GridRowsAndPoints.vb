' Totals loyalty points over the captured rows and turns the current item held in form fields into
' a validated row of davCdx. The methods pass data through shared form-level fields (strPluX,
' decCanX, decUniX, strNomLX, strNomCX, mVecPlu and others) rather than parameters, so callers
' must load the item's fields before Asignar_Grid runs. Asignar_Grid prices the item, applies
' combo and package rules, and checks zero price, credit limit and quantity. It then calls
' Registra_Grid, which calls Registra_Grid2 to append the row. Behaviour switches come from flag
' strings such as mVecPlu, mVecPdv and mVecPos, where a "1" at a fixed 1-based Mid position turns
' a rule on.
Imports System.Data.OleDb
Imports System.ServiceProcess

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums the extended amount (Extx) of the rows that earn points into decPunAcum, with no
    ''' per-row points factor; Calcular_Puntos_1 is the variant that weights quantity by a points
    ''' value.
    ''' </summary>
    Private Sub Calcular_Puntos_0()

        ' Reset first so repeated calls recompute the total instead of adding onto the previous
        ' one.
        decPunAcum = 0
        ' Rows are counted from davCdx but read from grdCdx by the same index, so the grid is
        ' expected to show the view's rows in the same order.
        For intI = 0 To davCdx.Count - 1

            ' Each cell read falls back to a default on error; a missing Nota becomes "1", so such
            ' rows count only when mNota is "1".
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
                strNotX = grdCdx.Rows(intI).Cells("Nota").Value
            Catch ex As Exception
                strNotX = "1"
            End Try

            Try
                strHorX = grdCdx.Rows(intI).Cells("Hor").Value
            Catch ex As Exception
                strHorX = ""
            End Try

            ' Only rows of the note currently being worked on (mNota) contribute.
            If mNota <> strNotX Then Continue For

            Try
                decCanPun = grdCdx.Rows(intI).Cells("Extx").Value
            Catch ex As Exception
                decCanPun = 0
            End Try

            Try
                strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                ' A missing vector defaults to 200 zeros, so every Mid flag test below reads "0"
                ' and does not exclude the row.
                strVecPlu = StrDup(200, "0")
            End Try


            If strPluX = "88994" Then Continue For 'propina

            If strVodX = "V" Then Continue For

            ' Zero or negative amounts are skipped, so void or credit lines never reduce the
            ' accumulated points.
            If decCanPun <= 0 Then Continue For

            If Mid(strVecPlu, 21, 1) = "1" Then Continue For 'No acumula puntos




            ' With this option on, a row captured inside any time window of mdavEpu earns nothing;
            ' bounds aHor1 and aHor2 are both inclusive.
            If Mid(mVecPdv, 58, 1) = "1" Then 'exhibe los puntos obtenidos

                For intK = 0 To mdavEpu.Count - 1
                    'calcular puntos
                    If strHorX >= mdavEpu(intK)("aHor1") And strHorX <= mdavEpu(intK)("aHor2") Then
                        ' Zeroing instead of skipping still reaches the accumulation, which then
                        ' adds 0; the first matching window is enough.
                        decCanPun = 0
                        Exit For
                    End If
                Next

            End If

            ' Example: two qualifying rows with Extx 120 and 35.50 give decPunAcum = 155.50.
            decPunAcum = decPunAcum + decCanPun

        Next


    End Sub

    ''' <summary>
    ''' Same row filters as Calcular_Puntos_0, but each row contributes its quantity (Canx) times
    ''' the points value that Leer_Puntos sets in decPuntos.
    ''' </summary>
    Private Sub Calcular_Puntos_1()

        decPunAcum = 0
        ' The connection is opened once before the loop and stays open for every row until it is
        ' closed after the loop.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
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
                ' Here the quantity, not the extended amount, is the base for points.
                decCanPun = grdCdx.Rows(intI).Cells("Canx").Value
            Catch ex As Exception
                decCanPun = 0
            End Try
            Try
                strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try

            Try
                strNotX = grdCdx.Rows(intI).Cells("Nota").Value
            Catch ex As Exception
                strNotX = "1"
            End Try

            Try
                strHorX = grdCdx.Rows(intI).Cells("Hor").Value
            Catch ex As Exception
                strHorX = ""
            End Try

            If mNota <> strNotX Then Continue For

            If strPluX = "88994" Then Continue For 'propina

            If strVodX = "V" Then Continue For

            If decCanPun <= 0 Then Continue For

            If Mid(strVecPlu, 21, 1) = "1" Then Continue For 'No acumula puntos


            ' Runs only for rows that passed every filter, so rows that are skipped cause no
            ' lookup.
            Leer_Puntos() ' obtiene decPuntos a través de buscar el ran correspondiente en la tabla de puntos

            If Mid(mVecPdv, 58, 1) = "1" Then

                For intK = 0 To mdavEpu.Count - 1
                    'calcular puntos
                    If strHorX >= mdavEpu(intK)("aHor1") And strHorX <= mdavEpu(intK)("aHor2") Then
                        decCanPun = 0
                        Exit For
                    End If
                Next

            End If

            ' Example: quantity 3 with decPuntos 2.5 adds 7.5; a row inside a time window adds 0
            ' regardless of decPuntos.
            decPunAcum = decPunAcum + (decCanPun * decPuntos)
        Next

        ' Close then Dispose releases the connection once all rows are processed.
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()

    End Sub
    ''' <summary>
    ''' Finishes the current item: sets price, extended amount and IVA, adjusts names for combos and
    ''' packages, then validates. Any rejection shows a message and exits before Registra_Grid, so
    ''' nothing is appended and bolNvoReg is left unchanged.
    ''' </summary>
    Private Sub Asignar_Grid()

        ' decBono enters as a per-unit value and leaves as the line total; e.g. 2 units with bono
        ' 5 give 10.
        decBono = decCanX * decBono
        'aqui poner la bandera si proviene de borrar manaje de nota 1  para ralentizar al grid.datasoyrce 
        If mBasMan = 1 Then
            ' One-shot marker: the "_" prefix is added once and mBasMan is reset so the next item
            ' is unaffected. The zero-price check below skips names starting with "_".
            strNomCX = "_" + strNomCX
            mBasMan = 0
        End If

        ' Pricing is recalculated only when strStaEnvX is not "s"; otherwise the incoming prices
        ' are kept.
        If strStaEnvX <> "s" Then
            If bolTabPre = True Then ' hay nvo precio
                intTabEp = intTabPre
                ' With flag 25 set, the new price table is refused: decPre1 comes from davTab at
                ' the shared index intI, the table switch is dropped and a message is shown.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Try
                        decPre1 = davTab(intI)("aPre1")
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

                ' Both branches leave the price in decPre1, so the unit price and extended amount
                ' are derived the same way.
                decUniX = decPre1
                decExtX = decCanX * decUniX
                Asignar_ValoresString()
            Else

                ' The catalog or category re-pricing runs only when all of these hold: the plu
                ' does not start with 8893, mVecPos flag 30 is on, there is no SKU, and mPlu does
                ' not start with 8894, 8897 or 8898.
                If Mid(strPluX, 1, 4) <> "8893" Then        'canastilla
                    If Mid(mVecPos, 30, 1) = "1" Then
                        If strCveSku = "" Then
                            If Mid(mPlu, 1, 4) = "8894" Or Mid(mPlu, 1, 4) = "8897" Or Mid(mPlu, 1, 4) = "8898" Then
                            Else


                                Try
                                    ' Price table chosen by order type mTip (1-based into davTpo);
                                    ' a missing row falls back to table 1.
                                    intTabPre = davTpo(mTip - 1)("aTab")
                                Catch ex As Exception
                                    intTabPre = 1
                                End Try

                                intTabEp = intTabPre
                                If bolTodCat Then
                                    Asignar_PrecioTablero88999()
                                Else
                                    ' Every catalog row whose aCve equals the plu loads its nine
                                    ' prices, then picks the table price. intC is a form field
                                    ' that Asignar_PreciosCatalogo reads, so the loop variable
                                    ' must stay shared.
                                    For intC = 0 To davCat.Count - 1

                                        If strPluX = davCat(intC)("aCve") Then
                                            Asignar_PreciosCatalogo()
                                            Asignar_PrecioTablero88999()
                                        End If
                                    Next
                                End If

                                ' Flag 24 keeps the unit price already in decUniX instead of the
                                ' table price, but the extended amount is still recomputed from
                                ' it.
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

        End If

        ' IVA is computed only when mVecPdv flag 38 is on, using the percentage left in decPor by
        ' Leer_TablaIva; e.g. 200 at 16 gives 32. A failure leaves it at 0.
        If Mid(mVecPdv, 38, 1) = "1" Then
            Leer_TablaIva()
            Try
                decIvaX = decExtX * (decPor / 100)
            Catch ex As Exception
                decIvaX = 0
            End Try
        Else
            decIvaX = 0
        End If

        ' For a combo, the item at intM = 0 only copies the short name into the long name and
        ' keeps its own price; later combo items go through the rules below.
        If (bolCmbMac Or bolCmbCub) And intM = 0 Then
            strNomLX = strNomCX
        Else

            If bolCmbMac Or bolCmbCub Then

                ' mVecPlu flag 32 decides how a combo component is priced and labelled.
                Select Case Mid(mVecPlu, 32, 1)


                    Case "0" ' precio igual (igual al previamente capturado o puesto por el promotor en 5) ej.carnitas 8

                        ' Unless bolCmbCubPro is set, the component is charged only the difference
                        ' decDifMac; e.g. quantity 2 with difference 15 gives extended 30.
                        If bolCmbCubPro = False Then
                            decUniX = decDifMac
                            decExtX = decCanX * decDifMac
                        End If


                        ' A zero difference blanks the printed amounts, and the name is labelled
                        ' unless flag 22 or 40 is set.
                        If decDifMac = 0 Then
                            If bolCmbCubPro = False Then
                                strUniX = ""
                                strExtX = ""
                            End If
                            If Mid(mVecPlu, 22, 1) = "1" Or Mid(mVecPlu, 40, 1) = "1" Then
                            Else

                                Try
                                    ' Three leading spaces mark a name that is already indented,
                                    ' so this check prevents a second prefix.
                                    If Mid(strNomLX, 1, 3) <> "   " Then
                                        'exhibir mensaje
                                        Select Case Mid(mVecPlu, 43, 1) = "1"
                                            ' The Boolean test of flag 43 is matched against 0,
                                            ' which equals False, and against True.
                                            Case 0
                                                If bolExhCta = False Then
                                                    strNomLX = "   " + strNomLX
                                                    strNomCX = "   " + strNomCX
                                                End If
                                            ' With flag 43 on, the label comes from
                                            ' Obtener_CanCmbCub: strDesCc when it is set,
                                            ' otherwise the literal *C*.
                                            Case True
                                                Obtener_CanCmbCub()
                                                If strDesCc = "" Then
                                                    strNomLX = "   *C* " + strNomLX
                                                    strNomCX = "   *C* " + strNomCX
                                                Else
                                                    strNomLX = "   " + strDesCc + " " + strNomLX
                                                    strNomCX = "   " + strDesCc + " " + strNomCX
                                                End If


                                        End Select
                                    End If
                                Catch ex As Exception

                                End Try

                            End If


                        Else
                            If bolCmbCubPro = False Then ' para que no cambie el valor en la tabla de captura
                                If bolCmbCubPro = True Then
                                    strUniX = Format(decDifMac, "##0.00").ToString
                                Else
                                    strUniX = Format(decUniX, "##0.00").ToString

                                End If
                                ' Amounts are formatted with two decimals, so 12.5 shows as
                                ' "12.50".
                                strExtX = Format(decExtX, "##0.00").ToString
                                Obtener_intRes()

                                ' When Obtener_intRes leaves intRes at 0, the indented name also
                                ' gets a " *Dif*" suffix.
                                Select Case intRes

                                    Case 0

                                        Try
                                            If Mid(strNomLX, 1, 3) <> "   " Then
                                                strNomLX = "   " + strNomLX + " *Dif*"
                                                strNomCX = "   " + strNomCX + " *Dif*"
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Case Else

                                        Try
                                            If Mid(strNomLX, 1, 3) <> "   " Then
                                                strNomLX = "   " + strNomLX
                                                strNomCX = "   " + strNomCX
                                            End If
                                        Catch ex As Exception

                                        End Try
                                End Select
                            End If

                        End If
                        ' Components priced this way never carry bonus, second tax text or IVA,
                        ' whatever was computed above.
                        decBono = 0
                        strImp2 = ""
                        decIvaX = 0

                    ' With flag 32 set to "1", the component is only indented, and the price and
                    ' IVA computed above are kept.
                    Case "1"
                        'entra por el cmb cub o mac tal como es definido y si no existiera captura por el promotor

                        strNomLX = "   " + strNomLX
                        strNomCX = "   " + strNomCX

                End Select

            End If
        End If

        ' In a package, every item after the first (intMac > 0) is zeroed in all amounts and
        ' indented, so only the first item carries the price.
        If bolMacPaq = True Then
            If intMac > 0 Then
                decUniX = 0
                decExtX = 0
                strUniX = ""
                strExtX = ""
                decBono = 0
                strImp2 = ""
                decIvaX = 0
                strNomLX = "   " + strNomLX
                strNomCX = "   " + strNomCX

            End If
        End If

        ' Zero-price guard: an item left at unit price 0 is rejected with Exhibir_MsgPrecioCero
        ' unless one of these exemptions holds, checked in order: the plu, the flags, modifiers,
        ' combo or package state, the "_" marker, the shown-message flags, or an indented name.
        If Mid(strPluX, 1, 4) <> "8893" Then 'canastilla tecnologos
            If strPluX = "88994" Then
            Else
                If decUniX = 0 Then
                    If Mid(mVecPlu, 26, 1) = "1" Then
                    Else
                        If strModX = "0" Then
                            If bolCmbMac = False Then
                                If bolCmbCub = False Then


                                    If bolMacPaq = False Then

                                        If Mid(mVecPlu, 24, 1) = "1" Then
                                        Else
                                            If strPluX <> "88992" Then

                                                If Mid(strNomCX, 1, 1) = "_" Then
                                                Else
                                                    If strPluX <> "88996" Then
                                                        If bolCmbCubPro Then ' si es 1 ya exhibió el mensaje
                                                        Else


                                                            If bolExhCta Then 'ya fue exhibido
                                                            Else


                                                                Try
                                                                    If Mid(strNomLX, 1, 3) <> "   " Then
                                                                        'exhibir mensaje en la pantalla
                                                                        Exhibir_MsgPrecioCero()
                                                                        Exit Sub
                                                                    End If
                                                                Catch ex As Exception

                                                                End Try
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Else

                                        ' In a package, only the first item (intMac = 0) is
                                        ' checked for zero price, because later items are zeroed
                                        ' on purpose above.
                                        If intMac = 0 Then
                                            If strPluX <> "88996" Then

                                                'exhibir mensaje en la pantalla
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
        'checar si excede el límite de credito a la hora que va aceptar el registro en el grid

        If mCre = 1 Then 'cliente autorizado a cargo a la cuenta
            ' A maximum of 0 means no limit is enforced; an unreadable total in lblTot counts as
            ' 0.
            If mMaxCre <> 0 Then
                Try
                    decTotCta = CDec(lblTot.Text)
                Catch ex As Exception
                    decTotCta = 0
                End Try

                If bolCta = False Then 'es nueva cuenta sin productos
                    If mdecSalAnt + decTotCta + decExtX > mMaxCre Then
                        Exhibe_MsgLimCre()
                        Exit Sub
                    End If
                End If
            End If

        Else
            ' Customers without account charging get the credit label cleared.
            lblCredito.Text = ""
        End If

        If bolMacPaq = True Then
            ' The "_" prefix is added after the zero-price check, so it affects later processing
            ' of the package row, not that check.
            strNomCX = "_" + strNomCX
        End If

        ' The 88996 plu is never registered here, but bolNvoReg is still set at the end.
        If strPluX <> "88996" Then
            ' When notes are consolidated (mImpCons = 1), adding to any note above the first is
            ' rejected, and the quantity entry is cleared.
            If mImpCons = 1 And mNot > 1 Then
                'no deja pasar y sale del enter
                'exhibir mensaje no se pueden tener notas separadas
                mMsg1 = "No se permiten notas separadas"
                mMsg1Aut = "NO  AUTORIZADO  -  Tiene activadoo consolidar nota"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCan = ""
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If

            ' With flag 47 on, an unsent item is indented and its quantity set to 0, which makes
            ' Registra_Grid2 call Verificar_Cant0.
            If Mid(mVecPlu, 47, 1) = "1" Then   'no imprime
                If strStaEnvX <> "s" Then
                    strNomLX = "   " + strNomLX   ' para que no se pueda responder en el rpt y el la bse 5o. caracter
                    strNomCX = "   " + strNomCX
                    decCanX = 0
                    strCanX = ""
                End If
            End If

            ' A text comparison on the first two characters: "12345" gives "12" < "88", so normal
            ' plus need a non-zero intCan, while 88xxx plus pass without it.
            If Mid(strPluX, 1, 2) < "88" Then '  no canastilla ni extras
                If intCan = 0 Then
                    mMsg1 = "La cantidad debe ser mayor de cero"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    strCan = ""
                    lblCan.Text = strCan
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
            End If
            Registra_Grid()


            ' After a cub combo row is added, the combo state is reloaded so the next component
            ' can be checked.
            If bolCmbCub Then
                Cargar_strVecP()
                Leer_VariablesCmbCub()
                Verificar_intPluCub()
            End If
        End If

        ' Reached also when pricing was skipped or the plu was 88996, so the form always returns
        ' to a new entry after a non-rejected call.
        bolNvoReg = True   'para que regrese a nva entrada
    End Sub

    ''' <summary>
    ''' Copies the nine prices of catalog row intC into decPre1 to decPre9, so intC must point at
    ''' the matching row first; each missing or unconvertible value becomes 0.
    ''' </summary>
    Private Sub Asignar_PreciosCatalogo()
        Try
            decPre1 = davCat(intC)("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try

        Try
            decPre2 = davCat(intC)("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = davCat(intC)("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = davCat(intC)("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = davCat(intC)("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = davCat(intC)("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = davCat(intC)("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = davCat(intC)("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try

        Try
            decPre9 = davCat(intC)("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try

    End Sub

    Private Sub Registra_Grid()

        ' The modifier check must run before the row is written, so any change it makes to the
        ' fields reaches Registra_Grid2.
        Verifica_ModificadorConPrecio() 'si lleva algun modificaodr con precio o se borró

        Registra_Grid2()

    End Sub
    ''' <summary>
    ''' When mVecPos flag 139 is on, appends a fixed 88725 separator row with quantity 1 and no
    ''' amounts, using the names in strNomLR and strNomCR.
    ''' </summary>
    Private Sub Agregar_Rayita()
        'Agrega la rayita si se eligió configurador
        ' solo imprimir no lleva rayita silenciosa
        If Mid(mVecPos, 139, 1) = "1" Then
            ' This overwrites the shared item fields, so the caller's current item values are lost
            ' after this call.
            strPluX = "88725"
            strNomLX = strNomLR
            strNomCX = strNomCR
            decCanX = 1
            decUniX = 0
            decExtN = 0
            decExtX = 0
            decIvaX = 0
            decBono = 0
            strCanX = "1"
            strUniX = ""
            strExtX = ""
            strVodImp = ""
            ' An all-zero vector means none of the mVecPlu flags apply to the separator row, and
            ' later readers of mVecPlu also see zeros.
            mVecPlu = StrDup(200, "0")
            ' Goes straight to Registra_Grid2, skipping the modifier check in Registra_Grid.
            Registra_Grid2()
        End If
    End Sub

    ''' <summary>
    ''' Writes the shared item fields into a new davCdx row; it is the single place where rows are
    ''' appended.
    ''' </summary>
    Private Sub Registra_Grid2()

        ' bolCmbMacCan forces quantity 1 unless flag 102 lets the entered quantity stand.
        If Mid(mVecPlu, 102, 1) <> "1" Then
            If bolCmbMacCan Then
                decCanX = 1
                strCanX = "1"
            End If
        End If

        ' SKU rows store the main plu's vector (strVecSku), so per-row flags later come from that
        ' plu.
        If strCveSku = "" Then   'no derivado por skus
            strVecX = mVecPlu
        Else ' hay sku; guardar el vector del plu principal
            strVecX = strVecSku
        End If

        ' A zero quantity goes through Verificar_Cant0 before the row is written.
        If decCanX = 0 Then
            Verificar_Cant0()
        End If

        ' If any field assignment throws, the exception is dropped, EndEdit is not reached and no
        ' message is shown.
        Try
            Dim ArregloX As DataRowView = davCdx.AddNew()
            With ArregloX
                .BeginEdit()
                .Item("aPtr") = intPtrX
                .Item("aPlu") = strPluX
                .Item("aNomL") = strNomLX
                .Item("aCan") = decCanX
                .Item("aUni") = decUniX
                .Item("aExt") = decExtX
                .Item("aPos") = strPosX
                .Item("aAbr") = strMeaX
                .Item("aMeo") = strMeoX
                .Item("aLoc") = strLocX
                .Item("aNot") = strNotX
                .Item("aVod") = strVodX
                .Item("aHor") = strHorX
                .Item("aStaEnv") = strStaEnvX
                .Item("aNomC") = strNomCX
                .Item("aGteCanc") = strGteCX
                .Item("aHorCanc") = strHorCX
                .Item("aMod") = strModX
                .Item("aImp") = strImpX
                .Item("aCan2") = strCanX
                .Item("aUni2") = strUniX
                .Item("aExt2") = strExtX
                .Item("aMotCanc") = strMotCancX
                .Item("aReo") = strReoX
                ' aTabPre is always stored as 1, regardless of the table used for pricing.
                .Item("aTabPre") = 1
                .Item("aVodImp") = strVodImp
                .Item("aSku") = strCveSku
                .Item("aVec") = strVecX
                .Item("aNumVen") = strNumVen
                .Item("aBono") = decBono
                .Item("aImp2") = strImp2
                .Item("aTabIva") = strTabIva
                .Item("aIva2") = decIvaX
                .EndEdit()
            End With

        Catch ex As Exception
        End Try
        ' mdavCdx is assigned the same view object, so both names refer to the rows just added.
        mdavCdx = davCdx

    End Sub

End Class
