' Handles a key press on the order board. Registrar_EnGrid checks the selected plu code in strPluX
' against character flags in mVecPos, mVecPlu, mVecEmp and mAutPdv. It then either handles a
' special function code itself or records the item through Registrar_EnGrid3. A combo item starts
' a multi-press flow: up to four follow-up boards are read from mVecPlu, and on each later press
' intCmb advances and loads the next board with Cargar_NuevoTablero. When the steps run out,
' Exhibir_TableroCmb reloads the board saved in strTabCmb. Form fields such as bolCmb, bolCmbMac,
' bolCmbCub, bolMod and bolNoImpCodBar carry this state between presses.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub Registrar_EnGrid()
        ' When position flag 67 is off and mNot is above 1, the data view is re-sorted by aCve
        ' before anything else is done with it.
        If Mid(mVecPos, 67, 1) <> "1" Then
            If mNot > 1 Then
                davCdx.Sort = "aCve"
            End If
        End If

        'Válidar si se permite registrar plus en esta posición
        If Mid(mVecPos, 36, 1) = "1" Then
            ' Verificar_PdvRep is expected to fill strNumRep. A non-empty value stops registration
            ' with a message.
            Verificar_PdvRep()
            If strNumRep <> "" Then
                Exhibir_Msg_YaFueAsigRepartidor()
                Exit Sub
            End If
        End If

        ' Position flag 34 disables the exit button before the item is processed. Nothing in this
        ' method turns it back on.
        If Mid(mVecPos, 34, 1) = "1" Then
            btnSalir.Enabled = False
        End If
        If bolTabPre = True Then
            Boton0.Visible = True
        End If
        Leer_Boton()
        ' A non-empty strCveSku after Leer_Boton sends the press down the SKU path, so none of the
        ' plu checks below run.
        If strCveSku <> "" Then
            txtSku.Text = strCveSku
            Proceso_Sku()
            Exit Sub
        End If

        ' Trim on a Nothing string throws, so the catch turns a missing strPluX into an empty
        ' string for the comparisons that follow.
        Try
            strPluX = strPluX.Trim
        Catch ex As Exception
            strPluX = ""
        End Try

        ' With plu flag 47 set, the item is refused until davCdx already holds at least one row.
        If Mid(mVecPlu, 47, 1) = "1" Then
            If davCdx.Count = 0 Then
                Beep()
                mMsg1 = "Antes debe ordenar un Plu"
                mMsg1Aut = "NO  AUTORIZADO  -  Modificador No autorizado"
                mintMsgAut = 0
                Exhibir_Mensaje()
                ActiveControl = txtSku
                Exit Sub
            End If
        End If
        If strPluX = "88997" Then
            Exit Sub
        End If
        ' Flag 40 demands a quantity of exactly 1. An unreadable lblCan counts as 1, so an empty
        ' label passes, while "3" is refused and the quantity is cleared.
        If Mid(mVecPlu, 40, 1) = "1" Then
            Try
                intCan = CType(lblCan.Text, Integer)
            Catch ex As Exception
                intCan = 1
            End Try
            If intCan <> 1 Then
                mMsg1 = "Se permite sólo 1 combo cubeta"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                strCan = ""
                lblCan.Text = strCan
                ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        ' Code 88910 needs employee flag 122 and toggles btn88910. Each toggle swaps the button
        ' image and writes a new position through Actualizar_BD. Button indexes above 50 are
        ' brought back into range first, e.g. 57 becomes 7.
        If strPluX = "88910" Then
            If Mid(mVecEmp, 122, 1) <> "1" Then
                Exhibir_MsgOpcNoAutorizada()
                ActiveControl = txtSku
                Exit Sub
            End If
            If intBtn > 50 Then
                intBtn = intBtn - 50
            End If
            ' The previous image is kept so it can be disposed after the new one is assigned. A
            ' file that fails to load leaves the button with no image.
            Dim imgAnt As System.Drawing.Image = intB(intBtn).BackgroundImage
            Select Case btn88910
                Case False
                    ' The image path starts with the first two characters of the current
                    ' directory, for example "C:", so the files are looked up on that drive.
                    strAdj = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Nuevos\Verde9.png"
                    Try
                        intB(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        intB(intBtn).BackgroundImage = Nothing
                    End Try
                    btn88910 = True
                    ' Turning on writes position "00". Turning off restores mPosCta. Both values
                    ' are written to the same three tables.
                    mPos = "00"
                    Actualizar_BD()
                Case True
                    strAdj = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Nuevos\Rojo1.png"
                    Try
                        intB(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                    Catch ex As Exception
                        intB(intBtn).BackgroundImage = Nothing
                    End Try
                    btn88910 = False
                    mPos = mPosCta
                    Actualizar_BD()
            End Select
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        End If

        ' Codes starting with "89" are refused when strTabAltX is empty.
        If Mid(strPluX, 1, 2) = "89" Then
            If strTabAltX = "" Then
                mMsg1 = "No tiene tablero asignado"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                ActiveControl = txtSku
                Exit Sub
            End If
        End If

        ' When mBasMan is 1 but plu flag 10 is off, the request is refused, and both mBasMan and
        ' the selection label are reset.
        If mBasMan = 1 Then
            If Mid(mVecPlu, 10, 1) <> "1" Then
                mMsg1 = "El plu no solicita peso de báscula"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                mBasMan = 0
                Inicializar_SelPlu()
                ActiveControl = txtSku
                Exit Sub
            End If
        End If

        ' Each of these code groups requires a licence flag in mAutPdv: position 3 for 88994 and
        ' "96" codes, position 4 for "8893" and "95" codes.
        If strPluX = "88994" Then ' Gasto Corte
            If Mid(mAutPdv, 3, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
                Exit Sub
            End If
        End If
        If Mid(strPluX, 1, 4) = "8893" Then ' Depto
            If Mid(mAutPdv, 4, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
                Exit Sub
            End If
        End If
        If Mid(strPluX, 1, 2) = "95" Then ' Consumidor Externo
            If Mid(mAutPdv, 4, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
                Exit Sub
            End If
        End If
        If Mid(strPluX, 1, 2) = "96" Then ' Labores
            If Mid(mAutPdv, 3, 1) <> "1" Then
                Exhibir_MsgEstaOpcReqLicencia()
                Exit Sub
            End If
        End If

        ' strPluSup keeps the code only when it is not five characters long. For example, "1234"
        ' is kept, while "88995" leaves it empty.
        strPluSup = ""
        If Len(strPluX) <> 5 Then
            strPluSup = strPluX.Trim
        End If

        ' Only one of these three branches runs, tested in the order of flags 22, 40 and 31. Both
        ' combo branches refuse to start while the same kind is active. After Calcular_Dia they
        ' read the weekday flag at intDw + 11, e.g. intDw 3 reads position 14.
        If Mid(mVecPlu, 22, 1) = "1" Then 'Prg Combo
            If bolCmbMac = True Then
                mMsg1 = "Ya está ejecutando un combo macro"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                ActiveControl = txtSku
                Exit Sub
            End If
            Calcular_Dia()
            If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                Msg_PluNoAutorizadoParaHoy()
                Exit Sub
            End If
            bolCmbMac = True
            If Mid(mVecPlu, 30, 1) = "1" Then
                bolCmbMacAut = True
            End If
            ' The current board is stored in strTabCmb so that Exhibir_TableroCmb can return to it
            ' when the combo ends.
            strTabCmb = strCveTab
            strNomLX887 = strNomLX
            strCmbDes = strNomCX.ToLower
            intSc = 0
            Try
                strNomLX887 = Replace(strNomLX887, ":", "")
            Catch ex As Exception
            End Try

            ' The colon-free, semicolon-separated list in strNomLX887 is split into strVecP.
            Cargar_strVecP()

        ElseIf Mid(mVecPlu, 40, 1) = "1" Then 'Prg Combo Cubeta
            If bolCmbCub = True Then
                mMsg1 = "Ya está ejecutando un combo cubeta"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                ActiveControl = txtSku
                Exit Sub
            End If

            Calcular_Dia()
            If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                Msg_PluNoAutorizadoParaHoy()
                Exit Sub
            End If

            bolCmbCub = True
            ' Flag 41 marks bolCmbCubPro. Flag 49 additionally sets up the percentage through
            ' Asignar_bolPro50; in every other case bolPro50 is cleared.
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
            ' intP is the number of semicolons, so "a;b;c" gives intP 2 and fills strVecP(0) to
            ' strVecP(2). All 101 slots are blanked first.
            Dim strVec() As String = Split(strNomLX887, ";")
            intP = strNomLX887.Length - strNomLX887.Replace(";", "").Length
            For intI = 0 To 100
                strVecP(intI) = ""
            Next
            For intI = 0 To intP
                strVecP(intI) = strVec(intI)
            Next

        ElseIf CBool(Mid(mVecPlu, 31, 1)) Then 'Elemento Combo
            strCmbDes = strNomCX.ToLower
            intSc = 0
        End If
        ' Codes 88995 and 88996 are accepted only while a combo macro is running.
        If (strPluX = "88995" Or strPluX = "88996") And bolCmbMac = False Then
            mMsg1 = "Botón exclusivo para combo macro"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            ActiveControl = txtSku
            Exit Sub
        End If

        ' Codes 88920 to 88925 toggle modifier mode. Without a preset board, the first press shows
        ' strNomLX in yellow and the second press clears it; either press ends here. With
        ' bolTabPre set, the modifier state is reset and processing continues.
        Select Case strPluX
            Case "88920", "88921", "88922", "88923", "88924", "88925"
                If bolTabPre = False Then
                    If bolMod = False Then
                        strNomMod = strNomLX
                        lblSelPlu.Text = strNomMod
                        lblSelPlu.BackColor = Color.Yellow
                        lblSelPlu.ForeColor = Color.Black
                        bolMod = True
                    Else
                        bolMod = False
                        Inicializar_SelPlu()
                    End If
                    Exit Sub
                Else
                    Inicializar_SelPlu()
                    bolTabPre = False
                    bolMod = False
                    strNomMod = ""
                End If
        End Select

        ' This is the cash limit check. For employees with flag 5, codes not starting with "8898"
        ' or "89" are refused once mEfeCaj exceeds mMaxEfe, and focus moves to txtCve. A zero
        ' mMaxEfe turns the check off.
        If Mid(strPluX, 1, 4) <> "8898" Then
            If Mid(mVecEmp, 5, 1) = "1" Then
                If Mid(strPluX, 1, 2) <> "89" Then
                    If mMaxEfe <> 0 Then
                        If mEfeCaj > mMaxEfe Then
                            mMsg1 = "Retiro  de  efectivo"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            txtCve.Text = ""
                            strCve = ""
                            txtCve.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' These payment-type prefixes need employee flag 5 and an account with no items yet.
        Select Case Mid(strPluX, 1, 4)
            Case "8893", "8894", "8897", "8898"
                If Mid(mVecEmp, 5, 1) <> "1" Then
                    mMsg1 = "No está autorizado para cobrar"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    bolPago = False
                    ActiveControl = txtSku
                    Exit Sub
                End If
                If davCdx.Count > 0 Then
                    mMsg1 = "Ya tiene Plus registrados"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    ActiveControl = txtSku
                    Exit Sub
                End If
        End Select

        strNumVen = ""

        ' Code 88992 opens the memo dialog only when the grid has rows, and it always ends
        ' processing here.
        If strPluX = "88992" Then 'Ver memo
            Select Case Mid(mVecEmp, 58, 1) = "1"
                Case "0"
                    Exhibir_MsgOpcNoAutorizada()
                    ActiveControl = txtSku
                    Exit Sub
                Case "1"
                    If grdCdx.RowCount > 0 Then
                        Asignar_Memo()
                    Else
                        mMsg1 = "La cuenta no tiene plus registrados"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        ActiveControl = txtSku
                        Exit Sub
                    End If
            End Select
            Exit Sub
        End If

        ' Code 88993 toggles bolNoImpCodBar. The selection label shows "NO CODIGO BARRA" while the
        ' flag is on.
        If strPluX = "88993" Then
            Select Case bolNoImpCodBar
                Case False
                    lblSelPlu.Text = "NO CODIGO BARRA"
                    lblSelPlu.BackColor = Color.Yellow
                    lblSelPlu.ForeColor = Color.Black
                    bolNoImpCodBar = True
                Case True
                    Inicializar_SelPlu()
                    bolNoImpCodBar = False
            End Select
            Exit Sub
        End If

        ' bolPluOrd is set for codes not starting with "89", unless strModX is "1".
        If Mid(strPluX, 1, 2) <> "89" Then
            If strModX <> "1" Then
                bolPluOrd = True
            End If
        End If

        ' Flag 53 starts a combo. It is refused when plu flag 5 is set or the weekday flag forbids
        ' it. The combo item is then registered and its follow-up boards are read.
        If Mid(mVecPlu, 53, 1) = "1" Then
            If Mid(mVecPlu, 5, 1) = "1" Then
                Msg_PluAgotado()
                Exit Sub
            End If
            Calcular_Dia()
            If Mid(mVecPlu, intDw + 11, 1) = "1" Then
                Msg_PluNoAutorizadoParaHoy()
                Exit Sub
            End If
            bolCmb = True
            intSc = 0
            strCmbDes = strNomLX.ToLower
            strTabCmb = strCveTab
            Asignar_TablerosCombo()
            Registrar_EnGrid3()

            ' A zero decPre1 ends the combo at once. Exhibir_TableroCmb clears bolCmb and reloads
            ' the board just saved in strTabCmb, and intKont is reset.
            If decPre1 = 0 Then
                Exhibir_TableroCmb()
                intKont = 0
                Exit Sub
            End If

            ' intCmb 1 means the next press registers the first choice and moves on to board 2.
            intCmb = 1
            If strTabCmb1 <> "" Then
                If Mid(mVecPlu, 26, 1) <> "1" Then
                    If strModX = "0" Then
                        If bolCmb = False Then
                            ActiveControl = txtSku
                            txtSku.Focus()
                            bolCmb = False
                            Exit Sub
                        End If
                    End If
                End If
                ' strUltTab keeps the board being left before strCveTab switches to the first
                ' combo board. The wait cursor covers the load.
                Cursor.Current = Cursors.WaitCursor
                strUltTab = strCveTab
                strCveTab = strTabCmb1
                Cargar_NuevoTablero()
                Cursor.Current = Cursors.Default
            End If
        Else
            ' Outside a combo the item is simply registered. Inside one, intCmb selects the step.
            ' Steps 1 to 3 register the choice and load the next configured board, or return to
            ' the start when none is configured. Step 4 registers and returns, and any later step
            ' only returns.
            If bolCmb = False Then
                Registrar_EnGrid3()
            Else
                Select Case intCmb
                    Case 1
                        Registrar_EnGrid3()
                        If strTabCmb2 <> "" Then
                            Cursor.Current = Cursors.WaitCursor
                            strUltTab = strCveTab
                            strCveTab = strTabCmb2
                            Cargar_NuevoTablero()
                            Cursor.Current = Cursors.Default
                        Else
                            Exhibir_TableroCmb()
                        End If
                    Case 2
                        Registrar_EnGrid3()
                        If strTabCmb3 <> "" Then
                            Cursor.Current = Cursors.WaitCursor
                            strUltTab = strCveTab
                            strCveTab = strTabCmb3
                            Cargar_NuevoTablero()
                            Cursor.Current = Cursors.Default
                        Else
                            Exhibir_TableroCmb()
                        End If
                    Case 3
                        Registrar_EnGrid3()
                        If strTabCmb4 <> "" Then
                            Cursor.Current = Cursors.WaitCursor
                            strUltTab = strCveTab
                            strCveTab = strTabCmb4
                            Cargar_NuevoTablero()
                            Cursor.Current = Cursors.Default
                        Else
                            Exhibir_TableroCmb()
                        End If
                    Case 4
                        Registrar_EnGrid3()
                        Exhibir_TableroCmb()
                    Case Else
                        Exhibir_TableroCmb()
                End Select
                ' The counter advances after every combo press, e.g. from 1 to 2 once the first
                ' board's choice is recorded.
                intCmb = intCmb + 1
            End If
            ' bolCmbCubFin is cleared for every press that does not start a flag-53 combo.
            bolCmbCubFin = False
        End If
        ' After a registered item, the grid selection is cleared and the quantity returns to 1 for
        ' the next press.
        Eliminar_Selected0()
        lblNum.Text = "1"
        mintNumKio = 1
    End Sub
    ''' <summary>
    ''' Deselects the last row and then clears the whole selection. Errors, such as the row index -1
    ''' on an empty grid, are ignored.
    ''' </summary>
    Private Sub Eliminar_Selected0()
        Try
            grdCdx.Rows(grdCdx.RowCount - 1).Selected = False
            grdCdx.ClearSelection()
        Catch ex0 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads two characters at position 8 of strNomLX as a percentage. For example, "25" gives
    ''' decPorcProOri 25 and decPorcPro 0.75. An unreadable or zero value gives decPorcProOri 100
    ''' and decPorcPro 0.
    ''' </summary>
    Private Sub Asignar_bolPro50()
        bolCmbCubPro = True
        bolPro50 = True
        Try
            decPorcPro = CType(Mid(strNomLX, 8, 2), Decimal)
        Catch ex As Exception
            decPorcPro = 0
        End Try
        If decPorcPro = 0 Then
            decPorcProOri = 100
        Else
            decPorcProOri = decPorcPro
        End If

        If decPorcPro <> 0 Then
            decPorcPro = (100 - decPorcPro) / 100
        End If
    End Sub
    ''' <summary>
    ''' Blanks strVecP slots 0 to 100 so that nothing remains from a previous longer list, then
    ''' copies the parts split on semicolons. Any error leaves the array as far as it got.
    ''' </summary>
    Private Sub Cargar_strVecP()
        Try
            Dim strVec() As String = Split(strNomLX887, ";")
            intP = strNomLX887.Length - strNomLX887.Replace(";", "").Length
            For intI = 0 To 100
                strVecP(intI) = ""
            Next
            For intI = 0 To intP
                strVecP(intI) = strVec(intI)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes mPos to the account header, its item rows and its payment rows, all keyed by mPtr.
    ''' Each statement is built in strCta and run by Actualizar_Cuenta in that order, with values
    ''' passed through PreparaStr.
    ''' </summary>
    Private Sub Actualizar_BD()
        strCta = "UPDATE PdvCta SET PdvCta_Pos = " + PreparaStr(mPos) + " WHERE PdvCta_Con = " + PreparaStr(mPtr)
        Actualizar_Cuenta()

        strCta = "UPDATE PdvCdx SET PdvCdx_Pos = " + PreparaStr(mPos) + " WHERE PdvCdx_Ptr = " + PreparaStr(mPtr)
        Actualizar_Cuenta()

        strCta = "UPDATE PdvPag SET PdvPag_Pos = " + PreparaStr(mPos) + " WHERE PdvPag_Ptr = " + PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub
    ''' <summary>
    ''' Ends the combo flow. It clears bolCmb, remembers the board being left and reloads the board
    ''' that was current when the combo started.
    ''' </summary>
    Private Sub Exhibir_TableroCmb()
        bolCmb = False
        strUltTab = strCveTab
        strCveTab = strTabCmb
        Cargar_NuevoTablero()
    End Sub
    Private Sub Asignar_Memo()
        Cursor.Current = Cursors.WaitCursor
        Dim frmPos_AskMemo As New frmPos_AsignarMemo
        frmPos_AskMemo.ShowDialog()
        frmPos_AskMemo.Dispose()
        Cursor.Current = Cursors.Default

        If mintBtnRes = 1 Then
            strNomLXant = strNomLX
            For intD = 1 To 4
                Try
                    strNomLX = mMemo(intD).TrimEnd
                Catch ex As Exception
                    strNomLX = ""
                End Try
                strNomCX = ""
                If strNomLX <> "" Then
                    strNomLX = "*" + strNomLX
                    strNomLX = "   " + strNomLX
                    Asignar_GridMemo()
                End If
            Next
            strNomLX = strNomLXant
        End If
    End Sub
    ''' <summary>
    ''' The four follow-up boards are three-character codes at positions 54, 57, 60 and 63 of
    ''' mVecPlu, where "000" means no board for that step.
    ''' </summary>
    Private Sub Asignar_TablerosCombo()
        strTabCmb1 = Mid(mVecPlu, 54, 3)
        If strTabCmb1 = "000" Then
            strTabCmb1 = ""
        End If
        strTabCmb2 = Mid(mVecPlu, 57, 3)
        If strTabCmb2 = "000" Then
            strTabCmb2 = ""
        End If
        strTabCmb3 = Mid(mVecPlu, 60, 3)
        If strTabCmb3 = "000" Then
            strTabCmb3 = ""
        End If
        strTabCmb4 = Mid(mVecPlu, 63, 3)
        If strTabCmb4 = "000" Then
            strTabCmb4 = ""
        End If
    End Sub
End Class
