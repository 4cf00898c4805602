' Registers each code entered at the point of sale on the order, and chooses among three paths. A
' code beginning with 888 expands into a semicolon-separated list of codes that are registered one
' by one. While bolCmbMac or bolCmbCub is set, codes drive a step-by-step combo that walks through
' the board keys in strVecP using intM and intKont; otherwise the code is registered directly.
' Order lines are added through Registrar_EnGrid2 and promotion lines through Registra_Grid. When
' a bolCmbCub combo starts, Leer_VariablesCmbCub loads its limit and promotion codes from strVecP,
' and Verificar_intPluCub closes the combo once intPluCub reaches that limit and sets
' bolCmbCubFin, after which Registrar_EnGrid3 may discount the cheapest eligible line.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides how the code in strPluX is registered, reading and updating intM (index of the next
    ''' board key in strVecP), intKont, the mVecPlu flags and the combo flags, so it expects
    ''' strPluX, strModX and mVecPlu to be set for the entered code before each call.
    ''' </summary>
    Private Sub Registrar_EnGrid3()

        Dim bolRegOk As Boolean
        Dim vecVar() As String

        bolRegOk = True
        bolPlu888 = False
        ' A code starting with 888 is expanded: strNomLX is taken as the list of codes, separated
        ' by semicolons.
        If mid(strPluX, 1, 3) = "888" Then
            ' The frmPos_Nota dialog is shown modally only when Val(mNot) is above 1 and the flag
            ' at position 68 of mVecPos is not 1, and it is disposed as soon as it closes.
            If Val(mNot) > 1 Then
                If mid(mVecPos, 68, 1) <> "1" Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Dim i As New frmPos_Nota
                    i.ShowDialog()
                    i.Dispose()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            bolPlu888 = True
            strNomLX888 = strNomLX
            Try
                ' Colons are stripped before splitting so they never end up inside a code.
                strNomLX888 = Replace(strNomLX888, ":", "")
            Catch ex As Exception
            End Try
            vecVar = Split(strNomLX888, ";")
            Try
                ' intP counts the semicolons by comparing lengths, so Split yields intP + 1 pieces
                ' and vecVar(intP) is always in range; for example "A;B;" gives intP = 2 and
                ' pieces A, B and an empty one, and the loop stops at the empty one.
                intP = strNomLX888.Length - strNomLX888.Replace(";", "").Length
            Catch ex As Exception
                intP = 0
            End Try
            ' bolMacPaq mirrors flag 31 of mVecPlu and is cleared right after the loop, so it
            ' holds only while the list is being registered.
            If mid(mVecPlu, 31, 1) = "1" Then
                bolMacPaq = True
            Else
                bolMacPaq = False
            End If
            For intMac = 0 To intP
                strPluX = vecVar(intMac)
                strModX = "1"
                ' Leer_Plu runs only for the first piece, and every piece is registered with
                ' strModX forced to 1.
                If intMac = 0 Then
                    Leer_Plu()
                End If
                If strPluX = "" Then
                    Exit For
                End If
                Registrar_EnGrid2()
                ' A zero decPre1 after registering stops the expansion, so the remaining pieces
                ' are not added.
                If decPre1 = 0 Then
                    Exit For
                End If
            Next
            ' After the expansion the quantity display is cleared and intKont is left at 1.
            bolMacPaq = False
            intKont = 1
            strCan = ""
            lblCan.Text = strCan
            bolMacPluMod = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ElseIf bolCmbMac = True Or bolCmbCub = True Then
            ' In combo mode, any non-empty code that is not 5 characters long is registered
            ' directly, and the combo limit is then checked.
            If Len(strPluX) <> 5 And strPluX <> "" Then
                Registrar_EnGrid2()
                Verificar_intPluCub()
                Exit Sub
            End If
            ' From the second step on, mVecPlu is blanked to 200 zeros, so the flag test below can
            ' pass only on the first step (intM = 0) and later codes go to the board-sequence
            ' branch.
            If intM > 0 Then
                mVecPlu = StrDup(200, "0")
            End If
            ' First-step branch: the code that opened the combo is registered, then the first
            ' board key strVecP(0) is opened.
            If mid(mVecPlu, 22, 1) = "1" Or mid(mVecPlu, 40, 1) = "1" Then 'Plu promocion dia de la semana or plu existencias
                Registrar_EnGrid2()
                ' With no price on the first step and no bolCmbCubPro, the combo is dropped; when
                ' bolPluAgotado is set, the combo is abandoned only if bolCmbMac has been cleared,
                ' and then all three flags are reset.
                If bolPluAgotado = False Then
                    If intM = 0 And decPre1 = 0 And bolCmbCubPro = False Then
                        bolCmbMac = False
                        Exit Sub
                    End If
                Else
                    If bolCmbMac = False Then
                        bolPluAgotado = False
                        bolCmbMac = False
                        bolCmbCub = False
                        Exit Sub
                    End If
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Without flag 26, an option code (strModX = 0) ends the step and returns focus to
                ' txtSku once neither combo flag is set.
                If mid(mVecPlu, 26, 1) <> "1" Then 'plu movimiento
                    If strModX = "0" Then 'plu opcion
                        If bolCmbMac = False Then
                            If bolCmbCub = False Then
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                bolCmbMac = False
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' The bolCmbCub limits are loaded before the board changes because the later steps
                ' compare intPluCub with intMaxCub.
                If bolCmbCub = True Then
                    Leer_VariablesCmbCub()
                End If
                strUltTab = strCveTab
                ' intM is 0 here, so the first board key is opened and intM then points at the
                ' next one; intKont starts at 1 for bolCmbCub, which lets the counted-quantity
                ' path run on that board, and at 0 for bolCmbMac.
                strCveTab = strVecP(intM)
                Cargar_NuevoTablero()
                intM = intM + 1
                mVecPlu = StrDup(200, "0")
                If bolCmbCub = True Then
                    intKont = 1
                Else
                    intKont = 0
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                ' An empty code takes the current board key; 88995 does the same and also moves
                ' intM forward, but only when intKont is not 0, otherwise a message asks for a
                ' selection first.
                Select Case strPluX
                    Case ""
                        strPluX = strVecP(intM)
                    Case "88995"
                        If intKont = 0 Then
                            Exhibir_MsgDebSelPlu()
                            Exit Sub
                        End If
                        strPluX = strVecP(intM)
                        intM = intM + 1
                End Select
                ' An empty value here means strVecP has no key at intM, so the sequence is over:
                ' the combo ends and the strTabCmb board is reloaded.
                If strPluX = "" Then
                    strCan = ""
                    lblCan.Text = strCan
                    intM = 0
                    bolCmbMac = False
                    strUltTab = strCveTab
                    strCveTab = strTabCmb
                    Cargar_NuevoTablero()
                    GoTo Salir
                Else
                    ' Codes taken from strVecP can be 3 characters long; those are board keys and
                    ' simply open that board with intKont reset to 0.
                    Select Case Len(strPluX)
                        Case 3
                            strUltTab = strCveTab
                            strCveTab = strPluX
                            If strPluX <> "" Then
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                Cargar_NuevoTablero()
                                intKont = 0
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Else
                                intM = 0
                                bolCmbMac = False
                                Boton_Inicial()
                            End If
                        Case 5
                            ' Codes starting with 89 need intKont to be non-zero, unless bolCmbMac
                            ' is on, in which case they are registered and the step ends.
                            If Mid(strPluX, 1, 2) = "89" Then
                                If intKont = 0 Then
                                    If bolCmbMac = True Then
                                        Registrar_EnGrid2()
                                        GoTo Salir
                                    End If
                                    Exhibir_MsgDebSelPlu()
                                    Exit Sub
                                End If
                                Registrar_EnGrid2()
                            Else
                                ' strModX = 1 codes are registered with no combo bookkeeping.
                                If strModX = "1" Then
                                    Registrar_EnGrid2()
                                Else
                                    ' With intKont = 1 a second regular code is refused in a
                                    ' bolCmbMac combo, while 88991 passes and is registered.
                                    If intKont = 1 And strPluX <> "88996" Then
                                        If bolCmbCub = False Then
                                            If strPluX <> "88991" Then
                                                mMsg1 = "El plu ya fue seleccionado"
                                                mMsg1Aut = "NO  AUTORIZADO"
                                                mintMsgAut = 0
                                                Exhibir_Mensaje()
                                                Me.ActiveControl = txtSku
                                                strCan = ""
                                                lblCan.Text = strCan
                                                txtSku.Focus()
                                                Exit Sub
                                            End If
                                            Registrar_EnGrid2()
                                        Else
                                            Try
                                                ' The multiplier comes from lblCan, and an empty or
                                                ' non-numeric label falls back to 1; except for
                                                ' 88991 it is scaled by intCanCmbCub and added to
                                                ' intPluCub to test the limit, while 88991 tests the
                                                ' current count alone.
                                                intCan = CInt(lblCan.Text)
                                            Catch ex As Exception
                                                intCan = 1
                                            End Try
                                            If strPluX <> "88991" Then
                                                intCan = intCan * intCanCmbCub
                                                intCanTot = intPluCub + CDbl(intCan)
                                            Else
                                                intCanTot = intPluCub
                                            End If
                                            ' Example: intPluCub 4, label 2, intCanCmbCub 1 and
                                            ' intMaxCub 5 give intCanTot 6, so the message reports
                                            ' an excess of 1 out of 5 and nothing is registered;
                                            ' 88998 over the limit registers nothing and shows no
                                            ' message.
                                            If intCanTot > intMaxCub Then
                                                If strPluX <> "88998" Then
                                                    mMsg1 = "Excede " & (intPluCub + CDbl(intCan) - intMaxCub).ToString & " de los " & intMaxCub.ToString & " plus autorizados"
                                                    mMsg1Aut = "NO  AUTORIZADO"
                                                    mintMsgAut = 0
                                                    Exhibir_Mensaje()
                                                    Me.ActiveControl = txtSku
                                                    strCan = ""
                                                    lblCan.Text = strCan
                                                    txtSku.Focus()
                                                End If
                                            Else
                                                ' Within the limit, 88998 asks to finish through
                                                ' Exhibir_MsgTerminarCmb, and other codes are
                                                ' registered, with every code except 88991 added to
                                                ' intPluCub.
                                                If strPluX = "88998" Then
                                                    Exhibir_MsgTerminarCmb()
                                                Else
                                                    If strPluX <> "88991" Then
                                                        intPluCub = intPluCub + CDbl(intCan)
                                                    End If
                                                    Registrar_EnGrid2()
                                                End If
                                            End If
                                            ' If bolCmbCubFin is False, the limit is checked
                                            ' again; when Verificar_intPluCub closes the combo and
                                            ' bolPro50 is set, a percentage discount is applied to
                                            ' one davCdx row. If bolCmbCubFin was already True, it
                                            ' is only reset.
                                            If bolCmbCubFin = False Then
                                                Verificar_intPluCub()
                                                If bolCmbCubFin = True Then
                                                    If bolPro50 = True Then
                                                        ' intUlt becomes the index of the last davCdx row
                                                        ' whose aVec has flag 49, or 0 when no row has it,
                                                        ' and the discount looks only at rows after it.
                                                        intUlt = 0
                                                        For intPre = 0 To davCdx.Count - 1
                                                            If mid(davCdx(intPre)("aVec"), 49, 1) = "1" Then
                                                                intUlt = intPre
                                                            End If
                                                        Next
                                                        ' intMod counts the rows from intUlt onward that are
                                                        ' marked by aMod = 1 or by flag 47.
                                                        intMod = 0
                                                        For intPre = intUlt To davCdx.Count - 1
                                                            If davCdx(intPre)("aMod") = "1" Then
                                                                intMod = intMod + 1
                                                            Else
                                                                If mid(davCdx(intPre)("aVec"), 47, 1) = "1" Then
                                                                    intMod = intMod + 1
                                                                End If
                                                            End If
                                                        Next
                                                        ' The first row after intUlt seeds the candidate
                                                        ' with its aExt, or 0 if that does not parse, unless
                                                        ' it carries flag 49. Rows with aMod = 1 or flag 47
                                                        ' are never candidates, and the lowest aExt among
                                                        ' the rest wins, so the cheapest eligible line is
                                                        ' discounted.
                                                        intPreIni = intUlt + 1
                                                        For intPre = intPreIni To davCdx.Count - 1
                                                            If intPre = intPreIni Then
                                                                If mid(davCdx(intPre)("aVec"), 49, 1) = "1" Then
                                                                    Continue For
                                                                Else
                                                                    intPreX = intPre
                                                                    Try
                                                                        decPreX = CDec(davCdx(intPre)("aExt"))
                                                                    Catch ex As Exception
                                                                        decPreX = 0
                                                                    End Try
                                                                End If
                                                            End If
                                                            If davCdx(intPre)("aMod") <> "1" Then
                                                                If mid(davCdx(intPre)("aVec"), 47, 1) <> "1" Then
                                                                    If decPreX > CDec(davCdx(intPre)("aExt")) Then
                                                                        decPreX = CDec(davCdx(intPre)("aExt"))
                                                                        intPreX = intPre
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                        ' Example: eligible aExt values 120, 80 and 95 with
                                                        ' decPorcPro 0.5 select the 80 row and set its unit
                                                        ' and extended prices to 40, written as 40.00 in the
                                                        ' text columns.
                                                        decPreX = decPreX * decPorcPro
                                                        davCdx(intPreX)("aUni2") = Format(decPreX, "##0.00").ToString
                                                        davCdx(intPreX)("aExt2") = Format(decPreX, "##0.00").ToString
                                                        davCdx(intPreX)("aUni") = decPreX
                                                        davCdx(intPreX)("aExt") = decPreX
                                                        ' Unless flag 50 of mVecPlu is set, the line name
                                                        ' gets a suffix from decPorcProOri with no decimals,
                                                        ' so 50 gives " (-50%)"; the note total is then
                                                        ' recalculated.
                                                        If Mid(mVecPlu, 50, 1) <> "1" Then
                                                            davCdx(intPreX)("aNomL") = davCdx(intPreX)("aNomL") & " (-" & Format(decPorcProOri, "##0").ToString & "%)"
                                                        End If
                                                        Calcular_TotalNota()
                                                    End If
                                                End If
                                                GoTo Salir
                                            Else
                                                bolCmbCubFin = False
                                            End If

                                        End If
                                    Else
                                        ' Here intKont is not 1 or the code is 88996. On the first
                                        ' step (intM = 0) the code is registered and the first
                                        ' board key is opened.
                                        Select Case intM
                                            Case 0
                                                Registrar_EnGrid2()
                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                                strUltTab = strCveTab
                                                strCveTab = strVecP(intM)
                                                Cargar_NuevoTablero()
                                                intM = intM + 1
                                                mVecPlu = StrDup(200, "0")
                                                intKont = 0
                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                GoTo Salir
                                            Case Else
                                                ' strPluX is saved and restored around
                                                ' Registrar_EnGrid2 so the checks below still test
                                                ' the code as entered.
                                                strPluXA = strPluX
                                                Registrar_EnGrid2()
                                                strPluX = strPluXA
                                                ' When bolDiaSem is False, the step ends right after
                                                ' registering. Otherwise bolExi sets intKont: True
                                                ' clears it, and False sets it to 1 unless the code
                                                ' is 88996 or 88991.
                                                If bolDiaSem = False Then
                                                    GoTo Salir
                                                End If
                                                Select Case bolExi
                                                    Case True
                                                        intKont = 0
                                                    Case False
                                                        If strPluX <> "88996" And strPluX <> "88991" Then
                                                            intKont = 1
                                                        End If
                                                End Select
                                                ' With bolCmbMacAut, the next board opens
                                                ' automatically when bolExi is False. 88996 steps
                                                ' back by lowering intM by 2, so reloading
                                                ' strVecP(intM) and incrementing shows the previous
                                                ' board; for example intM 3, with strVecP(2)
                                                ' showing, becomes 1, then strVecP(1) is loaded and
                                                ' intM ends at 2.
                                                If bolCmbMacAut = True Then
                                                    If bolExi = False Then
                                                        If strPluX = "88996" Then
                                                            intM = intM - 2
                                                            ' From the first board intM would drop to -1, so the
                                                            ' step back is refused and intM is set to 1, its
                                                            ' value after strVecP(0) was opened.
                                                            If intM < 0 Then
                                                                intKont = 0
                                                                mMsg1 = "Opción no autorizada"
                                                                mMsg1Aut = "NO  AUTORIZADO"
                                                                mintMsgAut = 0
                                                                Exhibir_Mensaje()
                                                                Me.ActiveControl = txtSku
                                                                txtSku.Focus()
                                                                intM = 1
                                                                GoTo Salir
                                                            End If
                                                            ' On a step back the last grid row is removed; the
                                                            ' loop count gives the last index, and a failure,
                                                            ' such as on an empty grid, is ignored.
                                                            intCR = 0
                                                            For Each r As DataGridViewRow In grdCdx.Rows
                                                                intCR = intCR + 1
                                                            Next
                                                            intCR = intCR - 1
                                                            Try
                                                                grdCdx.Rows.Remove(grdCdx.Rows(intCR))
                                                            Catch ex As Exception
                                                            End Try

                                                        End If
                                                        strUltTab = strCveTab
                                                        strCveTab = strVecP(intM)
                                                        ' A non-empty next key opens that board, and 88991
                                                        ' leaves intM unchanged so the same position is used
                                                        ' again. An empty key ends the automatic combo and
                                                        ' returns to strTabCmb.
                                                        If strCveTab <> "" Then
                                                            strPluXA = strPluX
                                                            Cargar_NuevoTablero()
                                                            strPluX = strPluXA
                                                            If strPluX <> "88991" Then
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
                                                            GoTo Salir
                                                        End If
                                                    End If
                                                Else
                                                    ' Without bolCmbMacAut, 88996 is refused with a
                                                    ' message.
                                                    If strPluX = "88996" Then
                                                        mMsg1 = "Opción no autorizada"
                                                        mMsg1Aut = "NO  AUTORIZADO  -  Sólo en combo macro automático"
                                                        mintMsgAut = 0
                                                        Exhibir_Mensaje()
                                                        Me.ActiveControl = txtSku
                                                        txtSku.Focus()
                                                        GoTo Salir
                                                    End If
                                                End If
                                                ' bolExi is cleared so the next step starts with it
                                                ' False unless it is set again.
                                                bolExi = False
                                        End Select
                                    End If
                                End If
                            End If
                        ' Any other code length abandons the combo and restores the initial
                        ' buttons through Boton_Inicial.
                        Case Else
                            intM = 0
                            bolCmbMac = False
                            Boton_Inicial()
                            GoTo Salir
                    End Select
                End If
            End If
        Else
            ' Outside combos and 888 lists the code is registered as entered.
            Registrar_EnGrid2()
        End If
Salir:
    End Sub

    ''' <summary>
    ''' Loads the bolCmbCub settings from strVecP: index 1 is the limit intMaxCub (copied to
    ''' intMaxCubX), 2, 5 and 6 are the promotion codes, 3 is mdecCmbCub and 4 is the trimmed text
    ''' strPromo; index 0 is the first board key. A missing or unparseable entry becomes 0 or an
    ''' empty string.
    ''' </summary>
    Private Sub Leer_VariablesCmbCub()

        Try
            intMaxCub = CInt(strVecP(1))
        Catch ex As Exception
            intMaxCub = 0
        End Try
        intMaxCubX = intMaxCub
        Try
            strPluPro = strVecP(2)
        Catch ex As Exception
            strPluPro = ""
        End Try
        Try
            mdecCmbCub = CDec(strVecP(3))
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

    End Sub

    ''' <summary>
    ''' Closes the bolCmbCub combo once intPluCub reaches intMaxCub and does nothing below that, so
    ''' an intMaxCub of 0 closes it at once. In a bolCmbCubPro combo the close waits for 88998, and
    ''' any other code returns without resetting anything.
    ''' </summary>
    Private Sub Verificar_intPluCub()

        If intPluCub >= intMaxCub Then
            If bolCmbCubPro = True Then
                If strPluX = "88998" Then
                    If bolPro50 = False Then
                        ' With bolPro50 off and strPluPro set, up to three promotion codes are
                        ' added in the order strPluPro, strPluPro2, strPluPro3, stopping at the
                        ' first empty one. Each is read with Leer_Plu, then forced to quantity 1
                        ' and zero price, with its name indented by three spaces and followed by
                        ' strPromo.
                        If strPluPro <> "" Then
                            strPluX = strPluPro
                            Leer_Plu()
                            strNomLX = "   " & strNomLX & " " & strPromo
                            strNomCX = "   " & strNomCX & " " & strPromo
                            decCanX = 1
                            decUniX = 0
                            decExtX = 0
                            strCanX = "1"
                            strUniX = ""
                            strExtX = ""
                            Registra_Grid()
                            If strPluPro2 <> "" Then
                                strPluX = strPluPro2
                                Leer_Plu()
                                strNomLX = "   " & strNomLX & " " & strPromo
                                strNomCX = "   " & strNomCX & " " & strPromo
                                decCanX = 1
                                decUniX = 0
                                decExtX = 0
                                strCanX = "1"
                                strUniX = ""
                                strExtX = ""
                                Registra_Grid()
                                If strPluPro3 <> "" Then
                                    strPluX = strPluPro3
                                    Leer_Plu()
                                    strNomLX = "   " & strNomLX & " " & strPromo
                                    strNomCX = "   " & strNomCX & " " & strPromo
                                    decCanX = 1
                                    decUniX = 0
                                    decExtX = 0
                                    strCanX = "1"
                                    strUniX = ""
                                    strExtX = ""
                                    Registra_Grid()
                                End If
                            End If
                            ' bolNvoReg is set only when strPluPro was added.
                            bolNvoReg = True
                        End If
                    End If
                Else
                    Exit Sub
                End If
            End If
            ' Every combo counter, limit and promotion code is reset, and the strTabCmb board is
            ' reloaded unless bolExhCta is set. bolCmbCubFin True tells Registrar_EnGrid3 that the
            ' combo has just closed, which triggers its bolPro50 discount.
            intM = 0
            strCan = ""
            lblCan.Text = strCan
            bolCmbCub = False
            bolCmbCubPro = False
            intPluCub = 0
            intMaxCub = 0
            strPluPro = ""
            strPluPro2 = ""
            strPluPro3 = ""
            strUltTab = strCveTab
            strCveTab = strTabCmb
            If bolExhCta = False Then
                Cargar_NuevoTablero()
            End If
            bolCmbCubFin = True
        End If

    End Sub

End Class
