' Handles a PLU key chosen on the order form, above all while a combo is in progress, and keeps
' the combo state in form-level fields that every routine here reads and writes. Registrar_EnGrid3
' is the entry point. A key starting with 888 expands into a semicolon list of keys, each
' registered through Registrar_EnGrid2. Inside a combo (bolCmbMac or bolCmbCub) it walks the board
' list strVecP with the step index intM, loads each board through Cargar_NuevoTablero, enforces
' the cube count limit and, when a cube combo ends with bolPro50 set, discounts the cheapest line.
' The helpers read fixed-position fields from mVecPlu and strNomLX, fill strVecP from strNomLX887
' and rewrite position columns in three tables; Leer_VariablesCmbCub only makes sense after
' strVecP has been filled.
Imports System.Data.SqlClient
Imports DPFP
Imports M3
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors are swallowed, so on an empty grid RowCount - 1 is -1, the row lookup throws, and the
    ''' empty Catch hides it, which also skips ClearSelection.
    ''' </summary>
    Private Sub Eliminar_Selected0()
        'Quita el seleccionado del último renglón si es que fue seleccionado.
        Try
            grdCdx.Rows(grdCdx.RowCount - 1).Selected = False
            grdCdx.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enables the cube promotion and reads a two-character percentage from positions 8 and 9 of
    ''' strNomLX. For 25, decPorcProOri keeps 25 for the line label and decPorcPro becomes the
    ''' multiplier 0.75. A non-numeric or zero value leaves decPorcPro at 0 and labels it as 100, so
    ''' the discounted line is priced at zero.
    ''' </summary>
    Private Sub Asignar_bolPro50()
        bolCmbCubPro = True
        bolPro50 = True
        Try
            decPorcPro = CDec(Mid(strNomLX, 8, 2))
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
    ''' intP counts the separators, so the list has intP + 1 items, which is exactly the range the
    ''' copy loop walks; "A;B;" gives intP = 2 and entries "A", "B", "".
    ''' </summary>
    Private Sub Cargar_strVecP()
        Dim aVecP() As String
        Try
            aVecP = Split(strNomLX887, ";")
            intP = strNomLX887.Length - strNomLX887.Replace(";", "").Length
            ' Blanks indices 0 to 100 first so entries left from an earlier, longer list cannot
            ' survive into this one.
            For intI = 0 To 100
                strVecP(intI) = ""
            Next
            ' An index beyond strVecP's bounds throws, and the empty Catch keeps whatever was
            ' copied before the failure.
            For intI = 0 To intP
                strVecP(intI) = aVecP(intI)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every statement is placed in strCta right before Actualizar_Cuenta is called, so each
    ''' assignment must be followed by its call before strCta is overwritten. All three tables are
    ''' keyed by mPtr and receive the value of mPos.
    ''' </summary>
    Private Sub Actualizar_BD()
        strCta = "UPDATE PdvCta SET PdvCta_Pos = " & PreparaStr(mPos) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
        strCta = "UPDATE PdvCdx SET PdvCdx_Pos = " & PreparaStr(mPos) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
        strCta = "UPDATE PdvPag SET PdvPag_Pos = " & PreparaStr(mPos) & " WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub
    ''' <summary>
    ''' Remembers the current board in strUltTab before switching to the combo board strTabCmb, the
    ''' same save-then-load order used throughout this code.
    ''' </summary>
    Private Sub Exhibir_TableroCmb()
        bolCmb = False
        strUltTab = strCveTab
        strCveTab = strTabCmb
        Cargar_NuevoTablero()
    End Sub
    ''' <summary>
    ''' The memo dialog is modal, so mintBtnRes is read only after it closes; 1 accepts the memo
    ''' lines.
    ''' </summary>
    Private Sub Asignar_Memo()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_AsignarMemo
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        If mintBtnRes = 1 Then
            ' The loop reuses strNomLX for each memo line, so the original value is saved here and
            ' restored after the loop.
            strNomLXant = strNomLX
            For intD = 1 To 4
                Try
                    ' Up to four lines are read; a missing entry becomes "" through the Catch and
                    ' is skipped. A line "SIN SAL" reaches Asignar_GridMemo as "   *SIN SAL", with
                    ' strNomCX set to "   *".
                    strNomLX = mMemo(intD).TrimEnd
                Catch ex As Exception
                    strNomLX = ""
                End Try
                strNomCX = ""
                If strNomLX <> "" Then
                    strNomLX = "*" & strNomLX
                    strNomLX = "   " & strNomLX
                    strNomCX = "*" & strNomCX
                    strNomCX = "   " & strNomCX
                    Asignar_GridMemo()
                End If
            Next
            strNomLX = strNomLXant
        End If
    End Sub
    ''' <summary>
    ''' Reads four three-character board codes from mVecPlu at positions 54, 57, 60 and 63. A code
    ''' of "000" means no board and is stored as an empty string.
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
    Private Sub Registrar_EnGrid3()
        'Se ejecuta cuando se selecciona un plu (no un tablero).
        'Verifica si está seleccionando el plu para empaquetados (888) o para portafolio (889).
        Dim bolI As Boolean = True
        ' Reset on every call and set True only while a packaged key is being expanded.
        bolPlu888 = False
        If Mid(strPluX, 1, 3) = "888" Then
            'Verifica si se capturó la nota.
            If Val(mNot) > 1 AndAlso Mid(mVecPos, 68, 1) <> "1" Then
                Try
                    If Mid(strPluX, 1, 2) <> "88" And Mid(strPluX, 1, 2) <> "89" Then
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm0 As New frmPos_Nota
                        frm0.ShowDialog()
                        frm0.Dispose()
                        Cursor.Current = Cursors.Default
                    End If
                Catch ex As Exception
                End Try
            End If
            Cursor.Current = Cursors.WaitCursor
            bolPlu888 = True
            ' The key list comes from strNomLX with colons removed. The loop runs intP + 1 times:
            ' "A;B;C" gives intP = 2 and items 0 to 2.
            strNomLX888 = strNomLX
            Try
                strNomLX888 = Replace(strNomLX888, ":", "")
            Catch ex As Exception
            End Try
            Dim aVec() As String = Split(strNomLX888, ";")
            Try
                intP = strNomLX888.Length - strNomLX888.Replace(";", "").Length
            Catch ex As Exception
                intP = 0
            End Try
            ' Position 31 of mVecPlu sets bolMacPaq for the length of the expansion, and it is
            ' cleared again after the loop.
            If Mid(mVecPlu, 31, 1) = "1" Then
                'Macro paquete.
                bolMacPaq = True
            Else
                bolMacPaq = False
            End If
            ' Every item is registered with strModX "1", but Leer_Plu runs only for the first
            ' item. The loop stops at the first empty item, such as after a trailing ";", or once
            ' a registration leaves decPre1 at zero.
            For intMac = 0 To intP
                strPluX = aVec(intMac)
                strModX = "1"
                If intMac = 0 Then
                    Leer_Plu()
                End If
                If strPluX = "" Then Exit For
                Registrar_EnGrid2()
                If decPre1 = 0 Then Exit For
            Next
            bolMacPaq = False
            ' After an expansion the quantity is cleared and intKont is set to 1.
            intKont = 1
            strCan = ""
            lblCan.Text = strCan
            'Se requiere para cancelar el tablero de macro automático.
            bolMacPluMod = False
            Cursor.Current = Cursors.Default
        Else
            If bolCmbMac Or bolCmbCub Then
                ' Inside a combo, a non-empty key that is not five characters long is registered
                ' and counted, and no board navigation happens.
                If Len(strPluX) <> 5 And strPluX <> "" Then
                    Registrar_EnGrid2() 'Exhibe el plu de regreso en el grid.
                    Verificar_intPluCub()
                    Exit Sub
                End If
                ' Once past the first step, mVecPlu is blanked to zeros, so the flag tests at
                ' positions 22 and 40 fail and later selections take the Else branch below.
                If intM > 0 Then
                    mVecPlu = StrDup(200, "0")
                End If
                If Mid(mVecPlu, 22, 1) = "1" Or Mid(mVecPlu, 40, 1) = "1" Then 'Plu especial del portafolio (89) o de la secretaria (28).
                    Registrar_EnGrid2() 'Exhibe el plu de regreso en el grid.
                    ' A sold-out special key ends the combo only when it is not a macro combo; in
                    ' a macro combo processing continues.
                    If bolPluAgotado Then
                        If bolCmbMac = False Then
                            bolPluAgotado = False
                            bolCmbMac = False
                            bolCmbCub = False
                            Exit Sub
                        End If
                    Else
                        ' On the first step, a zero price with no cube promotion cancels the macro
                        ' combo without loading a board.
                        If intM = 0 And decPre1 = 0 And bolCmbCubPro = False Then
                            bolCmbMac = False
                            Exit Sub
                        End If
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Mid(mVecPlu, 26, 1) = "1" Then 'Exige captura al seleccionar el plu especial.
                    Else
                        If strModX = "0" AndAlso bolCmbMac = False AndAlso bolCmbCub = False Then
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            bolCmbMac = False
                            Exit Sub
                        End If
                    End If
                    ' For a cube combo the limits and promotion settings are read from strVecP
                    ' before the first board is shown.
                    If bolCmbCub Then
                        Leer_VariablesCmbCub()
                    End If
                    ' Loads the board stored for the current step, which is index 0 on the first
                    ' pass, then advances intM. mVecPlu is blanked so the next key is handled by
                    ' the step logic. intKont starts at 1 for cubes and at 0 for macros.
                    strUltTab = strCveTab
                    strCveTab = strVecP(intM)
                    Cargar_NuevoTablero()
                    intM = intM + 1
                    mVecPlu = StrDup(200, "0")
                    If bolCmbCub Then
                        intKont = 1
                    Else
                        intKont = 0
                    End If
                    Cursor.Current = Cursors.Default
                Else
                    ' An empty key takes the current step's entry without advancing. "88995" also
                    ' takes that entry but advances intM.
                    Select Case strPluX
                        Case ""
                            strPluX = strVecP(intM)
                        Case "88995"
                            strPluX = strVecP(intM)
                            intM = intM + 1
                    End Select
                    ' No entry is left for this step, so the combo ends and the combo board
                    ' strTabCmb is shown again.
                    If strPluX = "" Then
                        strCan = ""
                        lblCan.Text = strCan
                        intM = 0
                        bolCmbMac = False
                        strUltTab = strCveTab
                        strCveTab = strTabCmb
                        Cargar_NuevoTablero()
                        Exit Sub
                    End If
                    ' The key length decides the route: 3 characters is a board code to load, 5 is
                    ' a PLU, and any other length abandons the combo and returns to the initial
                    ' button.
                    Select Case Len(strPluX)
                        Case 3
                            strUltTab = strCveTab
                            strCveTab = strPluX
                            If strPluX <> "" Then
                                Cursor.Current = Cursors.WaitCursor
                                Cargar_NuevoTablero()
                                intKont = 0
                                Cursor.Current = Cursors.Default
                            Else
                                intM = 0
                                bolCmbMac = False
                                Boton_Inicial()
                            End If
                            Exit Sub
                        Case 5
                            ' A key starting with 89 on a board with nothing chosen yet (intKont
                            ' 0) is registered only in a macro combo; otherwise a message asks the
                            ' user to choose a PLU first.
                            If Mid(strPluX, 1, 2) = "89" Then
                                If intKont = 0 Then
                                    If bolCmbMac Then
                                        Registrar_EnGrid2()
                                    Else
                                        Exhibir_MsgDebSelPlu()
                                    End If
                                Else
                                    Registrar_EnGrid2()
                                End If
                            Else
                                'Verifica si el plu que se está seleccionando es un modificador (se utiliza en macro pluvedis).
                                If strModX <> "1" Then
                                    ' intKont 1 means this board already has a selection. Outside
                                    ' a cube combo only "88991" may be registered again, and any
                                    ' other key is rejected.
                                    If intKont = 1 And strPluX <> "88996" Then
                                        If bolCmbCub = False Then
                                            If strPluX <> "88991" Then
                                                'si es único, opciona 88991
                                                mMsg1 = "El plu ya fue seleccionado"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Me.ActiveControl = txtSku
                                                strCan = ""
                                                lblCan.Text = strCan
                                                txtSku.Focus()
                                            Else
                                                Registrar_EnGrid2()
                                            End If
                                        Else
                                            Try
                                                ' The quantity comes from lblCan and falls back to 1
                                                ' when the label is empty or not a number. It is
                                                ' scaled by intCanCmbCub, and "88991" adds nothing
                                                ' to the count.
                                                intCan = CInt(lblCan.Text)
                                            Catch ex As Exception
                                                intCan = 1
                                            End Try
                                            If strPluX <> "88991" Then
                                                intCan = intCan * intCanCmbCub
                                                intCanTot = intPluCub + intCan
                                            Else
                                                intCanTot = intPluCub
                                            End If
                                            ' With intPluCub 3, quantity 2, intCanCmbCub 1 and
                                            ' intMaxCub 4, the total is 5, so the message reads
                                            ' "Excede 1 de los 4 plus autorizados". Key "88998"
                                            ' over the limit shows no message.
                                            If intCanTot > intMaxCub Then
                                                If strPluX <> "88998" Then
                                                    mMsg1 = "Excede " & (intPluCub + intCan - intMaxCub).ToString & " de los " & intMaxCub.ToString & " plus autorizados"
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    Me.ActiveControl = txtSku
                                                    strCan = ""
                                                    lblCan.Text = strCan
                                                    txtSku.Focus()
                                                End If
                                            Else
                                                ' Within the limit, "88998" asks whether to finish
                                                ' the combo instead of registering. Other keys add
                                                ' their quantity to the running count, except
                                                ' "88991", and are registered.
                                                If strPluX = "88998" Then
                                                    Exhibir_MsgTerminarCmb()
                                                Else
                                                    If strPluX <> "88991" Then
                                                        intPluCub = intPluCub + intCan
                                                    End If
                                                    Registrar_EnGrid2()
                                                End If
                                            End If
                                            ' Verificar_intPluCub runs unless the combo was
                                            ' already flagged as finished; in that case the flag
                                            ' is cleared instead.
                                            If bolCmbCubFin = False Then
                                                Verificar_intPluCub()
                                                If bolCmbCubFin AndAlso bolPro50 Then
                                                    'Verifica si existe algún plu modificado.
                                                    intUlt = 0
                                                    For intPre = 0 To davCdx.Count - 1
                                                        If Mid(davCdx(intPre).Item("aVec"), 49, 1) = "1" Then
                                                            intUlt = intPre
                                                        End If
                                                    Next
                                                    intMod = 0
                                                    For intPre = intUlt To davCdx.Count - 1
                                                        If davCdx(intPre).Item("aMod") = "1" Then
                                                            intMod = intMod + 1
                                                        ElseIf Mid(davCdx(intPre).Item("aVec"), 47, 1) = "1" Then
                                                            intMod = intMod + 1
                                                        End If
                                                    Next
                                                    ' The first row after that point seeds the minimum.
                                                    ' Each later row that is not a modifier (aMod "1" or
                                                    ' aVec position 47 "1") replaces it when its aExt is
                                                    ' lower. Rows priced 50, 30 and 40 select the 30
                                                    ' row.
                                                    intPreIni = intUlt + 1
                                                    For intPre = intPreIni To davCdx.Count - 1
                                                        If intPre = intPreIni Then
                                                            If Mid(davCdx(intPre).Item("aVec"), 49, 1) = "1" Then
                                                                Continue For
                                                            Else
                                                                intPreX = intPre
                                                                Try
                                                                    decPreX = CDec(davCdx(intPre).Item("aExt"))
                                                                Catch ex As Exception
                                                                    decPreX = 0
                                                                End Try
                                                            End If
                                                        End If
                                                        If Not (davCdx(intPre).Item("aMod") = "1") Then
                                                            If Mid(davCdx(intPre).Item("aVec"), 47, 1) <> "1" Then
                                                                If decPreX > CDec(davCdx(intPre).Item("aExt")) Then
                                                                    decPreX = CDec(davCdx(intPre).Item("aExt"))
                                                                    intPreX = intPre
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    ' The cheapest line is repriced by the multiplier;
                                                    ' 30 with a 25% promotion becomes 22.50, stored as
                                                    ' formatted text in aUni2 and aExt2 and as a number
                                                    ' in aUni and aExt.
                                                    decPreX = decPreX * decPorcPro
                                                    davCdx(intPreX).Item("aUni2") = Format(decPreX, "##0.00").ToString
                                                    davCdx(intPreX).Item("aExt2") = Format(decPreX, "##0.00").ToString
                                                    davCdx(intPreX).Item("aUni") = decPreX
                                                    davCdx(intPreX).Item("aExt") = decPreX
                                                    ' Unless position 50 of mVecPlu is "1", the name
                                                    ' gets the percentage suffix, for example " (-25%)".
                                                    ' The note total is then recomputed so it matches
                                                    ' the changed line.
                                                    If Mid(mVecPlu, 50, 1) <> "1" Then
                                                        davCdx(intPreX).Item("aNomL") = davCdx(intPreX).Item("aNomL") & " (-" & Format(decPorcProOri, "##0").ToString & "%)"
                                                    End If
                                                    Calcular_TotalNota()
                                                End If
                                                ' In a cube combo the call always ends here, so the
                                                ' macro step logic below never runs for it.
                                                Exit Sub
                                            Else
                                                bolCmbCubFin = False
                                            End If
                                        End If
                                    Else
                                        ' On the first step of a macro combo the PLU is registered
                                        ' and the first board in strVecP is loaded.
                                        Select Case intM
                                            Case 0
                                                Registrar_EnGrid2() 'Exhibe el plu seleccionado en el grid.
                                                Cursor.Current = Cursors.WaitCursor
                                                strUltTab = strCveTab
                                                strCveTab = strVecP(intM)
                                                Cargar_NuevoTablero()
                                                intM = intM + 1
                                                mVecPlu = StrDup(200, "0")
                                                intKont = 0
                                                Cursor.Current = Cursors.Default
                                            Case Else
                                                strPluXA = strPluX  'Registrar_EnGrid2() limpia strPluX
                                                Registrar_EnGrid2()
                                                strPluX = strPluXA
                                                ' Without bolDiaSem the PLU is registered, but the
                                                ' step does not advance.
                                                If bolDiaSem Then
                                                Else
                                                    Exit Sub
                                                End If
                                                ' A registered PLU marks the board as used (intKont
                                                ' 1), except for "88996" and "88991". When bolExi is
                                                ' set, the board stays open.
                                                Select Case bolExi
                                                    Case False
                                                        If strPluX <> "88996" And strPluX <> "88991" Then
                                                            intKont = 1
                                                        End If
                                                    Case True
                                                        intKont = 0
                                                End Select
                                                If bolCmbMacAut Then
                                                    If bolExi = False Then
                                                        ' "88996" steps back: intM drops by 2, and after the
                                                        ' board loads it is advanced by 1, so from intM 3
                                                        ' board 1 is shown and intM ends at 2. From intM 1
                                                        ' the result is negative, so the option is refused
                                                        ' and intM is set to 1.
                                                        If strPluX = "88996" Then
                                                            intM = intM - 2
                                                            If intM < 0 Then
                                                                intKont = 0
                                                                mMsg1 = "Opción no autorizada."
                                                                mMsg1Aut = "NO  AUTORIZADO"
                                                                mintMsgAut = 0
                                                                Exhibir_Mensaje()
                                                                Me.ActiveControl = txtSku
                                                                txtSku.Focus()
                                                                intM = 1
                                                                Exit Sub
                                                            End If
                                                            intCR = 0
                                                            ' Counts the grid rows to find the last index and
                                                            ' removes that row. On an empty grid the index is -1
                                                            ' and the removal error is swallowed.
                                                            For Each row As DataGridViewRow In grdCdx.Rows
                                                                intCR = intCR + 1
                                                            Next
                                                            intCR = intCR - 1
                                                            Try
                                                                grdCdx.Rows.Remove(grdCdx.Rows(intCR))
                                                            Catch ex As Exception
                                                            End Try
                                                        End If
                                                        ' For "88991" intM does not advance, so the next
                                                        ' step loads the same entry again. An empty entry
                                                        ' means the list is exhausted, and the automatic
                                                        ' macro returns to the combo board.
                                                        strUltTab = strCveTab
                                                        strCveTab = strVecP(intM)
                                                        If strCveTab <> "" Then
                                                            strPluXA = strPluX  'Cargar_NuevoTablero() limpia strPluX
                                                            Cargar_NuevoTablero()
                                                            strPluX = strPluXA
                                                            If strPluX = "88991" Then
                                                            Else
                                                                intM = intM + 1
                                                            End If
                                                            intKont = 0
                                                        Else
                                                            strPluX = ""
                                                            strCan = ""
                                                            lblCan.Text = strCan
                                                            intM = 0
                                                            bolCmbMacAut = False
                                                            bolCmbMac = False
                                                            strUltTab = strCveTab
                                                            strCveTab = strTabCmb
                                                            Cargar_NuevoTablero()
                                                        End If
                                                    End If
                                                Else
                                                    ' Stepping back with "88996" is accepted only in an
                                                    ' automatic macro combo.
                                                    If strPluX = "88996" Then
                                                        mMsg1 = "Opción no autorizada"
                                                        mMsg1Aut = "NO  AUTORIZADO" & "  -  " & "Sólo en combo macro automático"
                                                        mintMsgAut = 0
                                                        Exhibir_Mensaje()
                                                        Me.ActiveControl = txtSku
                                                        txtSku.Focus()
                                                        Exit Sub
                                                    End If
                                                End If
                                                ' Cleared so the next selection starts with bolExi
                                                ' off.
                                                bolExi = False
                                        End Select
                                    End If
                                Else
                                    Registrar_EnGrid2()
                                End If
                            End If
                            Exit Sub
                        Case Else
                            ' A key whose length is neither 3 nor 5 resets the step index and
                            ' returns to the initial button.
                            intM = 0
                            bolCmbMac = False
                            Boton_Inicial()
                            Exit Sub
                    End Select
                End If
            Else
                ' Outside any combo the PLU is just registered.
                Registrar_EnGrid2() 'Exhibe el plu seleccionado en el grid.
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the cube settings from entries 1 to 8 of strVecP; entry 0 is the first board, loaded
    ''' separately. The numeric fields use implicit conversion, so an empty or non-numeric entry
    ''' throws and falls back to 0, and the text fields fall back to "".
    ''' </summary>
    Private Sub Leer_VariablesCmbCub()
        Try
            intMaxCub = strVecP(1)
        Catch ex As Exception
            intMaxCub = 0
        End Try
        ' Keeps a copy of the maximum read for this combo alongside intMaxCub.
        intMaxCubX = intMaxCub
        Try
            strPluPro = strVecP(2)
        Catch ex As Exception
            strPluPro = ""
        End Try
        Try
            mdecCmbCub = strVecP(3)
        Catch ex As Exception
            mdecCmbCub = 0
        End Try
        Try
            strPromo = strVecP(4).Trim
        Catch ex As Exception
            strPromo = ""
        End Try
        Try
            strPluPro2 = strVecP(5)
        Catch ex As Exception
            strPluPro2 = ""
        End Try
        Try
            strPluPro3 = strVecP(6)
        Catch ex As Exception
            strPluPro3 = ""
        End Try
        Try
            strPluPro4 = strVecP(7)
        Catch ex As Exception
            strPluPro4 = ""
        End Try
        Try
            strPluPro5 = strVecP(8)
        Catch ex As Exception
            strPluPro5 = ""
        End Try
    End Sub
End Class
