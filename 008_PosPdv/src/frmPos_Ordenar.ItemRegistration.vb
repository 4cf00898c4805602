' Registers one item code on the order form, or applies it as a payment, with bolPago choosing the
' mode. In ordering mode the code's configuration is read into shared fields: mVecPlu (a string of
' one-character flags tested with Mid), decPre1, and the names strNomLX and strNomCX. The code
' then passes through day, authorization, board, catalog, special-code, weight, quantity, stock,
' price, modifier, open-item and account-limit gates, and if it passes them all Asignar_Grid
' writes the row and Calcular_TotalNota refreshes the total. In payment mode the first two digits
' of strPluX choose among cash, tip, cashier, credit, discount, certificate, points and keypad
' entry, and most of these paths end in Registrar_PagoRefusals show a message and leave early,
' usually putting focus back on txtSku. All data moves through form and module fields shared with
' the called routines, so Leer_Boton or Leer_Plu must run before any mVecPlu flag is read.
#Region "Imports"
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Math
Imports AxAcroPDFLib
Imports System.Drawing.Printing
Imports ZipForge
#End Region

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Procedimientos"

    ''' <summary>
    ''' The item code arrives in strPluX, and the results go out through shared fields, grid rows
    ''' and dialogs. Every early Exit Sub skips the resets at the end of the method, so on those
    ''' paths mdecImp, strPeso, bolMod, strNomMod and the selection state are left as they were and
    ''' are not cleared here.
    ''' </summary>
    Private Sub Registrar_EnGrid2()

#Region "Aqui_se_inicializan_Variables"
        ' Scratch values for this call are reset first. decPag must start at zero because several
        ' payment paths only add to it or test it. bolTodCat becomes True only in the 88999/88927
        ' catalog case, and decPre912 is filled only after Leer_Boton.
        strCveSku = ""
        bolTodCat = False
        decDlsX = 0
        mdecPro = 0
        decPag = 0
        decPre912 = 0
#End Region

#Region "Aqui_se_verifica_que_no_este_ordenando_Pago"
        ' False means an item is being ordered. True means the key is being applied as a payment
        ' against the current note.
        Select Case bolPago
            Case False

#Region "Aqui_se_verifica_que_no_sea_plu_8894_de_descuento_cubilete_C,_o_89_de_tablero, o_nota_es_mayor_a_la_primera"

                ' The note dialog block runs only when all of these hold: the note number is above
                ' 1, the code is not in the listed 8893/8894/8897/8898 families, it is not 88993
                ' or 88999, it does not start with 89, it is not a modifier (strModX "1"), and
                ' intM is 0. Example: mNot "2", strPluX "10050", strModX "0" and intM 0 enter the
                ' block.
                If Val(mNot) > 1 AndAlso Mid(strPluX, 1, 4) <> "8897" And Mid(strPluX, 1, 4) <> "8898" And Mid(strPluX, 1, 4) <> "8893" And Mid(strPluX, 1, 4) <> "8894" _
                        AndAlso strPluX <> "88993" AndAlso strPluX <> "88999" _
                        AndAlso Mid(strPluX, 1, 2) <> "89" _
                        AndAlso strModX <> "1" _
                        AndAlso intM = 0 Then
#End Region

#Region "Emitir_Nota"

                    If strPluX = "88994" Then
                        mPluAp = strPluX
                        modDataViewCdx = davCdx
                    End If
                    ' The dialog is skipped in price-lookup mode (mExhPre 1) and when flag 68 of
                    ' mVecPos is "1". The inner test also excludes codes starting with 88 or 89.
                    ' Any exception from the dialog is swallowed, so ordering goes on.
                    If mExhPre <> 1 AndAlso Mid(mVecPos, 68, 1) <> "1" Then
                        Try
                            If Not (Mid(strPluX, 1, 2) = "88" Or Mid(strPluX, 1, 2) = "89") Then
                                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                Dim frm As New frmPos_Nota
                                frm.ShowDialog()
                                frm.Dispose()
                                System.Windows.Forms.Cursor.Current = Cursors.Default
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    mPluAp = ""

#End Region

                End If

#Region "Aqui_se_lee_plu_buscado"

                ' Both branches fill mVecPlu, decPre1 and the item names that every later test
                ' reads. A button read (bolPlu888 False) also copies its price into decPre912,
                ' which the 912 cash path further down pays from. A plain code read also loads the
                ' routing through Leer_Enrutamiento.
                Select Case bolPlu888
                    Case False
                        Leer_Boton()
                        decPre912 = decPre1
                    Case True
                        Leer_Plu()
                        Leer_Enrutamiento()
                End Select

                'DIA
                Calcular_Dia()

                'SI ES UN PLU MAQUINA
                bolDiaSem = True
                ' The day gate uses intDw, which Calcular_Dia sets: the flag at position intDw+11
                ' of mVecPlu marks the code as blocked for that day. For example, intDw 2 reads
                ' position 13. Inside a combo (bolCmbMac or bolCmbCub) a blocked code is still
                ' allowed when flag 48 is "1". bolDiaSem False records the refusal for other code
                ' to read.
                If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                    If bolCmbMac Or bolCmbCub Then
                        '"No autorizado cobrar menus los fines de semana"
                        If Mid(mVecPlu, 48, 1) <> "1" Then
                            Msg_PluNoAutorizadoParaHoy()
                            bolDiaSem = False
                            Exit Sub
                        End If
                    Else
                        Msg_PluNoAutorizadoParaHoy()
                        bolDiaSem = False
                        Exit Sub
                    End If
                End If

                ' If reading the code left strPluX empty, there is nothing to register, so the
                ' method returns to SKU entry without any message.
                If strPluX = "" Then
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub

                End If


                ' In price-lookup mode the code is only shown, never registered. mNum, mDes and
                ' mPre are filled for Exhibir_Precio, and the method exits before any stock, grid
                ' or total change.
                If mExhPre = 1 Then
                    mNum = strPluX
                    mDes = strNomLX
                    mPre = decPre1
                    If Mid(mVecPdv, 38, 1) = "1" Then
                        Leer_Iva()
                        ' When flag 38 of mVecPdv is "1", the shown price includes tax. For
                        ' example, decPre1 100 with decPorcIva 16 gives 100 × 1.16 = 116.
                        decPre = decPre1 * (1 + (decPorcIva / 100))
                        mPre = decPre
                        mMasOpc = 0
                    End If

                    Exhibir_Precio()


                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If

                ' Codes with flag 2 set need employee flag 10. strVecEmp is first seeded from
                ' mVecEmp. When strNumGte is non-empty, Leer_Gte runs before the test, so the test
                ' reads whatever strVecEmp holds after that call.
                If Mid(mVecPlu, 2, 1) = "1" Then
                    strVecEmp = mVecEmp
                    If strNumGte <> "" Then Leer_Gte()
                    If Mid(strVecEmp, 10, 1) <> "1" Then
                        Msg_PluNoAutorizado()
                        Exit Sub
                    End If
                End If

                ' Board keys (prefix 89) only switch boards. The current board is saved in
                ' strUltTab, so that 88991 can return to it, and strTabAltX becomes the active
                ' board. Nothing is added to the note.
                If Mid(strPluX, 1, 2) = "89" Then '"Exhibir tablero"

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    strUltTab = strCveTab
                    strCveTab = strTabAltX
                    Cargar_NuevoTablero()
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub

                End If

                ' 88991 reloads the board saved in strUltTab by the last board switch. The switch
                ' can come from a board key or from the alternate-board step after an item is
                ' added.
                If strPluX = "88991" Then '"Exhibir tablero de nuevo"

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    strCveTab = strUltTab
                    Cargar_NuevoTablero()
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub

                End If

#End Region

#Region "Si_se_leyo_uno_de_estos_plus, pedira_cantidad_e_importe_o_peso"
                ' A first character other than "9" means an orderable code. Codes starting with 9
                ' are payment keys, and in ordering mode they go to the Else branch near the end,
                ' where only 91 keys are accepted.
                If Mid(strPluX, 1, 1) <> "9" Then
                    mPlu = strPluX.Trim
                    ' A code of 1 to 3 characters opens the product catalog. The catalog returns
                    ' its choice in mPlu, and an empty mPlu afterwards is treated as a cancel.
                    Select Case Len(mPlu)
                        Case 1, 2, 3

                            Exhibir_CatalogoPlus()
                            If mPlu = "" Then
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                Exit Sub

                            End If
                        Case 5
                            Select Case mPlu
                                ' 88999 and 88927 open the full catalog. If the catalog returns a
                                ' UPC in mUpc, that UPC is put in txtSku and Proceso_Sku registers
                                ' it instead, and this call ends. Otherwise bolTodCat is set, so
                                ' the price later comes from Asignar_PrecioTablero88999.
                                Case "88999", "88927"

                                    bolTodCat = False

                                    If Val(mNot) > 1 Then

                                        If Mid(mVecPos, 68, 1) <> "1" Then
                                            Try
                                                If Not (Mid(strPluX, 1, 2) = "88" Or Mid(strPluX, 1, 2) = "89") Then
                                                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                                    Dim frm As New frmPos_Nota
                                                    frm.ShowDialog()
                                                    frm.Dispose()
                                                    System.Windows.Forms.Cursor.Current = Cursors.Default
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If

                                    Exhibir_CatalogoPlus()
                                    If mPlu = "" Then
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub

                                    End If

                                    If mUpc <> "" Then
                                        txtSku.Text = mUpc
                                        Proceso_Sku()
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub

                                    End If

                                    bolTodCat = True
                                Case "88994" 'Membresia con puntos
                                    If bolStaAcuPun(mNota) = True Then
                                        mMsg1 = "Ya tiene tarjeta asignada"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()

                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub

                                    End If
                                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                    ' Both points-payment counters are zeroed before frmPos_Puntos
                                    ' opens. The points payment path (96) sets them to 1 before
                                    ' opening the same dialog.
                                    intPunPago = 0
                                    mintPunPag = 0
                                    Dim frm As New frmPos_Puntos
                                    frm.ShowDialog()
                                    frm.Dispose()
                                    System.Windows.Forms.Cursor.Current = Cursors.Default
                                    ' mintBtnRes 1 after the dialog is taken as cancel. An empty
                                    ' mTarjPun also ends the flow without a message.
                                    If mintBtnRes = 1 Then
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub

                                    End If
                                    If mTarjPun = "" Then
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub

                                    Else
                                        ' When flag 70 of mVecPdv is "1", the line text shows only
                                        ' the last four characters of the card. A 7-character card
                                        ' shows "TP xxx" plus characters 4 to 7. Any other length
                                        ' shows a fixed mask plus characters 13 to 16, which are
                                        ' the last four of a 16-character card. strNomCX keeps the
                                        ' full number without the "TP " prefix.
                                        If Mid(mVecPdv, 70, 1) = "1" Then
                                            Try
                                                If Len(mTarjPun) = 7 Then
                                                    strNomLX = "TP xxx" & Mid(mTarjPun, 4, 4)
                                                Else
                                                    strNomLX = "TP xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            strNomCX = mTarjPun
                                        Else
                                            strNomLX = "TP " & mTarjPun
                                            strNomCX = "TP " & mTarjPun
                                        End If

                                        ' The card must exist, which bolExistePun reports.
                                        ' Leer_Porc is then called, and only after both does the
                                        ' note get marked as having a card.
                                        Leer_TarjetaPuntos()
                                        If bolExistePun = False Then
                                            Exhibe_Msg_TarjetaNoAut()
                                            Exit Sub

                                        End If

                                        Leer_Porc()

                                        bolStaAcuPun(mNota) = True

                                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                    End If
                                Case Else
                                    Select Case Mid(mPlu, 1, 4)
                                        Case "8893"

                                            ' A gift certificate sale is refused if the note
                                            ' already has ordered rows (davCdx.Count > 0), so the
                                            ' certificate is always the note's only item.
                                            If davCdx.Count > 0 Then
                                                mMsg1 = "Tiene plus ordenados"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()

                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub

                                            End If

                                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            ' Both certificate-payment counters are zeroed so
                                            ' frmPos_Certificado opens for a sale. The 95 payment
                                            ' path sets them to 1 instead.
                                            intCertPago = 0
                                            mintCerPag = 0
                                            Dim frm As New frmPos_Certificado
                                            frm.ShowDialog()
                                            frm.Dispose()
                                            System.Windows.Forms.Cursor.Current = Cursors.Default
                                            If mintBtnRes = 1 Then

                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub

                                            End If

                                            If mNumCert = "" Then
                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub

                                            End If

                                            Leer_Certificado()

                                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            ' mTit 3 is set before frmPos_AsignarImporte opens for
                                            ' the certificate amount. The weight path uses 1, and
                                            ' the 8894, 8897 and 8898 amounts use 0.
                                            mTit = 3
                                            Dim frm1 As New frmPos_AsignarImporte
                                            frm1.ShowDialog()
                                            frm1.Dispose()
                                            System.Windows.Forms.Cursor.Current = Cursors.Default

                                            ' A zero certificate amount does more than refuse:
                                            ' Borrar_Cta runs and the form is closed.
                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()

                                                Borrar_Cta()
                                                Me.Close()
                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub

                                            End If

                                            ' The entered amount becomes the price, the unit, the
                                            ' extended value and the formatted extended string
                                            ' (for example 250 gives "250.00"). It is also stored
                                            ' in decPagCer with bolStaCert False. intSta97 is set
                                            ' to 3.
                                            decPre1 = mdecImp

                                            bolStaCert = False
                                            decPagCer = mdecImp

                                            intSta97 = 3
                                            decUniX = mdecImp
                                            decExtX = decUniX
                                            strExtX = Format(decExtX, "##0.00").ToString

                                            ' After a certificate sale is set up, every action
                                            ' button here except Salir is disabled.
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

                                            ' 8894 and 8897 take a free amount from
                                            ' frmPos_AsignarImporte after Asignar_Memo. Zero is
                                            ' refused, and the amount becomes both decUniX and
                                            ' decPre1.
                                            Asignar_Memo()

                                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            mTit = 0
                                            Dim frm As New frmPos_AsignarImporte
                                            frm.ShowDialog()
                                            frm.Dispose()
                                            System.Windows.Forms.Cursor.Current = Cursors.Default

                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()

                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub

                                            End If

                                            decUniX = mdecImp

                                            decPre1 = mdecImp

                                            ' Only 88979 with mCnxBdCxc 1 asks for a client, and
                                            ' an empty mCli refuses. When flag 129 of mVecPdv is
                                            ' "1", a document must also be chosen. mintBtnRes is
                                            ' reset to 0 first, so the flow goes on only if
                                            ' frmPos_ConsultarDocCxc leaves it non-zero.
                                            If mPlu = "88979" And mCnxBdCxc = 1 Then
                                                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                                mTipCli = 2
                                                Dim frm4 As New frmPos_ConsultarCli
                                                frm4.ShowDialog()
                                                frm4.Dispose()
                                                System.Windows.Forms.Cursor.Current = Cursors.Default

                                                If mCli = "" Then
                                                    mMsg1 = "Debe asignar un cliente"
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()

                                                    Me.ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Exit Sub

                                                End If


                                                If Mid(mVecPdv, 129, 1) = "1" Then

                                                    mintBtnRes = 0

                                                    Dim frm3 As New frmPos_ConsultarDocCxc
                                                    frm3.ShowDialog()
                                                    frm3.Dispose()
                                                    System.Windows.Forms.Cursor.Current = Cursors.Default

                                                    If mintBtnRes = 0 Then

                                                        Me.ActiveControl = txtSku
                                                        txtSku.Focus()
                                                        Exit Sub

                                                    End If

                                                End If

                                            End If

                                            ' intSta97 records the family: 4 for 8894 and 1 for
                                            ' 8897. 8893 set 3 and 8898 sets 2 below.
                                            Select Case Mid(mPlu, 1, 4)
                                                Case "8894"
                                                    intSta97 = 4
                                                Case "8897"
                                                    intSta97 = 1
                                            End Select

                                        Case "8898"
                                            Asignar_Memo()

                                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            mTit = 0
                                            Dim frm As New frmPos_AsignarImporte
                                            frm.ShowDialog()
                                            frm.Dispose()
                                            System.Windows.Forms.Cursor.Current = Cursors.Default

                                            ' 8898 checks run in this order: over mEfeCaj (only
                                            ' when mMaxEfe is non-zero), then zero amount, then
                                            ' cash on hand, then the decBono cap. Because of this
                                            ' order an amount above mEfeCaj is refused before the
                                            ' zero test.
                                            If mMaxEfe <> 0 Then
                                                If mdecImp > mEfeCaj Then
                                                    mMsg1 = "Importe mayor a " + Format(mEfeCaj, "##0.00").ToString
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()

                                                    Me.ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Exit Sub

                                                End If
                                            End If

                                            If mdecImp = 0 Then
                                                mMsg1 = "Debe ingresar un importe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()

                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()

                                                Exit Sub

                                            End If
                                            ' Unless employee flag 133 is "1", Calcular_EfeTot
                                            ' computes decEfeNet and the amount may not exceed it.
                                            ' For example, with decEfeNet 300 a request of 500 is
                                            ' refused and the message shows "Efectivo disponible
                                            ' en caja  300.00".
                                            If Mid(mVecEmp, 133, 1) <> "1" Then
                                                Calcular_EfeTot()
                                                If mdecImp > decEfeNet Then
                                                    mMsg1 = "No hay suficiente efectivo"
                                                    mMsg1Aut = "NO  AUTORIZADO  -  " & _
                                                        "Efectivo disponible en caja  " & Format(decEfeNet, "#,##0.00").ToString
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()

                                                    Me.ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Exit Sub

                                                End If
                                            End If
                                            ' When decBono is non-zero it caps the amount. Going
                                            ' over it not only refuses the amount but also calls
                                            ' Salir and closes the form.
                                            If decBono <> 0 Then
                                                If mdecImp > decBono Then
                                                    mMsg1 = "Importe mayor a " + Format(decBono, "##0.00").ToString
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()

                                                    Me.ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Salir()
                                                    Me.Close()
                                                    Exit Sub

                                                End If
                                            End If

                                            decUniX = mdecImp
                                            decPre1 = mdecImp
                                            intSta97 = 2

                                    End Select
                            End Select
                    End Select

                    ' When flag 10 is "1", the code is sold by weight. mTit 1 marks weight entry,
                    ' and mdecImp is cleared so that a failed read leaves zero. With mBasMan 0 and
                    ' mComBascula 0 the weight is typed in the dialog. With any other mComBascula
                    ' value the scale is read. mBasMan 1 always uses the dialog.
                    If Mid(mVecPlu, 10, 1) = "1" Then

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        mTit = 1
                        mdecImp = 0
                        strPeso = ""
                        Select Case mBasMan
                            Case 0
                                Select Case mComBascula
                                    Case 0 'presion
                                        Dim frm1 As New frmPos_AsignarImporte
                                        frm1.ShowDialog()
                                        frm1.Dispose()
                                        System.Windows.Forms.Cursor.Current = Cursors.Default
                                    Case Else 'ballanza
                                        ' The scale is read only when getWeight leaves
                                        ' Bascula.Status "00". The weight string is parsed into
                                        ' mdecImp, which becomes 0 if parsing fails, and the
                                        ' dialog then opens with that value to confirm. Any other
                                        ' status leaves mdecImp at 0.
                                        getWeight()
                                        If Bascula.Status = "00" Then
                                            strPeso = Bascula.Weight

                                            Try

                                                mdecImp = CType(strPeso, Decimal)
                                            Catch eq As Exception
                                                mdecImp = 0
                                            End Try

                                            Dim frm2 As New frmPos_AsignarImporte
                                            frm2.ShowDialog()
                                            frm2.Dispose()
                                            System.Windows.Forms.Cursor.Current = Cursors.Default
                                        Else
                                            mdecImp = 0
                                        End If


                                End Select
                            Case 1 'manual
                                Dim frm3 As New frmPos_AsignarImporte
                                frm3.ShowDialog()
                                frm3.Dispose()
                                System.Windows.Forms.Cursor.Current = Cursors.Default
                        End Select


                        ' A zero weight is refused. The message is generic when the last scale
                        ' status is "00" and otherwise comes from Bascula.Msg. This test reads
                        ' Bascula.Status even when the weight was typed by hand.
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

                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        End If

                        If mdecImp > 99.999 Then

                            mMsg1 = "Peso máximo permitido 99.999"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()

                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        End If

                        Leer_Enrutamiento()

                        decCanX = 1
                        Inicializar_SelPlu()

                    Else 'inicio porque no es plu bascula
                        ' For other codes the quantity comes from lblCan. An empty or non-numeric
                        ' label makes the conversion fail and gives 1, so "3" gives 3 and "" gives
                        ' 1. 88994 always uses 0.
                        Select Case strPluX
                            Case "88994" 'membresia con puntos
                                decCanX = 0
                            Case Else
                                Try
                                    decCanX = CType(lblCan.Text, Integer)
                                Catch ex As Exception
                                    decCanX = 1
                                End Try
                        End Select
                    End If

#Region "Cantidad"

                    Try
                        ' Convert.ToInt32 rounds decCanX, and any failure gives intCan 0. intCan
                        ' is what the zero test, the sold-out handling and the stock check use.
                        intCan = Convert.ToInt32(decCanX)
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    ' This is a string comparison on the first two characters. "10" through "87"
                    ' sort below "88" and must have a quantity above zero, while 88-prefixed codes
                    ' may go through with zero (for example 88994).
                    If Mid(strPluX, 1, 2) < "88" Then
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

                    ' When flag 5 is "1", the code is sold out and is refused. Inside a cup combo
                    ' the quantity is also taken from intPluCub. Inside a machine combo intKont is
                    ' reset and bolExi is set.
                    If Mid(mVecPlu, 5, 1) = "1" Then
                        Msg_PluAgotado()
                        bolPluAgotado = True

                        If bolCmbCub = True Then
                            intPluCub = intPluCub - intCan
                        End If
                        If bolCmbMac = True Then
                            intKont = 0
                            bolExi = True
                        End If

                        Exit Sub

                    End If

                    ' When flag 4 is "1", stock is checked online. cnnBDInv is opened on the sale
                    ' database, the first query fills intInv through Inventario_EnLinea, and the
                    ' connection is closed and disposed on both outcomes.
                    If Mid(mVecPlu, 4, 1) = "1" Then
                        cnnBDInv.ConnectionString = modstrcnnBDPdv
                        cnnBDInv.Open()

                        strInv = "select PdvPlu_Inv FROM PdvPlu WHERE PdvPlu_Cve = " + PreparaStr(strPluX)
                        Inventario_EnLinea()

                        ' Stock is subtracted here, before the zero-price, limit and modifier
                        ' checks further down; each of them that refuses the item gives it back
                        ' (Sumar_Inventario), unless an 8895 code has since been replaced by
                        ' the day's code.
                        If intInv >= intCan Then
                            strInv = "EXEC dbo.sp_RestarInv " + PreparaStr(intCan) + "," + PreparaStr(strPluX)
                            Inventario_EnLinea()
                            cnnBDInv.Close()
                            cnnBDInv.Dispose()
                        Else
                            cnnBDInv.Close()
                            cnnBDInv.Dispose()

                            ' The refusal text depends on stock. For example, intInv 0 says there
                            ' is none, and intInv 3 with intCan 5 says "Sólo hay  3  en
                            ' existencia". bolExi is set in both cases.
                            Select Case intInv
                                Case 0
                                    mMsg1 = "No hay existencia  "
                                Case Else
                                    mMsg1 = "Sólo hay  " + intInv.ToString + "  en existencia"
                            End Select

                            mMsg1Aut = "NO  AUTORIZADO  -  " + strPluX + " " + strNomLX
                            mintMsgAut = 0
                            Exhibir_Mensaje()

                            strCan = ""
                            lblCan.Text = strCan
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            bolExi = True
                            Exit Sub

                        End If

                    End If

#End Region

#Region "Verificacion_Plu_8895"

                    ' A five-character 8895 code stands for "today's code". A five-character code
                    ' is taken from mVecPlu according to intDw: position 96 for 0, then 66, 71,
                    ' 76, 81, 86 and 91 for 1 to 6. For example, intDw 3 reads characters 76 to
                    ' 80. Leer_Plu then reloads everything for that code.
                    bol8895 = False
                    If Len(strPluX) = 5 AndAlso Mid(strPluX, 1, 4) = "8895" Then
                        bol8895 = True

                        Select Case intDw
                            Case 0
                                strPluX = Mid(mVecPlu, 96, 5)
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
                        End Select

                        ' If the substituted code does not exist, the item is refused. The
                        ' substituted code's own sold-out flag is then checked, because Leer_Plu
                        ' replaced mVecPlu.
                        Leer_Plu()
                        If bolExistePlu = False Then
                            mMsg1 = "No hay plu asignado para hoy"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()

                            strCan = ""
                            lblCan.Text = strCan
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        End If

                        If Mid(mVecPlu, 5, 1) = "1" Then
                            Msg_PluAgotado()
                            Exit Sub

                        End If

                    End If

#End Region

#Region "Aqui_seleccionamos_precio_del_plu_a_ordenar"

                    ' The 8893, 8894, 8897 and 8898 families already set decPre1 and decUniX from
                    ' the entered amount, so only other codes go through pricing.
                    ' AsignarEstrategia_Precio runs first. Then 8895 uses Asignar_PrecioReorden,
                    ' catalog picks and 888 reads use Asignar_PrecioTablero88999, and a button
                    ' read uses Asignar_PrecioTablero unless strPluSup is set.
                    Select Case Mid(mPlu, 1, 4)
                        Case "8897", "8898" 'Caso de Cubilete C iniciado

                        Case "8893" 'Caso de Certificados de Regalo

                        Case "8894" 'Caso de Descuento en cubilete C

                        Case Else

                            AsignarEstrategia_Precio()
                            If bol8895 = True Then
                                Asignar_PrecioReorden()
                            Else
                                If bolTodCat Then
                                    Asignar_PrecioTablero88999()
                                Else
                                    Select Case bolPlu888
                                        Case False
                                            If strPluSup = "" Then
                                                Asignar_PrecioTablero()
                                            Else
                                                Asignar_PrecioTablero88999()
                                            End If
                                        Case True
                                            Asignar_PrecioTablero88999()
                                    End Select

                                End If
                            End If

                            decUniX = decPre1
                            ' A unit price of exactly 99999 blocks the sale. The quantity label is
                            ' cleared, a machine combo's counter is reset, and stock taken above
                            ' is returned.
                            If decUniX = 99999 Then
                                mMsg1 = "No autorizado para venta"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()

                                strCan = ""
                                lblCan.Text = strCan
                                If bolCmbMac = True Then
                                    intKont = 0
                                    bolExi = True
                                End If
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                If bol8895 = False Then Sumar_Inventario()
                                Exit Sub

                            End If
                    End Select
#End Region

#Region "Validar_Precio_Cero"
                    ' A zero price is handled by one of two rules. When flag 39 of mVecPos is "1",
                    ' zero is refused unless the code has flag 26 or flag 24, is a modifier, or is
                    ' 88996. Otherwise Validar_PrecioCero runs first and decPre1 is tested again
                    ' with the same exemptions plus 88992. 88994 skips that second test.
                    If decPre1 = 0 Then
                        If Mid(mVecPos, 39, 1) = "1" Then

                            If Mid(mVecPlu, 26, 1) <> "1" AndAlso strModX = "0" AndAlso Mid(mVecPlu, 24, 1) <> "1" AndAlso strPluX <> "88996" Then
                                'Precio cero no permitido
                                Exhibir_MsgPrecioCero()
                                If bol8895 = False Then Sumar_Inventario()
                                Exit Sub

                            End If
                        Else
                            Validar_PrecioCero()
                            If strPluX <> "88994" Then
                                If decPre1 = 0 AndAlso Mid(mVecPlu, 26, 1) <> "1" AndAlso strModX = "0" AndAlso Mid(mVecPlu, 24, 1) <> "1" AndAlso strPluX <> "88992" AndAlso strPluX <> "88996" Then
                                    'Precio cero no permitido
                                    Exhibir_MsgPrecioCero()
                                    If bol8895 = False Then Sumar_Inventario()
                                    Exit Sub

                                End If
                            End If
                        End If


                    End If
#End Region

#Region "Obtener_Importe_y_Extendido"

                    ' For weighed items the extended value is weight × unit price, for example
                    ' 1.25 × 80 = 100. The weight is formatted with three decimals and padded on
                    ' the left to six characters, so 1.25 becomes " 1.250". It is then put in
                    ' front of both names, and decCanX becomes 0.
                    If Mid(mVecPlu, 10, 1) = "1" Then
                        decExtX = mdecImp * decUniX
                        decCanX = 0
                        strPeso = Format(mdecImp, "#0.000").ToString

                        strPeso = StrDup(6 - Len(strPeso), " ") & strPeso
                        strNomLX = strPeso + " " + strNomLX
                        strNomCX = strPeso + " " + strNomCX
                    Else
                        ' Other items use quantity × unit price, for example 3 × 45.50 = 136.50.
                        decExtX = decCanX * decUniX
                    End If

#End Region

#Region "Asignar_valores_string_para_registro_en_grid"
                    ' Asignar_ValoresString turns the numeric values into the string fields the
                    ' grid row uses. The session fields are then copied in: terminal, employee,
                    ' location and note. strReoX "1" and the "." placeholders are the row
                    ' defaults.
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


                    ' 88990 is always treated as a modifier. Codes starting with 887 get no
                    ' quantity and no extended value on the row.
                    If strPluX = "88990" Then
                        strModX = "1"
                    End If

                    If Mid(strPluX, 1, 3) = "887" Then
                        decCanX = 0
                        strCanX = ""
                        strExtX = ""
                    End If
#End Region

#Region "Aqui_se_alinea_modificador"

                    ' Modifiers, meaning strModX "1" or flag 47, carry no quantity or amount of
                    ' their own. Unless bolPluOrd or bolMacPluMod is set, Verifica_Mod must find
                    ' an item to attach to. When bolErrMod comes back True, the modifier is
                    ' refused and its stock is returned.
                    If strModX = "1" Or Mid(mVecPlu, 47, 1) = "1" Then
                        decCanX = 0
                        strCanX = ""
                        strExtX = ""
                        If bolPluOrd = False AndAlso bolMacPluMod = False Then
                            Verifica_Mod()
                            If bolErrMod = True Then
                                mMsg1 = "Antes debe ordenar un Plu"
                                mMsg1Aut = "NO  AUTORIZADO  -  Modificador No autorizado"
                                mintMsgAut = 0
                                Exhibir_Mensaje()

                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                If bol8895 = False Then Sumar_Inventario()
                                Exit Sub

                            End If
                        End If
                        ' An open modifier (88990 or flag 51) takes its text from
                        ' frmPos_ModificadorAbierto. mintBtnRes 0 means cancel. Otherwise mModAbi
                        ' replaces both names, before the indentation below is added.
                        If strPluX = "88990" Or Mid(mVecPlu, 51, 1) = "1" Then 'modif libre abierto
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            Dim frm5 As New frmPos_ModificadorAbierto
                            frm5.ShowDialog()
                            frm5.Dispose()
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            If mintBtnRes = 0 Then
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                If bol8895 = False Then Sumar_Inventario()
                                Exit Sub

                            End If
                            strNomLX = mModAbi
                            strNomCX = mModAbi

                        End If

                        ' Modifier text is indented three spaces. When bolMod is set, strNomMod is
                        ' placed in front, with the lblCan text before it if there is one. For
                        ' example, lblCan "2", strNomMod "EXTRA" and "QUESO" give "   2 EXTRA
                        ' QUESO".
                        Select Case bolMod
                            Case False
                                strNomLX = "   " + strNomLX
                                strNomCX = "   " + strNomCX
                            Case True
                                Select Case lblCan.Text
                                    Case ""
                                        strNomLX = "   " + strNomMod + " " + strNomLX
                                        strNomCX = "   " + strNomMod + " " + strNomCX
                                    Case Else
                                        strNomLX = "   " + lblCan.Text + " " + strNomMod + " " + strNomLX
                                        strNomCX = "   " + lblCan.Text + " " + strNomMod + " " + strNomCX
                                End Select
                        End Select

                        ' 88928 and 88929 append a number chosen in a dialog (mTiempo or mSilla)
                        ' to the modifier text, but only when it is above zero. The value is then
                        ' reset to 0 so the next use starts empty.
                        Select Case strPluX
                            Case "88928"

                                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                Dim frm As New frmPos_AsignarTiempo
                                frm.ShowDialog()
                                frm.Dispose()
                                System.Windows.Forms.Cursor.Current = Cursors.Default


                                If mTiempo > 0 Then
                                    strNomLX = strNomLX + mTiempo.ToString
                                    strNomCX = strNomCX + mTiempo.ToString
                                End If
                                mTiempo = 0

                            Case "88929"
                                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                Dim frm As New frmPos_AsignarSilla
                                frm.ShowDialog()
                                frm.Dispose()
                                System.Windows.Forms.Cursor.Current = Cursors.Default

                                If mSilla > 0 Then
                                    strNomLX = strNomLX + mSilla.ToString
                                    strNomCX = strNomCX + mSilla.ToString
                                End If
                                mSilla = 0

                        End Select

                        strImpX = strImpAntX

                    End If
#End Region

#Region "Aqui_se_asigna_plu_abierto"
                    ' When flag 24 is "1", frmPos_PluAbierto opens with the current name so
                    ' quantity, name and unit price can be entered. The extended value is
                    ' recomputed from them, for example 2 × 30 = 60, and the strings are rebuilt.
                    ' Cancel returns the stock and exits.
                    If Mid(mVecPlu, 24, 1) = "1" Then
                        mNomPlu = strNomLX
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        Dim frm As New frmPos_PluAbierto
                        frm.ShowDialog()
                        frm.Dispose()
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        If mintBtnRes = 0 Then
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            If bol8895 = False Then Sumar_Inventario()
                            Exit Sub

                        End If
                        decCanX = mdecPluAbiCan
                        strNomLX = mPluAbiNom
                        strNomCX = mPluAbiNom
                        decUniX = mdecPluAbiUni
                        decExtX = decCanX * decUniX
                        Asignar_ValoresString()

                    End If
#End Region

#Region "Aqui_se_valida_limite_extendido_si_es_que_este_esta_configurado"

                    ' When mLimCta is above zero, the new extended value plus decTot, the note
                    ' total from Asignar_decTot, may not exceed it. For example, a limit of 1000
                    ' with decTot 950 refuses an item of 80.
                    If mLimCta > 0 Then
                        Asignar_decTot()
                        If (decExtX + decTot) > mLimCta Then
                            mMsg1 = "Excede límite " + Format(mLimCta, "#,##0.00").ToString + " por cuenta"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()

                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            If bol8895 = False Then Sumar_Inventario()
                            Exit Sub

                        End If
                    End If

#End Region

#Region "Agregar_asteriscos_a_Plu_toda_la_cuenta"
                    ' This step applies only to non-modifiers when flag 37 of mVecPdv is "1". Each
                    ' active combo type adds its description as a second line "   *desc*" only
                    ' when intSc is already above 0, and then sets intSc to 1. So the first item
                    ' of a combo gets no line, and every later item gets the line with trailing
                    ' spaces trimmed.
                    If strModX = "0" Then
                        If Mid(mVecPdv, 37, 1) = "1" Then
                            If intSc > 0 Then
                                Try
                                    strNomLX = strNomLX.TrimEnd()
                                Catch ex As Exception
                                    strNomLX = ""
                                End Try
                            End If

                            If bolCmb Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbCrLf & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbCrLf & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If

                            If bolCmbMac Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbCrLf & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbCrLf & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If

                            If bolMacPaq Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbCrLf & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbCrLf & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If

                            If bolCmbCub = True Then
                                If intSc > 0 Then
                                    strNomLX = strNomLX & vbCrLf & "   *" & strCmbDes & "*"
                                    strNomCX = strNomCX & vbCrLf & "   *" & strCmbDes & "*"
                                End If
                                intSc = 1
                            End If

                        End If
                    End If
#End Region


#Region "Asignar_Grid"

                    ' For a cup combo marked bolCmbCubPro the row is added only when bolExcCubPro
                    ' is False, and no total is computed here. Otherwise the row is always added
                    ' and the note total refreshed.
                    If bolCmbCubPro Then
                        If bolExcCubPro = False Then
                            Asignar_Grid()
                        End If

                    Else

                        Asignar_Grid()
                        Calcular_TotalNota()

                        ' After a normal add, a zero price without flag 26 leaves at once. This
                        ' skips the last-row positioning, the routing save, the quantity clear and
                        ' the end-of-method resets.
                        If Mid(mVecPlu, 26, 1) <> "1" AndAlso decPre1 = 0 Then
                            Exit Sub

                        End If

                    End If
#End Region

#Region "AGREGAR_CODIGO_SI_EL_PLU_ES_DE_TABLERO"
                    ' A board price used for this item (bolTabPre) is written to the board-change
                    ' audit once. The flag is then cleared, and the selection is reset.
                    If bolTabPre = True Then
                        bolTabPre = False
                        Grabar_AudCambioDeTabla()
                        Inicializar_SelPlu()
                    End If
#End Region

#Region "AGREGAR CODIGO AQUI PARA MARCAR EL PRECIO PARA EL CASO DE ARTICULO AGOTADO"

                    Posicionar_UltimoRenglon()

                    ' strImpX is saved as strImpAntX so a following modifier inherits this item's
                    ' routing. The total is computed again after the grid moves to the last row.
                    strImpAntX = strImpX
                    Calcular_TotalNota()

                    ' The quantity label is kept during a machine combo and for 888 reads, so the
                    ' same quantity applies to the following picks. Otherwise it is cleared after
                    ' each item.
                    If bolCmbMac = False AndAlso bolPlu888 = False Then
                        strCan = ""
                        lblCan.Text = strCan
                    End If
                    bolNvoCdx = True

                    Exhibir_PanPre()
                    ' If the item names an alternate board in strTabAltX, the form switches to it
                    ' after the item is added. The current board is saved in strUltTab for 88991.
                    ' This happens only outside packages and 888 reads, and not when bolCmbCubFin
                    ' is set.
                    If strTabAltX <> "" AndAlso bolMacPaq = False AndAlso bolPlu888 = False Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        If bolCmbCubFin = False Then
                            strUltTab = strCveTab
                            strCveTab = strTabAltX

                            Cargar_NuevoTablero()
                            System.Windows.Forms.Cursor.Current = Cursors.Default

                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If

                    End If

#End Region

                Else
                    ' In ordering mode only 91 keys are taken as payment. Employee flag 5 must be
                    ' "1". Otherwise the key is refused and bolPago is cleared.
                    If Mid(strPluX, 1, 2) = "91" Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        If Mid(mVecEmp, 5, 1) <> "1" Then
                            mMsg1 = "No está autorizado para cobrar"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            bolPago = False
                            Me.ActiveControl = txtSku
                            txtSku.Focus()

                        Else

                            'Para convencional: Cobro sin CMD
                            strPluXA = strPluX
                            ' strPluX is saved in strPluXA because Proceso_Total and Proceso_Enter
                            ' run in between. The total is sent through txtCve, and strPluX is
                            ' restored afterwards so the 912 test below sees the original key.
                            Proceso_Total()

                            txtCve.Text = Format(decTotCta, "##0.00").ToString
                            Proceso_Enter()

                            'Necesitamos que en caso de que el usuario quiera cobrar sin pasar por el total desde el teclado y esto genere error:
                            bolTotal = False

                            txtCve.Text = Format(decTotCta, "##0.00").ToString
                            strPluX = strPluXA

                            If Mid(strPluX, 1, 3) = "912" Then 'cobro en efectivo con cantidad

                                If Val(lblTot.Text) = 0 Then
                                    Exhibir_MsgRegPlus()
                                    Boton_Inicial()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    Exit Sub

                                Else
                                    decPag = decPre912
                                    Asignar_Efectivo()
                                    Registrar_Pago()

                                End If

                            End If

                        End If
                        System.Windows.Forms.Cursor.Current = Cursors.Default

                    Else
                        mMsg1 = "No se permiten botones de cobro"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        bolPago = False
                        Me.ActiveControl = txtSku
                        txtSku.Focus()

                    End If


                End If

#End Region

#Region "Aqui_si_es_un_boton_de_descuento,_esta_debe_ser_aplicada_en_el_total_y_al_momento_se_aplica_el_pago_en_efectivo_y_se_imprime"

                ' After an ordering pass, the amount families settle the note at once. 8893, 8894
                ' and 8897 total the note and set decPag to decTotCta before Boton_Total, with
                ' mBolStaImp False. 8898 pays the full total as cash by switching strPluX to 91101
                ' before Registrar_Pago. mPlu is set only in the ordering branch above.
                Select Case Mid(mPlu, 1, 4)
                    Case "8893", "8894", "8897"
                        Proceso_Total()
                        txtCve.Text = Format(decTotCta, "##0.00").ToString
                        Proceso_Enter()
                        'Necesitamos que en caso de que el usuario quiera cobrar sin pasar por el total desde el teclado y esto genere error:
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


                End Select
#End Region

            ' In payment mode, codes with flag 29 or flag 52 depend on the order's mWeb state. A
            ' code without either flag is refused when mWeb is 1, 2 or 3.
            Case True
#Region "Aqui_se_verifica_si_tiene_acceso_a_teclas_numericas"

                'Excedente cobro
                If Mid(mVecPlu, 29, 1) = "1" Or Mid(mVecPlu, 52, 1) = "1" Then
                    If Mid(mVecPlu, 29, 1) = "1" Then
                        ' With flag 29 the key behaves by mWeb. 0 refuses, 2 and 3 show the
                        ' Asignar_Msg1 text, and 1 goes straight to Boton_Efectivo. 6 and other
                        ' values fall through to the normal payment handling below.
                        Select Case mWeb
                            Case 0
                                mMsg1 = "No pagada con órdenes Web"
                                Exhibe_Msg1()
                                Exit Sub
                            Case 2, 3  'no procesa ---> "3-Orden cancelada
                                Asignar_Msg1()
                                Exhibe_Msg1()
                                Exit Sub
                            Case 1

                                Boton_Efectivo()
                                Exit Sub
                            Case 6 'PAGO SOLO PAGOS

                            Case Else
                                'normal

                        End Select

                    ElseIf Mid(mVecPlu, 52, 1) = "1" Then

                        ' With flag 52 the key's prefix selects the handling. A 95 key needs mWeb
                        ' 2 and a 96 key needs mWeb 3. Other states refuse or, for 6, fall
                        ' through.
                        Select Case Mid(strPluX, 1, 2)
                            Case "95" 'certificado
                                Select Case mWeb

                                    Case 0
                                        mMsg1 = "No pagada con App Certificado"
                                        Exhibe_Msg1()
                                        Exit Sub
                                    Case 1, 3 'no procesa ---> "3-Orden cancelada 
                                        Asignar_Msg1()
                                        Exhibe_Msg1()
                                        Exit Sub

                                    Case 2
                                        ' Leer_CertificadoApp supplies the certificate number. The
                                        ' certificate must then exist (bolExisteCert) and have a
                                        ' balance. Each refusal calls Inicializa_Certificado so no
                                        ' certificate state stays behind.
                                        Leer_CertificadoApp()
                                        mNumCert = strNumCert
                                        If strNumCert = "" Then
                                            mMsg1 = "El certificado no existe"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            Inicializa_Certificado()
                                            Me.ActiveControl = txtSku
                                            txtSku.Focus()
                                            Exit Sub

                                        Else

                                            ' The payment starts as the whole amount owed,
                                            ' decTotDeb, and is marked as a certificate payment
                                            ' before Leer_Certificado checks existence.
                                            strNumCert = mNumCert
                                            decPag = decTotDeb
                                            bolStaCert = True
                                            decPagCer = decPag
                                            'Validar primero que el certificado exista
                                            Leer_Certificado()
                                            If bolExisteCert = False Then 'no hay cert
                                                mMsg1 = "El certificado no existe"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Inicializa_Certificado()
                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub
                                            End If

                                            'Que no sobrepase el saldo
                                            Calcular_SaldoCertificado()

                                            If mdecSalCert = 0 Then
                                                mMsg1 = "El certificado no tiene saldo"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Inicializa_Certificado()
                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub
                                            End If

                                            ' The payment is capped at the certificate balance.
                                            ' For example, 300 owed with 120 left pays 120, so the
                                            ' certificate never goes negative and the rest stays
                                            ' owed.
                                            If mdecSalCert < decPagCer Then
                                                decPagCer = mdecSalCert
                                            End If

                                            decPag = decPagCer
                                            Registrar_Pago()
                                            Exit Sub
                                        End If

                                    Case 6

                                End Select

                            Case "96" 'App Puntos

                                Select Case mWeb

                                    Case 0
                                        mMsg1 = "No pagada con App Puntos"
                                        Exhibe_Msg1()
                                        Exit Sub
                                    Case 1, 2 'no procesa ---> "2-Ticket-3-Orden cancelada aun no Cobro
                                        Asignar_Msg1()
                                        Exhibe_Msg1()
                                        Exit Sub
                                    Case 3
                                        ' For an app points payment, Leer_CertificadoApp supplies
                                        ' the card in strTarjPun. The lines for this payment are
                                        ' named "PUNTOS". The card must exist, and after Leer_Porc
                                        ' the note is marked as having a card.
                                        Leer_CertificadoApp()
                                        mTarjPun = strTarjPun
                                        If mTarjPun = "" Then
                                            mMsg1 = "Tarjeta de puntos no existe"
                                            mMsg1Aut = "NO  AUTORIZADO"
                                            mintMsgAut = 0
                                            Exhibir_Mensaje()
                                            Me.ActiveControl = txtSku
                                            txtSku.Focus()
                                            Exit Sub
                                        Else

                                            Try
                                                strNomLX = "PUNTOS"
                                                strNomCX = "PUNTOS"
                                            Catch ex As Exception
                                                strNomLX = ""
                                            End Try
                                            Leer_TarjetaPuntos() 'Para visualizar la tarjeta asignada
                                            If bolExistePun = False Then
                                                Exhibe_Msg_TarjetaNoAut()
                                                Exit Sub

                                            Else
                                                Leer_Porc()
                                            End If
                                            bolStaAcuPun(mNota) = True 'Para detectar si hay que sumar puntos

                                            If mTarjPun <> "" Then
                                                mdecSalPunt = 0
                                                Calcular_SaldoPuntos()
                                                'Saldo disponible
                                            End If
                                            ' The card must have a non-zero balance, and the
                                            ' balance must reach mPunReq. mdecSalPunt is cleared
                                            ' before Calcular_SaldoPuntos, so a failed balance
                                            ' read is refused.
                                            If mdecSalPunt = 0 Then
                                                mMsg1 = "La tarjeta no tiene saldo"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Me.ActiveControl = txtSku
                                                txtSku.Focus()
                                                Exit Sub
                                            Else
                                                decPag = decTotDeb

                                                If mdecSalPunt < mPunReq Then
                                                    mMsg1 = "No tiene los puntos requeridos"
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    Me.ActiveControl = txtSku
                                                    txtSku.Focus()
                                                    Exit Sub
                                                Else

                                                    'Obtener tabla de puntos
                                                    decPunDisp = mdecSalPunt

                                                    ' mMetCanjPun chooses how points turn into money.
                                                    ' "0" uses MetCanje_1, "2" uses MetCanje_3, and "1"
                                                    ' walks the table davPun (rows of aPun points for
                                                    ' aImp amount) as shown below.
                                                    Select Case mMetCanjPun
                                                        Case "0"
                                                            MetCanje_1()
                                                        Case "1"
                                                            Exhibir_TablaPuntos()
                                                            decPunUtil = 0
                                                            decPag = 0
                                                            ' In the first pass each table row takes as many
                                                            ' whole packages as the remaining points allow. For
                                                            ' example, with 250 points and rows (100→20, 30→5),
                                                            ' the first row takes 2 packages, adding 40 to
                                                            ' decPag and leaving 50 points. The second row takes
                                                            ' 1 package, giving decPag 45 with 20 points left
                                                            ' over.
                                                            For intI = 0 To davPun.Count - 1
                                                                Try
                                                                    decPun = davPun(intI)("aPun")
                                                                Catch ex As Exception
                                                                    decPun = 0
                                                                End Try
                                                                Try
                                                                    decImpP = davPun(intI)("aImp")
                                                                Catch ex As Exception
                                                                    decImpP = 0
                                                                End Try

                                                                'Obtenemos el la cantidad de paquetes que pueden cubrir del total de puntos
                                                                Try
                                                                    ' A read or division that fails for a row counts as
                                                                    ' zero packages, so that row adds nothing.
                                                                    decPunCal = Int(decPunDisp / decPun)
                                                                Catch ex As Exception
                                                                    decPunCal = 0
                                                                End Try
                                                                'Obtenemos el total de puntos utilizables.
                                                                If decPunCal > 0 Then
                                                                    decPunUtil = decPunUtil + (decPunCal * decPun)
                                                                    decPunDisp = decPunDisp - (decPunCal * decPun)
                                                                    decPag = decPag + (decPunCal * decImpP)
                                                                End If
                                                            Next
                                                            Try
                                                                ' decPunPorAcu is scaled by the share of the debit
                                                                ' not paid with points. For example, 10 × (1 −
                                                                ' 45/90) = 5. If the division fails it becomes 0.
                                                                decPunPorAcu = decPunPorAcu * (1 - (decPag / decTotDeb))
                                                            Catch ex As Exception
                                                                decPunPorAcu = 0
                                                            End Try

                                                            Exhibir_TablaPuntos()

                                                            ' Second pass over the same table, from the card's
                                                            ' full balance again. decSal starts at the full
                                                            ' debit and is reduced by every package used, while
                                                            ' decPagPun gathers what points will cover.
                                                            decPunUtil = 0
                                                            decPunDisp = mdecSalPunt
                                                            decSal = decTotDeb
                                                            decPag = decTotDeb
                                                            decPagPun = 0
                                                            For intI = 0 To davPun.Count - 1

                                                                Try
                                                                    decPun = davPun(intI)("aPun")
                                                                Catch ex As Exception
                                                                    decPun = 0
                                                                End Try

                                                                Try
                                                                    decImpP = davPun(intI)("aImp")
                                                                Catch ex As Exception
                                                                    decImpP = 0
                                                                End Try

                                                                'Obtenemos el la cantidad de paquetes que pueden cubrir del total de puntos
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

                                                                ' A package is counted only when at least one fits
                                                                ' and the points do not go negative. With 90 owed
                                                                ' and the example table, decSal ends at 45 and
                                                                ' decPagPun at 45, and 20 points stay unused.
                                                                If decEnt > 0 AndAlso (decPunDisp - (decEnt * decPun)) >= 0 Then
                                                                    decSal = decSal - (decEnt * decImpP)
                                                                    decPunUtil = decPunUtil + (decEnt * decPun)
                                                                    decPunDisp = decPunDisp - (decEnt * decPun)
                                                                    decPagPun = decPagPun + (decEnt * decImpP) 'Puntos Utilizados
                                                                End If

                                                            Next
                                                            ' The amount left to pay in money replaces
                                                            ' decPunPorAcu, and the points value becomes the
                                                            ' payment passed to Registrar_Pago.
                                                            decPunPorAcu = decSal 'Esto es lo que debe mostrar
                                                            decPag = decPagPun

                                                        Case "2"
                                                            MetCanje_3()

                                                    End Select

                                                    Registrar_Pago()

                                                End If
                                            End If

                                            Exit Sub

                                        End If
                                End Select
                        End Select
                    End If
                Else
                    Select Case mWeb
                        Case 0
                        Case 1, 2, 3  'no procesa ---> "3-Orden cancelada
                            Asignar_Msg1()
                            Exhibe_Msg1()
                            Exit Sub
                        Case 4, 5, 6 'normal
                        Case Else
                            'normal
                    End Select

                End If
                'Excedente cobro

                Leer_Boton()
                'Llamamos calcular dia en lugar de crear check en grid
                Calcular_Dia()
                ' In payment mode a key blocked for the day is always refused. There is no combo
                ' exemption here, unlike the ordering mode.
                If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                    Msg_PluNoAutorizadoParaHoy()
                    Exit Sub
                End If

                ' Board keys are refused in payment mode. The authorization check on flag 2 works
                ' the same as in ordering mode.
                If Mid(strPluX, 1, 2) = "89" Then
                    mMsg1 = "No se permiten botones de tablero"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub

                End If

                If Mid(mVecPlu, 2, 1) = "1" Then
                    strVecEmp = mVecEmp
                    If strNumGte <> "" Then Leer_Gte()

                    If Mid(strVecEmp, 10, 1) <> "1" Then
                        Msg_PluNoAutorizado()
                        Exit Sub
                    End If
                End If

                ' The dollar amount and rate are cleared, so a peso payment never uses an earlier
                ' rate.
                decDlsX = 0
                mdecPro = 0 'cotizacion para aplicar pago en dolares.

                ' For a 912 key the cash amount is the button price. When flag 6 is "1", paying
                ' more than decTotDeb is refused and focus goes to txtCve.
                If Mid(strPluX, 1, 3) = "912" Then

                    decPag = decPre1

                    If (Mid(mVecPlu, 6, 1) = "1" Or Mid(strPluX, 1, 3) = "941") AndAlso decPag > decTotDeb Then

                        Exhibir_MsgPagoMayorSaldo()
                        txtCve.Focus()
                        Exit Sub

                    End If

                    'Excedente cobro
                    If mdecCobExc = 0 Then
                        Asignar_Efectivo()
                        Registrar_Pago()
                        Me.ActiveControl = txtSku
                        txtSku.Focus()
                    Else
                        ' When mdecCobExc is non-zero, it sets how far a cash payment may go over
                        ' the debit. For example, with 100 owed and an allowance of 50, 160 is
                        ' refused and 140 is accepted. When it is zero, any amount is accepted.
                        If decPag > (decTotDeb + mdecCobExc) Then
                            Exhibir_MsgCobroExcesivo()
                            txtCve.Focus()

                        Else
                            Asignar_Efectivo()
                            Registrar_Pago()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                        End If
                    End If
                    'Excedente cobro

                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    ' Each 912 payment writes a log line with the intStw1 to intStw3 counters,
                    ' their Cob plus Imp sum and the number of ordered rows. The method then
                    ' returns before the prefix dispatch below.
                    intTot = intStw2 + intStw3
                    strMsgLog = "ENT:" & intStw1.ToString & _
                                             "  Cob:" & intStw2.ToString & _
                                             "  Imp:" & intStw3.ToString & _
                                             "  TOT:" & intTot.ToString & _
                                             "  Plus:" & davCdx.Count.ToString
                    Grabar_CobLog()
                    Exit Sub

                End If


                ' 92201, and any code with flag 33, opens the numeric keypad for entering the
                ' amount. Flag 33 also sets bolDlls, so the entered amount is read as dollars.
                If strPluX = "92201" Then
                    fraTeclado.Visible = True
                    fraTeclado.BringToFront()
                    txtCve.Focus()
                End If

                If Mid(mVecPlu, 33, 1) = "1" Then

                    fraTeclado.Visible = True
                    fraTeclado.BringToFront()
                    bolDlls = True 'Indica vienen peso en Dolares
                    txtCve.Focus()

                End If

                ' The remaining payment keys are chosen by their first two digits. All 91 keys
                ' open the keypad, and 91102 also sets bolDlls.
                Select Case Mid(strPluX, 1, 2)
                    Case "91"
                        Select Case strPluX
                            Case "91101"
                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                            Case "91102"

                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                bolDlls = True 'Indica vienen peso en Dolares
                                txtCve.Focus()
                            Case Else

                                fraTeclado.Visible = True
                                fraTeclado.BringToFront()
                                txtCve.Focus()
                        End Select

                    Case "92"
                        If Mid(strPluX, 1, 3) = "929" Then
                            'No activa nada si ya tiene PI
                            If Mid(mVecPos, 143, 1) = "1" Then
                                ' For 929 keys, flag 143 of mVecPos forces bol929 to False, so
                                ' Registrar_PropInc runs even if the note already has one.
                                ' Otherwise a second 929 is refused while bol929 is True.
                                bol929 = False
                            End If

                            Select Case bol929
                                Case False
                                    Registrar_PropInc()

                                Case True
                                    mMsg1 = "Ya tiene propina incluida"
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    Exit Sub
                            End Select


                        Else
                            'Asignar Cajero
                            If Mid(mVecPlu, 44, 1) Then
                                ' Other 92 keys may first ask for a cashier through
                                ' frmPos_AsignarCajero with mSta 9, according to flag 44. They
                                ' then always open the keypad.
                                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                mSta = 9 'Asignar cajero
                                Dim frm As New frmPos_AsignarCajero
                                frm.ShowDialog()
                                frm.Dispose()
                                System.Windows.Forms.Cursor.Current = Cursors.Default
                            End If

                            fraTeclado.Visible = True
                            fraTeclado.BringToFront()
                            txtCve.Focus()
                        End If
                    Case "93" 'Validar Credito
                        ' When credit is on (mCre 1) and mMaxCre is non-zero, the previous balance
                        ' plus this note's debit may not exceed the limit. For example, 800 + 300
                        ' against a limit of 1000 is refused. An unreadable lblTotDeb counts as 0.
                        If mCre = 1 Then
                            If mMaxCre <> 0 Then
                                Try
                                    decTotDeb = lblTotDeb.Text
                                Catch ex As Exception
                                    decTotDeb = 0
                                End Try
                                If mdecSalAnt + decTotDeb > mMaxCre Then
                                    Exhibe_MsgLimCre()
                                    Exit Sub
                                End If
                            End If
                        End If
                        fraTeclado.Visible = True
                        fraTeclado.BringToFront()
                        txtCve.Focus()

                    Case "94"
                        'Para que el grid pase 8894 y permita abrir teclado
                        bol94 = True

                        '4-1-2 Descuentos
                        'Puede tener varios descuentos
                        If Mid(strPluX, 1, 3) = "943" Then 'Suspendimos los bonos sucesivos

                            ' A 943 discount is applied at most once, because bol943 is set after
                            ' it succeeds. A percent of zero, or a discount that computes to
                            ' nothing, is refused with "No tiene descuento" and leaves bol943
                            ' unset.
                            Select Case bol943
                                Case False
                                    ' When flag 28 is "1", the percent is the priced value:
                                    ' decPre1 20 gives 0.20. Otherwise it is characters 4 and 5 of
                                    ' the code: "94315" gives 15/100 = 0.15. Calcular_Descuento
                                    ' turns decPorDsc into decPag.
                                    If Mid(mVecPlu, 28, 1) = "1" Then 'Porcentaje o valor absoluto en el menú
                                        Try
                                            decPorDsc = decPre1 / 100 'Valor del plu pasado por la estrategia
                                        Catch ex As Exception
                                            decPorDsc = 0
                                        End Try
                                    Else 'Porcentaje de descuento en el mismo plu
                                        Try
                                            decPorDsc = CType(Mid(strPluX, 4, 2), Decimal) / 100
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
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub
                                    End If

                                    bol943 = True
                                Case True
                                    mMsg1 = "Ya tiene descuento"
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    Exit Sub
                            End Select

                        ElseIf Mid(strPluX, 1, 3) = "941" And decPre1 > 0 Then 'pago a cuenta-cargo sin certificado

                        Else
                            ' A 941 key with a price above zero opens no keypad here. The last
                            ' step of the method submits that price instead. Other 94 keys open
                            ' the keypad.
                            fraTeclado.Visible = True
                            fraTeclado.BringToFront()
                            txtCve.Focus()
                        End If
                    ' A certificate payment is marked for frmPos_Certificado (both counters 1).
                    ' mdecTotDeb gets the debit before each opening of the dialog. Every failed
                    ' check jumps back to CorrigePago and reopens the dialog, and an empty
                    ' mNumCert, meaning cancel, is the way out.
                    Case "95" 'Certificados
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        intCertPago = 1
                        mintCerPag = 1
CorrigePago:

                        Try
                            mdecTotDeb = decTotDeb
                        Catch ex As Exception
                            mdecTotDeb = 0
                        End Try
                        Dim frm As New frmPos_Certificado
                        frm.ShowDialog()
                        frm.Dispose()
                        System.Windows.Forms.Cursor.Current = Cursors.Default

                        If mNumCert = "" Then
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        Else
                            strNumCert = mNumCert
                            'Permitir pagos parciales
                            If Mid(mVecPlu, 103, 1) = "1" Then
                                ' When flag 103 is "1", part of the debit may be paid, using the
                                ' amount typed in the dialog (mdecImp). Otherwise the whole debit
                                ' is paid.
                                decPag = mdecImp
                            Else
                                decPag = decTotDeb
                            End If
                            bolStaCert = True
                            decPagCer = decPag
                            Leer_Certificado()

                            If bolExisteCert = False Then 'no hay cert
                                mMsg1 = "El certificado no existe"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Inicializa_Certificado()
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                GoTo CorrigePago
                            Else
                                'Validar no se duplique certificado
                                Calcular_SaldoCertificado()
                                'Que no sobrepase el saldo
                                decCer = 0
                                ' decCer adds up the absolute extended values of rows in davCdx2
                                ' whose code starts with 95 and whose trimmed short name equals
                                ' this certificate, which is what this note has already used from
                                ' it. The usable balance is mdecSalCert − decCer.
                                For intI = 0 To davCdx2.Count - 1

                                    If Mid(davCdx2(intI)("aPlu"), 1, 2) = "95" Then
                                        If davCdx2(intI)("aNomC").Trim = mNumCert Then
                                            'Verificar disponibilidad de certificados
                                            decCer = decCer + Abs(davCdx2(intI)("aExt"))
                                        End If
                                    End If

                                Next

                                ' For partial payments the requested amount must fit the usable
                                ' balance. For example, a balance of 500 with 150 already used
                                ' leaves 350, so 400 is refused and the message shows 350.00.
                                If Mid(mVecPlu, 103, 1) = "1" AndAlso decPagCer > (mdecSalCert - decCer) Then
                                    mMsg1 = "El certificado no tiene saldo"
                                    mMsg1Aut = "NO  AUTORIZADO" & "  -  " _
                                    & "Saldo certificado: " & Format(mdecSalCert - decCer, "#,##0.00").ToString
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()

                                    Inicializa_Certificado()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    GoTo CorrigePago

                                ElseIf (mdecSalCert - decCer) <= 0 Then

                                    ' A usable balance of zero or less is refused, whatever the
                                    ' amount.
                                    mMsg1 = "El certificado no tiene saldo"
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()

                                    Inicializa_Certificado()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    GoTo CorrigePago

                                ElseIf Mid(mVecPlu, 6, 1) = "1" AndAlso decPagCer > decTotDeb Then
                                    ' When flag 6 is "1", a certificate payment above the amount
                                    ' owed is refused.
                                    mMsg1 = "El pago excede el saldo"
                                    mMsg1Aut = "NO  AUTORIZADO" & "  -  " _
                                    & "Saldo cuenta: " & Format(decTotDeb, "#,##0.00").ToString
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()

                                    Inicializa_Certificado()
                                    Me.ActiveControl = txtSku
                                    txtSku.Focus()
                                    GoTo CorrigePago

                                Else
                                    'Aqui pasa la validacion
                                    If (mdecSalCert - decCer) < decPagCer Then
                                        ' A full payment larger than the usable balance is reduced
                                        ' to it. For example, 400 owed with 350 usable pays 350.
                                        decPagCer = mdecSalCert - decCer
                                    End If
                                    decPag = decPagCer
                                    Registrar_Pago()

                                End If
                            End If
                        End If

                    ' The points dialog opens in payment mode (counters 1). strTarjPun is
                    ' prefilled with any card already on the note, so the card entered can be
                    ' compared with it.
                    Case "96" 'Tarjetas de Puntos

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        intPunPago = 1
                        mintPunPag = 1
                        strTarjPun = ""
                        If Len(mTarjPun) > 0 Then strTarjPun = mTarjPun
                        Dim frm As New frmPos_Puntos
                        frm.ShowDialog()
                        frm.Dispose()
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        If mTarjPun = "" Then
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        End If

                        ' When the note already had a card, the newly entered card must match it
                        ' after "TP " is removed. Otherwise the payment is refused.
                        If strTarjPun <> "" Then

                            Try
                                strTarjPun = Replace(strTarjPun, "TP ", "")
                            Catch ex As Exception
                            End Try

                            'Validamos que sean puntos de la misma cuenta
                            If strTarjPun <> mTarjPun Then
                                mMsg1 = "Tarjetas de puntos diferentes"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                Exit Sub
                            End If

                        End If

                        Try
                            strNomLX = "PUNTOS"
                            strNomCX = "PUNTOS"
                        Catch ex As Exception
                            strNomLX = ""
                        End Try

                        ' The card must exist, have a balance and reach mPunReq. These checks are
                        ' the same as in the app points path, and the note is flagged for points
                        ' before the balance is read.
                        Leer_TarjetaPuntos()
                        If bolExistePun = False Then
                            Exhibe_Msg_TarjetaNoAut()
                            Exit Sub

                        End If
                        Leer_Porc()

                        bolStaAcuPun(mNota) = True 'Para detectar si hay que sumar puntos

                        'Poner al principio leer saldo puntos
                        If mTarjPun <> "" Then
                            mdecSalPunt = 0
                            Calcular_SaldoPuntos()
                            'Saldo disponible
                        End If


                        If mdecSalPunt = 0 Then
                            mMsg1 = "La tarjeta no tiene saldo"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub

                        End If

                        decPag = decTotDeb
                        If mdecSalPunt < mPunReq Then
                            mMsg1 = "No tiene los puntos requeridos"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If

                        'Obtener tabla de puntos

                        decPunDisp = mdecSalPunt

                        ' Redemption works as in the app path. Method "1" makes a single table
                        ' pass from the full balance and pays decPagPun. For example, 250 points
                        ' with rows (100→20, 30→5) against 90 owed pays 45, leaves decPunPorAcu at
                        ' 45 and keeps 20 points unused.
                        Select Case mMetCanjPun
                            Case "0"
                                MetCanje_1()
                            Case "1"

                                Exhibir_TablaPuntos()

                                decPunUtil = 0
                                decSal = decTotDeb
                                decPag = decTotDeb
                                decPagPun = 0

                                For intI = 0 To davPun.Count - 1

                                    Try
                                        decPun = davPun(intI)("aPun")
                                    Catch ex As Exception
                                        decPun = 0
                                    End Try
                                    'Tenemos que calcular pago en puntos y luego los puntos disponibles, de manera que cuando llegue a cero acumulamos el pago sin puntos
                                    Try
                                        decImpP = davPun(intI)("aImp")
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

                                    If decEnt > 0 AndAlso (decPunDisp - (decEnt * decPun)) >= 0 Then
                                        decSal = decSal - (decEnt * decImpP)
                                        decPunUtil = decPunUtil + (decEnt * decPun)
                                        decPunDisp = decPunDisp - (decEnt * decPun)
                                        decPagPun = decPagPun + (decEnt * decImpP) 'Calcular pago en puntos
                                    End If
                                Next
                                decPunPorAcu = decSal
                                decPag = decPagPun
                            Case "2"
                                MetCanje_3()
                        End Select

                        Registrar_Pago()

                    ' Codes with prefix 97 are not handled here, and codes with 98 or 99 only open
                    ' the keypad.
                    Case "97"
                        'Cheque

                    Case "98" 'Agregamos soporte para teclado

                        fraTeclado.Visible = True
                        fraTeclado.BringToFront()
                        txtCve.Focus()

                    Case "99" 'Agregamos soporte para teclado

                        fraTeclado.Visible = True
                        fraTeclado.BringToFront()
                        txtCve.Focus()

                End Select

#End Region
        End Select
#End Region


        ' These resets run only on paths that get this far. They clear the per-item weight, tax,
        ' modifier and selection state, and put focus on txtCve when the keypad is showing,
        ' otherwise on txtSku.
        mdecImp = 0
        strPeso = ""
        decIvaX = 0
        bolMod = False
        strNomMod = ""
        Inicializar_SelPlu()
        Select Case fraTeclado.Visible
            Case False
                Me.ActiveControl = txtSku
                txtSku.Focus()
            Case True
                Me.ActiveControl = txtCve
                txtCve.Focus()
        End Select

        ' A 941 key with a price is submitted immediately. The price goes into txtCve and
        ' Boton_Enter processes it as if it had been typed.
        If Mid(strPluX, 1, 3) = "941" And decPre1 > 0 Then
            txtCve.Text = decPre1.ToString
            Boton_Enter()
        End If

    End Sub

#End Region


End Class
