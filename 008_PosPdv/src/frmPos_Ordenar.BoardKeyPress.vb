' Handles a press of an on-screen board button or a scanned code on the order screen and records
' or routes the chosen item. It first runs a chain of checks that read single-character switches
' in the setting strings mVecPdv, mVecPos, mVecPlu, mVecEmp and mAutPdv. Each check that fails
' shows a message through mMsg1, mMsg1Aut and Exhibir_Mensaje, usually returns focus to txtSku,
' and stops. Items that pass are sent to one of several flows: macro combos (bolCmbMacCan), bucket
' combos (bolCmbCub), staged combos (bolCmb with intCmb), payment buttons, toggle buttons or a
' plain grid record. These flows keep their state in form-level fields, so later presses continue
' what earlier presses started.
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for a single item press. The order of the checks matters, because several early
    ''' exits leave state untouched while later steps change shared fields such as mbolTieAir,
    ''' mbolES and bolCmbMacCan.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        ' When PDV switch 150 is on, an account at authorization level 8 that has already printed
        ' at least once (mImpNot >= 1) cannot receive more items.
        If Mid(mVecPdv, 150, 1) = "1" Then
            If mAut = 8 AndAlso mImpNot >= 1 Then
                mMsg1 = "La cuenta ya fue impresa."
                mMsg1Aut = "NO  AUTORIZADO - Para agregar plus a esta cuenta."
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        'INICIALIZA EL PLU DE RESTAURANTE PARA UN PLU DESPLEGADO EN PANTALLA 
        If mMasOpc = 24 Then
            ' Resets the option code 24 together with the selected-item label, so a pending
            ' display-only selection does not carry into this press.
            mMasOpc = 0
            Inicializar_SelPlu()
        End If
        If Mid(mVecPos, 67, 1) <> "1" Then
            If mNot > 1 Then
                ' The grid view is sorted by key only when there is more than one account (mNot >
                ' 1), unless POS switch 67 turns this off.
                davCdx.Sort = "aCve"
            End If
        End If
        If Mid(mVecPos, 36, 1) = "1" Then
            ' Verificar_PdvRep fills strNumRep. A non-empty value means the account already has a
            ' delivery person, and no more items may be added.
            Verificar_PdvRep()
            If strNumRep <> "" Then
                Exhibir_Msg_YaFueAsigRepartidor()
                Exit Sub
            End If
        End If
        If Mid(mVecPos, 34, 1) = "1" Then
            ' With POS switch 34 on, the exit button stays disabled from the first item press
            ' onward.
            btnSalir.Enabled = False
        End If
        If bolTabPre Then
            Boton0.Visible = True
        End If
        ' Runs ahead of every check below that reads mVecPlu, strPluX or strNomCX.
        Leer_Boton()
        'MUESTRA EL MENSAJE DEL PLU AGOTADO
        '**********************************************************************
        If Mid(mVecPlu, 5, 1) = "1" Then
            Msg_PluAgotado()
            Exit Sub
        End If
        '**********************************************************************
        If strPluX = "94190" Then
            'botón asignar configuración de precio de venta	
            If Mid(mVecPlu, 2, 1) = "1" And Mid(mVecEmp, 5, 1) = "1" And Mid(mVecEmp, 10, 1) = "1" Then
                strPlu94190 = strPluX
                Leer_Plu94190()
                btnEfeClic()
            Else
                mMsg1 = "Botón no autorizado."
                mMsg1Aut = "NO  AUTORIZADO - " & (strPluX & (" " & strNomCX))
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
            Exit Sub
        Else
            strPlu94190 = ""
        End If
        '**********************************************************************
        If Mid(strPluX, 1, 4) = "8897" Or Mid(strPluX, 1, 4) = "8898" Then
            If Mid(mVecEmp, 76, 1) <> "1" Then
                If strAut <> "9" Then
                    mMsg1 = "Botón no autorizado."
                    mMsg1Aut = "NO  AUTORIZADO - " & (strPluX & (" " & strNomCX))
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
            End If
        End If
        '**********************************************************************
        If Mid(mVecPlu, 2, 1) = "1" Then
            ' Starts from the cashier's own switches. When a manager number is present, Leer_Gte
            ' runs before switch 10 of strVecEmp is tested.
            strVecEmp = mVecEmp
            If strNumGte <> "" Then
                Leer_Gte()
            End If
            If Mid(strVecEmp, 10, 1) <> "1" Then
                Msg_PluNoAutorizado()
                Exit Sub
            End If
        End If
        'ESTA CONDICION ES PARA UN MSG DE SELECCION DE HORARIO ETA (MAÑANAS, TARDE, NOCHE)
        If Mid(mVecPdv, 140, 1) = "1" Then

            ' DayOfWeek gives Sunday as 0, so Sunday is moved to 7. Monday to Sunday then map to 1
            ' to 7, which is the form compared with the "aDia" column.
            intDiaEt = Now.DayOfWeek
            If intDiaEt = 0 Then
                intDiaEt = 7
            End If
            strDiaEt = intDiaEt.ToString
            ' Times are compared as zero-padded 24-hour "HH:mm" strings, so text order matches
            ' time order. For example "09:30" falls between "08:00" and "14:00".
            strHorEt = Format(Now, "HH:mm").ToString
            ' Starts as allowed. Only rows for this code whose day equals today can change the
            ' result: a row whose window contains the current time allows the code and ends the
            ' loop, and a row whose window does not blocks it. A code with rows only for other
            ' days therefore stays allowed.
            bolAut = True
            For intI = 0 To mdavEta.Count - 1
                Try
                    ' Each column read is wrapped so a missing or null value becomes "" and does
                    ' not abort the loop.
                    strPluEta = mdavEta(intI)("aPlu")
                Catch ex As Exception
                    strPluEta = ""
                End Try
                If strPluX = strPluEta Then
                    Try
                        strDiaEta = mdavEta(intI)("aDia")
                    Catch ex As Exception
                        strDiaEta = ""
                    End Try
                    Try
                        strHr1Eta = mdavEta(intI)("aHr1")
                    Catch ex As Exception
                        strHr1Eta = ""
                    End Try
                    Try
                        strHr2Eta = mdavEta(intI)("aHr2")
                    Catch ex As Exception
                        strHr2Eta = ""
                    End Try
                    If strDiaEta = strDiaEt Then
                        If strHorEt >= strHr1Eta And strHorEt <= strHr2Eta Then
                            bolAut = True
                            Exit For
                        Else
                            bolAut = False
                        End If
                    End If
                End If
            Next
            If bolAut = False Then
                ' Codes starting with 89 open boards, so the message names a board instead of a
                ' button.
                If Mid(strPluX, 1, 2) = "89" Then
                    mMsg1 = "Tablero fuera de horario"
                Else
                    mMsg1 = "Botón fuera de horario"
                End If
                ' The window shown is the one from the last row read for this code.
                mMsg1Aut = "NO  AUTORIZADO  -  Horario autorizado sólo de " & strHr1Eta & " a " & strHr2Eta
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If

        '**********************************************************************
        If Mid(strPluX, 1, 1) <> "9" Then
            ' After an item with PLU switch 115 sets mbolTieAir, only codes starting with 9 get
            ' past this point.
            If mbolTieAir Then
                Msg_PluTieneTieAir()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        '**********************************************************************
        'REQUERIR ANTES DE VENDER POR CREDITO EL NUMERO DE CLIENTE
        If mCli = "" And Mid(strPluX, 1, 2) = "93" And Mid(mVecPos, 149, 1) = "1" Then
            mMsg1 = "Asignar número de cliente"
            mMsg1Aut = "NO AUTORIZADO  -  Debe asignar número de cliente."
            mintMsgAut = 0
            Exhibir_Mensaje()
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            mCli = ""
            Dim frm As New frmPos_AsignarCredito
            frm.ShowDialog()
            frm.Dispose()
            Windows.Forms.Cursor.Current = Cursors.Default
            If mCli = "" Then
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        ' An item with PLU switch 115 must be the first on the account. Once accepted it sets
        ' mbolTieAir, which then blocks the non-9 codes checked above.
        If Mid(mVecPlu, 115, 1) = "1" Then
            If davCdx.Count > 0 Then
                Msg_TienePlus()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
            mbolTieAir = True
        End If
        If Mid(strPluX, 1, 4) = "8897" Or Mid(strPluX, 1, 4) = "8898" Then
            mbolES = True
        End If
        '**********************************************************************
        If bolCmbMacCan And strPluX = "88996" Then
            If intKPlu = intPluMax Then
                intCR = intKVecK(intKVec)
                intKVec = intKVec
            ElseIf intKPlu = 0 Then
                If intKVec = 0 Then
                    Exit Sub
                End If
                intCR = intKVecK(intKVec - 1)
                intKVec = intKVec - 1
            Else
                intCR = intKVecK(intKVec)
                intKVec = intKVec
            End If
            ' Cancelar_Plu works from the row in intCR that was chosen above, so intCR must be set
            ' first.
            Cancelar_Plu()
            Try
                ' Each strVecP entry packs the board key in characters 1-3, intPluSp in 4-5 and
                ' intPluMax in 6-7. For example "T010305" gives board "T01", 3 and 5. A value that
                ' cannot be read falls back to "" or 0.
                strCveTab = Mid(strVecP(intKVec), 1, 3)
            Catch ex As Exception
                strCveTab = ""
            End Try
            Try
                intPluSp = Mid(strVecP(intKVec), 4, 2)
            Catch ex As Exception
                intPluSp = 0
            End Try
            Try
                intPluMax = Mid(strVecP(intKVec), 6, 2)
            Catch ex As Exception
                intPluMax = 0
            End Try
            Cargar_NuevoTablero()
            intKPlu = 0
            grdCdx.ClearSelection()
            Posicionar_UltimoRenglon()
            Exit Sub
        End If
        'SI EL MODIFICADOR ES CORRECCION
        If bolCmbMacCan And strPluX = "88998" Then
            grdCdx.Rows(intCri).Selected = True
            intCR = intCri
            ' Here strPluX is "88998", so the Case Else branch is the one taken.
            Select Case strPluX
                Case "88990", "88992", "88920", "88921", "88922", "88923", "88924", "88925"
                Case Else
                    If Mid(mVecEmp, 65, 1) <> "1" Then
                        ' The connection is opened only for this write. The Finally block closes
                        ' and disposes it even when Grabar_Correccion throws.
                        cnnBDTkn.ConnectionString = modstrcnnBDPdv
                        cnnBDTkn.Open()
                        Try
                            Asignar_VariablesCor()
                            Grabar_Correccion()
                        Finally
                            cnnBDTkn.Close()
                            cnnBDTkn.Dispose()
                        End Try
                        ' PDV switch 54 raises alert number 3 for the correction.
                        If Mid(mVecPdv, 54, 1) = "1" Then
                            intAlert = 3
                            intNumAlerta(3) = 1
                        End If
                    End If
            End Select
            Cancelar_Plu()
            strCveTab = ""
            intKPlu = 0
            intKVec = 0
            ' Returns to the board that was active before the macro combo began, which was saved
            ' in strCveTabOri.
            strCveTab = strCveTabOri
            Cargar_NuevoTablero()
            bolCmbMacCan = False
            Agregar_Rayita()
            Exit Sub
        End If
        '**********************************************************************
        If Mid(mVecPlu, 114, 1) = "1" And mCli = "" Then
            mMsg1 = "No tiene asignado cliente."
            mMsg1Aut = "NO AUTORIZADO  -  Debe asignar un número de cliente."
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
        '**********************************************************************
        If Mid(mVecPlu, 40, 1) = "1" Or Mid(mVecPlu, 41, 1) = "1" Or Mid(mVecPlu, 102, 1) = "1" Then
            Try
                intCan = CInt(lblCan.Text)
            Catch ex As Exception
                intCan = 1
            End Try
            If intCan <> 1 Then
                Asignar_Msg1_Combo()
                mMsg1Aut = "NO  AUTORIZADO - " & (strPluX & (" " & strNomCX))
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCan = ""
                lblCan.Text = strCan
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        '**********************************************************************
        If Mid(mVecPlu, 102, 1) = "1" Then
            bolCmbMacCan = True
            intKVec = 0
            intKPlu = 0
            'guarda el nombre del diagrama del plu
            strNomLX887 = strNomLX
            Cargar_strVecP()
            Asignar_variables()
            Leer_Plu()
            ' With POS switch 30 on, the price comes from the board price list of the current
            ' ticket type (davTpo row mTip-1), defaulting to list 1. For example, quantity 2 at
            ' 45.50 gives an extension of "91.00". Zero values are shown blank.
            If Mid(mVecPos, 30, 1) = "1" Then
                Try
                    intTabPre = davTpo(mTip - 1)("aTab")
                Catch ex As Exception
                    intTabPre = 1
                End Try
                intTabEp = intTabPre
                Asignar_PrecioTablero88999()
                decUniX = decPre1
                If decCanX = 0 Then
                    decCanX = 1
                End If
                decExtX = decCanX * decUniX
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
            End If
            ' intCri keeps the index of the combo's grid row so that the 88998 correction can
            ' select it later.
            Registra_Grid2()
            Try
                intCri = davCdx.Count - 1
            Catch ex As Exception
                intCri = 0
            End Try
            ' Clears the starting-row stack used by the 88996 step-back for every level.
            For intI = 0 To 15
                intKVecK(intI) = 0
            Next
            Eliminar_Selected0()
            Posicionar_UltimoRenglon()
            ' Saves the current board so it can be restored when the combo is corrected or
            ' finished.
            strCveTabOri = strCveTab
            Try
                strCveTab = Mid(strVecP(intKVec), 1, 3)
            Catch ex As Exception
                strCveTab = ""
            End Try
            Try
                intPluSp = Mid(strVecP(intKVec), 4, 2)
            Catch ex As Exception
                intPluSp = 0
            End Try
            Try
                intPluMax = Mid(strVecP(intKVec), 6, 2)
            Catch ex As Exception
                intPluMax = 0
            End Try
            ' An alternate board key (strTabAltX) takes priority over the first diagram board. If
            ' there is neither, the combo ends at once with only its header line.
            If strTabAltX <> "" Then
                'CUANDO EL TABLERO ORIGINAL TIENE PUESTO UN TABCAMBIO SE CARGA EL NUEVO TABLERO
                strCveTabAnt = strCveTab
                strCveTab = strTabAltX
                Cargar_NuevoTablero()
            ElseIf strCveTab <> "" Then
                Cargar_NuevoTablero()
            Else
                bolCmbMacCan = False
                Agregar_Rayita()
            End If
        ElseIf bolCmbMacCan Then
            ' Every later press during a macro combo is handled by Proceso_CmbMacCan, and the
            ' total is recalculated afterward.
            Proceso_CmbMacCan()
            Calcular_TotalNota()
            'limpia la cantidad en pantalla al finalizar el combo macro
            If bolCmbMacCan = False Then
                strCan = ""
                lblCan.Text = strCan
            End If
        Else
            ' Ordinary path. A pending SKU in strCveSku sends processing to the SKU routine
            ' instead of the board button.
            Ignorar_CantidadModif()
            If strCveSku <> "" Then
                txtSku.Text = strCveSku
                Proceso_Sku()
                Exit Sub
            End If
            Try
                ' A Nothing code becomes "" so that the comparisons below do not fail.
                strPluX = strPluX.Trim
            Catch ex As Exception
                strPluX = ""
            End Try
            ' Modifiers (PLU switch 47) need an item already ordered. Verifica_Mod reports a
            ' problem through bolErrMod.
            If Mid(mVecPlu, 47, 1) = "1" Then
                Verifica_Mod()
                If bolErrMod = True Then
                    mMsg1 = "Antes debe ordenar un Plu"
                    mMsg1Aut = "NO  AUTORIZADO  -  Modificador No autorizado"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
            End If
            '#################################################################
            If strPluX = "88997" Then
                Exit Sub
            End If
            '##########################################################################
            'SI ORDENAN EL MODIFICADOR DE MESA DE BILLAR
            If strPluX = "88910" Then
                If Mid(mVecEmp, 122, 1) <> "1" Then
                    Exhibir_MsgOpcNoAutorizada()
                    Me.ActiveControl = txtSku
                    GoTo Salir2
                Else
                    ' Button numbers above 50 are shifted down by 50 to index intB. For example,
                    ' 53 uses intB(3).
                    If intBtn > 50 Then
                        intBtn = intBtn - 50
                    End If
                    Select Case btn88910
                        Case Is = True
                            'q se cambie a rojo
                            strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Nuevos\Rojo1.png"
                            Try
                                intB(intBtn).BackgroundImage = Image.FromFile(strAdj)
                            Catch ex As Exception
                                intB(intBtn).BackgroundImage = Nothing
                            End Try
                            btn88910 = False
                            mPos = mPosCta
                            Actualizar_BD()
                        Case Is = False
                            'q se cambie a verde
                            strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Nuevos\Verde9.png"
                            Try
                                intB(intBtn).BackgroundImage = Image.FromFile(strAdj)
                            Catch ex As Exception
                                intB(intBtn).BackgroundImage = Nothing
                            End Try
                            btn88910 = True
                            mPos = "00"
                            Actualizar_BD()
                    End Select
                End If
            End If
            '##########################################################################
            If Mid(strPluX, 1, 2) = "89" And strTabAltX = "" Then
                mMsg1 = "No tiene tablero asignado"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Me.ActiveControl = txtSku
            ElseIf mBasMan = 1 And Mid(mVecPlu, 10, 1) <> "1" Then
                mMsg1 = "El plu no solicita peso de báscula"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mBasMan = 0
                Inicializar_SelPlu()
                Me.ActiveControl = txtSku
            ElseIf strPluX = "88994" And Mid(mAutPdv, 3, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
            ElseIf Mid(strPluX, 1, 4) = "8893" And Mid(mAutPdv, 4, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
            ElseIf Mid(strPluX, 1, 2) = "95" And Mid(mAutPdv, 4, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
            ElseIf Mid(strPluX, 1, 2) = "96" And Mid(mAutPdv, 3, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
            Else
                strPluSup = ""
                ' Button codes are 5 characters long. Any other length is treated as a barcode
                ' read and kept in strPluSup.
                If Len(strPluX) <> 5 Then
                    'en el caso de un plu o tablero leido por codigo de barras
                    strPluSup = strPluX.Trim
                End If
                'ESTA CONDICION ES PARA EJECUTAR DIAGRAMAS DE COMBOS MACRO
                If Mid(mVecPlu, 22, 1) = "1" Then
                    If bolCmbMac Then
                        mMsg1 = "Ya está ejecutando un combo macro"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        GoTo Salir2
                    End If
                    Calcular_Dia()
                    ' Calcular_Dia sets intDw. The switch at position intDw + 11 of mVecPlu blocks
                    ' this item on that day. Staged combos use the same rule.
                    If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                        Msg_PluNoAutorizadoParaHoy()
                        GoTo Salir2
                    Else
                        bolCmbMac = True
                        If Mid(mVecPlu, 30, 1) = "1" Then
                            bolCmbMacAut = True
                        End If
                        strTabCmb = strCveTab
                        strNomLX887 = strNomLX
                        strCmbDes = strNomCX.ToLower
                        intSc = 0
                        Try
                            ' Colons are removed from the diagram name before Cargar_strVecP
                            ' splits it.
                            strNomLX887 = Replace(strNomLX887, ":", "")
                        Catch ex As Exception
                        End Try
                        Cargar_strVecP()
                    End If
                    'ESTA CONDICION ES PARA EJECUTAR DIAGRAMAS DE COMBOS CUBETA
                ElseIf Mid(mVecPlu, 40, 1) = "1" Then
                    If bolCmbCub Then
                        mMsg1 = "Ya está ejecutando un combo cubeta"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        GoTo Salir2
                    End If
                    Calcular_Dia()
                    If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                        Msg_PluNoAutorizadoParaHoy()
                        GoTo Salir2
                    Else
                        bolCmbCub = True
                        If Mid(mVecPlu, 41, 1) = "1" Then
                            bolCmbCubPro = True
                            If Mid(mVecPlu, 49, 1) = "1" Then
                                Asignar_bolPro50()
                            Else
                                bolPro50 = False
                            End If
                        Else
                            bolPro50 = False
                        End If
                        strTabCmb = strCveTab
                        strNomLX887 = strNomLX
                        strCmbDes = strNomCX.ToLower
                        intSc = 0
                        Try
                            strNomLX887 = Replace(strNomLX887, ":", "")
                        Catch ex As Exception
                        End Try
                        ' The bucket diagram is split on ";". intP counts the separators, so there
                        ' are intP+1 parts. For example "A;B;C" gives intP = 2 and fills
                        ' strVecP(0) to strVecP(2).
                        Dim arr() As String = Split(strNomLX887, ";")
                        intP = strNomLX887.Length - strNomLX887.Replace(";", "").Length
                        'limpio el vector de los productos a elegir
                        For intI = 0 To 100
                            strVecP(intI) = ""
                        Next
                        For intI = 0 To intP
                            strVecP(intI) = arr(intI)
                        Next
                    End If
                ElseIf Mid(mVecPlu, 31, 1) = "1" Then
                    strCmbDes = strNomCX.ToLower
                    intSc = 0
                End If
                ' Codes 88995 and 88996 only make sense while a macro combo is running
                ' (bolCmbMac).
                If (strPluX = "88995" Or strPluX = "88996") And bolCmbMac = False Then
                    mMsg1 = "Botón exclusivo para combo macro"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Me.ActiveControl = txtSku
                    GoTo Salir2
                End If
                Select Case strPluX
                    ' Modifier buttons 88920-88925 toggle a pending modifier. The first press
                    ' shows its name in yellow and stops, and the second press clears it and
                    ' stops. When a preset board was active, the press only clears that state and
                    ' continues.
                    Case "88920", "88921", "88922", "88923", "88924", "88925"
                        If bolTabPre Then
                            Inicializar_SelPlu()
                            bolTabPre = False
                            bolMod = False
                            strNomMod = ""
                        ElseIf bolMod = False Then
                            strNomMod = strNomLX
                            lblSelPlu.Text = strNomMod
                            lblSelPlu.BackColor = Color.Yellow
                            lblSelPlu.ForeColor = Color.Black
                            bolMod = True
                            Exit Sub
                        Else
                            bolMod = False
                            Inicializar_SelPlu()
                            Exit Sub
                        End If
                    Case Else
                End Select
                'CONDICION PARA EVITAR RETIROS DE EFECTIVO INFINITOS, PARA 
                'CONTROLAR UN POSIBLE FRAUDE POR PARTE DE EMPLEADOS
                '==================================================================================
                If Mid(strPluX, 1, 4) <> "8897" And Mid(strPluX, 1, 4) <> "8898" And Mid(mVecEmp, 5, 1) = "1" And Mid(strPluX, 1, 2) <> "89" Then
                    If mMaxEfe <> 0 And mEfeCaj > mMaxEfe Then
                        mMsg1 = "Retiro  de  efectivo"
                        mMsg1Aut = "NO  AUTORIZADO  -  Autorizado " & Format(mMaxEfe, "#,##0.00").ToString & "   En caja " & Format(mEfeCaj, "#,##0.00").ToString
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        txtCve.Text = ""
                        strCve = ""
                        txtCve.Focus()
                        Exit Sub
                    End If
                End If
                '==================================================================================
                'BOTONES DE EFECTIVO,CHEQUE, VOUCHER, CREDITO,ETC.
                Select Case Mid(strPluX, 1, 4)
                    ' Payment buttons need charge permission (employee switch 5) and an account
                    ' with no items in davCdx.
                    Case "8893", "8894", "8897", "8898"
                        If Mid(mVecEmp, 5, 1) <> "1" Then
                            mMsg1 = "No está autorizado para cobrar"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            bolPago = False
                            Me.ActiveControl = txtSku
                            GoTo Salir2
                        ElseIf davCdx.Count > 0 Then
                            mMsg1 = "Ya tiene Plus registrados"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            Me.ActiveControl = txtSku
                            GoTo Salir2
                        End If
                End Select
                'AQUI SE IMPRIME EL MEMO DE LOS REGISTROS HECHOS EN EL GRID DE CONTROL
                strNumVen = ""
                ' Code 88992 prints the memo of the items in the control grid. When the option is
                ' allowed it requires at least one grid row, otherwise a message is shown.
                If strPluX = "88992" Then
                    Select Case Mid(mVecEmp, 58, 1) = "1"
                        Case Is = "0"
                            Exhibir_MsgOpcNoAutorizada()
                            Me.ActiveControl = txtSku
                        Case Is = "1"
                            If grdCdx.RowCount > 0 Then
                                Asignar_Memo()
                            Else
                                mMsg1 = "La cuenta no tiene plus registrados"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                            End If
                    End Select
                Else
                    ' PLU switch 20 asks for the seller through frmPos_ConsultarEmp with
                    ' authorization type "6". A cancel (mSalir = 1) skips the rest of the method.
                    If Mid(mVecPlu, 20, 1) = "1" Then
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        mTipAut = "6"
                        Dim con As New frmPos_ConsultarEmp
                        con.ShowDialog()
                        con.Dispose()
                        Windows.Forms.Cursor.Current = Cursors.Default
                        strNumVen = mVen
                        If mSalir = 1 Then
                            GoTo Salir2
                        End If
                    End If
                    ' Code 88993 toggles barcode printing off. The first press marks the label and
                    ' continues to Eliminar_Selected0, and the second press restores the label and
                    ' stops.
                    If strPluX = "88993" Then
                        If bolNoImpCodBar = False Then
                            lblSelPlu.Text = "NO CODIGO BARRA"
                            lblSelPlu.BackColor = Color.Yellow
                            lblSelPlu.ForeColor = Color.Black
                            bolNoImpCodBar = True
                        Else
                            Inicializar_SelPlu()
                            bolNoImpCodBar = False
                            Exit Sub
                        End If
                    Else
                        'ES UN PRODUCTO
                        If Mid(strPluX, 1, 2) <> "89" And strModX <> "1" And strPluX <> "88991" Then
                            bolPluOrd = True
                        End If
                        '/////////////////////////////////////////////
                        'COMBOS
                        If Mid(mVecPlu, 53, 1) = "1" Then
                            If Mid(mVecPlu, 5, 1) = "1" Then
                                'SI ESTA AGOTADO
                                Msg_PluAgotado()
                                GoTo Salir2
                            End If
                            'SI ESTA AUTORIZADO O NO PUEDE EJECUTAR ESE COMBO O PLUS DE ACUERDO AL DIA DE LA SEMANA
                            Calcular_Dia()
                            If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                                Msg_PluNoAutorizadoParaHoy()
                                GoTo Salir2
                            End If
                            bolCmb = True
                            intSc = 0
                            strCmbDes = strNomLX.ToLower
                            strTabCmb = strCveTab
                            Asignar_TablerosCombo()
                            'registra el precio pre-registrado y los datos del articulo
                            Registrar_EnGrid3()
                            'SI NO HAY PRECIO SE MUESTRA EL TABLERO SIN PRECIOS
                            If decPre1 = 0 Then
                                Exhibir_TableroCmb()
                                intKont = 0
                                Exit Sub
                            End If
                            intCmb = 1
                            'en este caso en vez de cargar el tablero automaticamente debe esperar a que el usuario de click en un producto
                            'porque dependiendo del producto que ordene, se enviara al siguiente tablero
                            If strTabCmb1 <> "" Then
                                If Mid(mVecPlu, 26, 1) <> "1" Then
                                    If strModX = "0" Then
                                        If bolCmb = False Then
                                            Me.ActiveControl = txtSku
                                            txtSku.Focus()
                                            bolCmb = False
                                            Exit Sub
                                        End If
                                    End If
                                End If
                                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                strUltTab = strCveTab
                                strCveTab = strTabCmb1
                                Cargar_NuevoTablero()
                                Windows.Forms.Cursor.Current = Cursors.Default
                            End If
                            '###########################################################
                        Else
                            ' Outside a combo the item is simply recorded. Inside one, intCmb
                            ' selects the stage: the item is recorded, then the next stage board
                            ' loads, or the combo board shows when no board is set. For example,
                            ' at stage 2 with strTabCmb3 empty the item is recorded, the combo
                            ' board shows, and intCmb becomes 3.
                            If bolCmb = False Then
                                'aqui se registra los productos que son seguidos de un combo
                                Registrar_EnGrid3()
                            Else
                                Select Case intCmb
                                    Case 1
                                        Registrar_EnGrid3()
                                        If strTabCmb2 <> "" Then
                                            Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            strUltTab = strCveTab
                                            strCveTab = strTabCmb2
                                            Cargar_NuevoTablero()
                                            Windows.Forms.Cursor.Current = Cursors.Default
                                        Else
                                            Exhibir_TableroCmb()
                                        End If
                                    Case 2
                                        Registrar_EnGrid3()
                                        If strTabCmb3 <> "" Then
                                            Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            strUltTab = strCveTab
                                            strCveTab = strTabCmb3
                                            Cargar_NuevoTablero()
                                            Windows.Forms.Cursor.Current = Cursors.Default
                                        Else
                                            Exhibir_TableroCmb()
                                        End If
                                    Case 3
                                        Registrar_EnGrid3()
                                        If strTabCmb4 <> "" Then
                                            Windows.Forms.Cursor.Current = Cursors.WaitCursor
                                            strUltTab = strCveTab
                                            strCveTab = strTabCmb4
                                            Cargar_NuevoTablero()
                                            Windows.Forms.Cursor.Current = Cursors.Default
                                        Else
                                            Exhibir_TableroCmb()
                                        End If
                                    Case 4
                                        Registrar_EnGrid3()
                                        Exhibir_TableroCmb()
                                    Case Else
                                        Exhibir_TableroCmb()
                                End Select
                                ' Advances the stage after every press inside a combo, so stages
                                ' beyond 4 only show the combo board.
                                intCmb = intCmb + 1
                            End If
                            bolCmbCubFin = False
                        End If
                        ' Runs for every path that reaches the end of the item flow, including the
                        ' first press of 88993.
                        Eliminar_Selected0()
                    End If
                End If
            End If
        End If
' Target of the refusal branches that must skip the rest of the method without leaving it from
' inside the nested blocks.
Salir2:
    End Sub
End Class
