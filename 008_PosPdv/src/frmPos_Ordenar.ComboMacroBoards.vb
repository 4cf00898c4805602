' Handles the entries a cashier makes while stepping through a combo or macro board sequence on
' the order screen, plus helpers for line values, prices, taxes, employee lookup and on-screen
' messages. Proceso_CmbMacCan walks the step strings in strVecP with intKVec as the step index and
' intKPlu as the count of items chosen in the current step. It swaps boards through strCveTab,
' strCveTabAnt and strCveTabOri and calls Cargar_NuevoTablero. Chosen items go through
' Asignar_variables and Registra_Grid into grdCdx. Most helpers share state only through
' form-level fields, so the order in which they set and read those fields matters.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports DPFP
Imports System.IO.Ports
Imports System.Math
Imports System.Text
Imports System.Security.Cryptography
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode

Partial Public Class frmPos_Ordenar
    Inherits Form

#Region "Nuevas Rutinas" '2021
    ''' <summary>
    ''' Runs only while bolCmbMacCan is set. Each strVecP entry packs chars 1-3 as the board key,
    ''' 4-5 as how many leading items are free (intPluSp) and 6-7 as the item limit (intPluMax). An
    ''' index past the array or a short string throws inside the Try blocks and falls back to "" or
    ''' 0, and an empty board key ends the sequence.
    ''' </summary>
    Private Sub Proceso_CmbMacCan()
        If bolCmbMacCan Then
            If strPluX = "88997" Then
                Exit Sub
            End If

            ' Any 89xx key jumps to the alternate board and remembers the current one so that
            ' 88991 can come back to it.
            If Mid(strPluX, 1, 2) = "89" Then
                strCveTabAnt = strCveTab
                strCveTab = strTabAltX
                Cargar_NuevoTablero()
                Exit Sub
            End If

            ' 88991 returns from the alternate board: with items still to pick (or intKPlu over
            ' the limit) it reloads the saved board, and when the limit is exactly reached it
            ' advances to the next step.
            If strPluX = "88991" Then
                If intKPlu <= intPluMax Then
                    If intKPlu < intPluMax Then
                        strCveTab = strCveTabAnt
                        Cargar_NuevoTablero()
                    ElseIf intKPlu = intPluMax Then
                        intKVec = intKVec + 1
                        intKPlu = 0
                        Try
                            strCveTab = Mid(strVecP(intKVec), 1, 3)
                        Catch ex As Exception
                            strCveTab = ""
                        End Try
                        If strCveTab <> "" Then
                            Cargar_NuevoTablero()
                            intKPlu = 0
                        Else
                            ' No step left: draw the separator line, reset both counters and
                            ' reload the board the sequence started from.
                            bolCmbMacCan = False
                            Agregar_Rayita()
                            intKPlu = 0
                            intKVec = 0
                            strCveTab = strCveTabOri    'Volver al original es aqui cuando es comando cancelar
                            Cargar_NuevoTablero()
                        End If
                    End If
                    Exit Sub
                Else
                    strCveTab = strCveTabAnt
                    Cargar_NuevoTablero()
                    Exit Sub
                End If
            Else
                ' Re-reads the current step's fields on every entry, so intPluSp and intPluMax
                ' always match intKVec.
                Try
                    strCveTab = Mid(strVecP(intKVec), 1, 3)  '45555
                Catch ex As Exception
                    strCveTab = ""
                End Try
                Try
                    intPluSp = Mid(strVecP(intKVec), 4, 2)  '45555
                Catch ex As Exception
                    intPluSp = 0
                End Try

                Try
                    intPluMax = Mid(strVecP(intKVec), 6, 2) '45555
                Catch ex As Exception
                    intPluMax = 0
                End Try

                If Mid(mVecPos, 30, 1) = "1" Then
                    Asignar_PrecioTipo()
                End If

                ' 88992 and 88995 are commands, not items. Every path under 88992 and 88995 leaves
                ' before anything is added to the grid.
                Select Case strPluX
                    Case "88992"
                        Select Case Mid(mVecEmp, 58, 1) = "1"
                            Case "0"
                                Exhibir_MsgOpcNoAutorizada() '20231108
                                ActiveControl = txtSku
                                Exit Sub
                            Case "1"
                                If grdCdx.RowCount > 0 Then
                                    Asignar_Memo()
                                    Posicionar_UltimoRenglon()
                                Else
                                    mMsg1 = "La cuenta no tiene plus registrados"
                                    mMsg1Aut = "NO  AUTORIZADO"
                                    mintMsgAut = 0
                                    Exhibir_Mensaje()
                                    ActiveControl = txtSku
                                End If
                                Exit Sub
                        End Select
                    Case "88995" 'Cancel
                        ' Cancel skips the rest of the current step without adding anything and
                        ' loads the next step's board, or ends the sequence if there is none.
                        intKVec = intKVec + 1

                        Try
                            strCveTab = Mid(strVecP(intKVec), 1, 3)  '45555
                        Catch ex As Exception
                            strCveTab = ""
                        End Try
                        If strCveTab <> "" Then
                            Cargar_NuevoTablero()
                            intKPlu = 0
                        Else
                            bolCmbMacCan = False
                            Agregar_Rayita()
                            intKPlu = 0
                            intKVec = 0
                            strCveTab = strCveTabOri    'Volver al original es aqui cuando es tecla cancelar y se encuentra ya el fin del tablero
                            Cargar_NuevoTablero()
                        End If
                        Exit Sub
                    Case Else
                        Try
                            strPluX = strPluX.Trim()
                        Catch ex As Exception
                        End Try
                        ' A one to three character entry is taken as a partial code: the catalog
                        ' picker runs and its selection in mPlu replaces strPluX.
                        Select Case Len(strPluX)
                            Case 1, 2, 3
                                mPlu = strPluX
                                Exhibir_CatalogoPlus()
                                strPluX = mPlu
                        End Select
                        ' Modifiers (88 prefix, strModX "1" or flag 24 of strVecPlu) do not count
                        ' toward the step limit, except 8895 prize codes, which do.
                        If Not (Mid(strPluX, 1, 2) = "88" Or strModX = "1" Or Mid(strVecPlu, 24, 1) = "1") Then
                            intKPlu = intKPlu + 1
                        Else
                            If Mid(strPluX, 1, 4) = "8895" Then
                                intKPlu = intKPlu + 1
                            End If
                        End If
                End Select

                ' Non-prize modifiers are added as indented lines and the procedure exits before
                ' the step count logic below.
                If Mid(strPluX, 1, 2) = "88" Or strModX = "1" Or Mid(strVecPlu, 24, 1) = "1" Then
                    If Mid(strPluX, 1, 4) <> "8895" Then
                        Validar_ConSin()
                        ' 88990, or flag 51 of mVecPlu, asks for free-text modifier wording;
                        ' mintBtnRes = 0 means the dialog was dismissed and nothing is added.
                        If strPluX = "88990" Or Mid(mVecPlu, 51, 1) = "1" Then
                            Cursor.Current = Cursors.WaitCursor
                            Dim modabi As New frmPos_ModificadorAbierto
                            modabi.ShowDialog()
                            modabi.Dispose()
                            Cursor.Current = Cursors.Default
                            If mintBtnRes = 0 Then
                                ActiveControl = txtSku
                                txtSku.Focus()
                                Exit Sub
                            Else
                                strNomLX = mModAbi
                                strNomCX = mModAbi
                            End If
                        End If
                        ' A con/sin prefix (set by Validar_ConSin) is not added on its own; it
                        ' waits in strNomMod to be joined to the next modifier's name.
                        If bolMod Then
                            Exit Sub
                        End If
                        Asignar_variables()
                        If Len(strNomMod) = 0 Then
                            strNomLX = "   " & strNomLX
                            strNomCX = "   " & strNomCX
                        Else
                            strNomLX = "   " & strNomMod & " " & strNomLX
                            strNomCX = "   " & strNomMod & " " & strNomCX
                        End If
                        Registra_Grid()
                        Posicionar_UltimoRenglon()
                        strNomMod = ""
                        Exit Sub
                    End If
                End If
                bol8895 = False
                ' A prize code is replaced by the PLU stored for the weekday in intDw, five
                ' characters per day in mVecPlu, for example Tuesday (2) reads chars 71-75.
                If Len(strPluX) = 5 Then    '45555
                    If Mid(strPluX, 1, 4) = "8895" Then
                        bol8895 = True 'Es PLU de Premio
                        Select Case intDw
                            Case 0
                                strPluX = Mid(mVecPlu, 96, 5)   'Dia de la Semana
                            Case 1
                                strPluX = Mid(mVecPlu, 66, 5)   'Lunes
                            Case 2
                                strPluX = Mid(mVecPlu, 71, 5)   'Martes
                            Case 3
                                strPluX = Mid(mVecPlu, 76, 5)   'Miercoles
                            Case 4
                                strPluX = Mid(mVecPlu, 81, 5)   'Jueves
                            Case 5
                                strPluX = Mid(mVecPlu, 86, 5)   'Viernes
                            Case 6
                                strPluX = Mid(mVecPlu, 91, 5)   'Sabado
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
                            Exit Sub
                        End If
                        ' Flag 5 of mVecPlu marks the resolved PLU as cancelled, so it is reported
                        ' as sold out instead.
                        If Mid(mVecPlu, 5, 1) = "1" Then 'Si esta cancelado
                            Msg_PluAgotado()
                            Exit Sub
                        End If
                    End If
                End If

                ' Items up to intPluSp are forced to price 0. For example, with intPluSp = 1 and
                ' intPluMax = 2 the first item is added at 0.00 and the second at its catalog
                ' price, after which the step is complete.
                If intKPlu <= intPluMax Then
                    If intKPlu <= intPluSp Then
                        decPre1 = 0
                    End If
                    Asignar_variables()
                    strNomLX = "   " & strNomLX
                    strNomCX = "   " & strNomCX
                    Registra_Grid()
                    Posicionar_UltimoRenglon()
                    ' Keeps the grid row of the step's first item in intKVecK, indexed by step.
                    If intKPlu = 1 Then
                        intKVecK(intKVec) = davCdx.Count - 1
                    End If
                    ' Reaching the limit either opens the step's alternate board or moves to the
                    ' next step; below the limit, only the alternate board is opened, if one is
                    ' set.
                    If intKPlu = intPluMax Then
                        If strTabAltX <> "" Then
                            strCveTabAnt = strCveTab
                            strCveTab = strTabAltX
                            Cargar_NuevoTablero()
                        Else
                            intKVec = intKVec + 1
                            Try
                                strCveTab = Mid(strVecP(intKVec), 1, 3)
                            Catch ex As Exception
                                strCveTab = ""
                            End Try
                            If strCveTab <> "" Then
                                Cargar_NuevoTablero()
                                intKPlu = 0
                            Else
                                bolCmbMacCan = False
                                Agregar_Rayita()
                                intKPlu = 0
                                intKVec = 0
                                strCveTab = strCveTabOri    'Volver al original es aqui cuando es ultimo renglon
                                Cargar_NuevoTablero()
                            End If
                        End If
                    Else
                        If strTabAltX <> "" Then
                            strCveTabAnt = strCveTab
                            strCveTab = strTabAltX
                            Cargar_NuevoTablero()
                        End If
                    End If
                Else
                    ' The count is already over the limit: the item is not added and the sequence
                    ' moves to the next step.
                    intKVec = intKVec + 1
                    intKPlu = 0
                    Try
                        strCveTab = Mid(strVecP(intKVec), 1, 3) '45555
                    Catch ex3 As Exception
                        strCveTab = ""
                    End Try
                    If strCveTab <> "" Then
                        Cargar_NuevoTablero()
                        intKPlu = 0
                    Else
                        bolCmbMacCan = False
                        Agregar_Rayita()
                        intKPlu = 0
                        intKVec = 0
                        strCveTab = strCveTabOri    'Volver al original es aqui cuando es ultimo renglon
                        Cargar_NuevoTablero()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Codes 88920-88925 are con/sin prefixes: their name is kept in strNomMod and shown
    ''' highlighted in lblSelPlu until the next non-prefix code clears bolMod and resets the label.
    ''' </summary>
    Private Sub Validar_ConSin()

        Select Case strPluX
            Case "88920", "88921", "88922", "88923", "88924", "88925"
                strNomMod = strNomLX
                lblSelPlu.Text = strNomMod
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                bolMod = True
            Case Else
                If bolMod Then
                    bolMod = False
                    Inicializar_SelPlu()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Builds the line fields for Registra_Grid from lblCan and decPre1; an unreadable quantity
    ''' becomes 1. Zero unit or extended amounts print as blanks, for example quantity 2 at 35.5
    ''' gives "35.50" and "71.00".
    ''' </summary>
    Private Sub Asignar_variables()

        Try
            decCanX = CInt(lblCan.Text)
        Catch ex As Exception
            decCanX = 1
        End Try
        decUniX = decPre1
        decExtX = decCanX * decUniX
        strCanX = decCanX.ToString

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

        ' The line's long name is taken from the short name, so callers prefix both after this
        ' call.
        strNomLX = strNomCX
        intPtrX = 0
        strPosX = mPos
        strMeaX = mAbr
        strMeoX = mEmp
        strLocX = mLoc
        strNotX = mNota

        strVodX = "."
        strHorX = "."
        strStaEnvX = ""

        strGteCX = "."
        strHorCX = "."
        strMotCancX = "."
        strReoX = "1"
        strImp2 = ""
        decIvaX = 0

    End Sub

    ''' <summary>
    ''' Codes starting 8897 or 8898 in mPlu keep their price. Other codes take the price table of
    ''' type mTip (1-based into davTpo, default table 1) and reprice from it.
    ''' </summary>
    Private Sub Asignar_PrecioTipo()

        If Mid(mPlu, 1, 4) <> "8897" And Mid(mPlu, 1, 4) <> "8898" Then
            Try
                intTabPre = davTpo(mTip - 1).Item("aTab")
            Catch ex As Exception
                intTabPre = 1
            End Try
            intTabEp = intTabPre

            If bolTodCat Then
                Asignar_PrecioTablero88999()
            Else
                ' Only catalog rows whose key equals strPluX are repriced, and the loop does not
                ' stop at the first match.
                For intC = 0 To davCat.Count - 1
                    If strPluX = davCat(intC).Item("aCve") Then
                        Asignar_PreciosCatalogo()
                        Asignar_PrecioTablero88999()
                    End If
                Next
            End If

            ' Items flagged as having a modifier keep the unit price already in decUniX.
            If Mid(mVecPlu, 24, 1) <> "1" Then 'Si no tiene modificador
                decUniX = decPre1
            End If

            decExtX = decCanX * decUniX

            Asignar_ValoresString()
        End If
    End Sub
    ''' <summary>
    ''' An empty grid gives index -1, which throws and is ignored, leaving the scroll position
    ''' unchanged.
    ''' </summary>
    Private Sub Posicionar_UltimoRenglon()
        Try
            grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the employee whose key is strNumGte. It reads columns by position from SELECT *, so it
    ''' depends on the PdvEmp column order: 4 is the authorization level (first char only), 5 the
    ''' settings vector and 6 the password. bolExiste is true only when a row was read.
    ''' </summary>
    Private Sub Leer_Gte()
        Try
            bolExiste = False
            strAut = ""
            strVecEmp = StrDup(200, "0")
            strPag = ""
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", If(strNumGte, ""))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand.Parameters.AddWithValue("@Cve", If(strNumGte, ""))
            darEmp = cmdEmp.ExecuteReader

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strAut = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strAut = "0"
                    End Try
                    strAut = Mid(strAut, 1, 1)
                    Try
                        strVecEmp = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strVecEmp = StrDup(200, "0")
                    End Try
                    Try
                        strPsw = darEmp.GetString(6).Trim
                    Catch ex As Exception
                        strPsw = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            ' Any database error is shown to the user and the defaults set at the start remain.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdEmp Is Nothing Then cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies row intCR of grdCdx back into the working fields, each with its own fallback when the
    ''' cell is missing or not convertible.
    ''' </summary>
    Private Sub Asignar_VariablesCor()

        Try
            strPluX = grdCdx.Rows(intCR).Cells("Plu").Value
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strCveSku = grdCdx.Rows(intCR).Cells("Sku").Value
        Catch ex As Exception
            strCveSku = ""
        End Try
        Try
            strNomLX = grdCdx.Rows(intCR).Cells("NomL").Value
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = grdCdx.Rows(intCR).Cells("NomCx").Value
        Catch ex As Exception
            strNomCX = ""
        End Try
        Try
            decCanX = CInt(grdCdx.Rows(intCR).Cells("Can2").Value)
        Catch ex As Exception
            decCanX = 1
        End Try
        Try
            decUniX = CDec(grdCdx.Rows(intCR).Cells("Uni2").Value)
        Catch ex As Exception
            decUniX = 0
        End Try

        Try
            decExtX = CDec(grdCdx.Rows(intCR).Cells("Ext2").Value)
        Catch ex As Exception
            decExtX = 0
        End Try

    End Sub

    ''' <summary>
    ''' Counts the records for account mCta in vwNumEnv; cnnBDEnv is not opened here, so it must
    ''' already be open when this runs. Any failure leaves intNumEnv at 0.
    ''' </summary>
    Private Sub Leer_NumEnv()
        Try
            strEnv = "SELECT COUNT(aPtrCta) FROM vwNumEnv  WHERE aCta = @Cta"
            cmdSum = New SqlCommand(strEnv, cnnBDEnv)
            cmdSum.Parameters.AddWithValue("@Cta", If(mCta, ""))
            Try
                Dim obj = cmdSum.ExecuteScalar
                If IsDBNull(obj) Then
                    intNumEnv = 0
                Else
                    intNumEnv = obj
                End If
            Catch ex As Exception
                intNumEnv = 0
            End Try
        Catch ex As Exception
        Finally
            cmdSum.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Shows the account total converted with the exchange rate mdecTc; a failed division shows
    ''' 0.00.
    ''' </summary>
    Private Sub lblTot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTot.Click
        Beep()
        Try
            mDecDlls = mdecTotCta / mdecTc
        Catch ex As Exception
            mDecDlls = 0
        End Try

        mMsg1 = "Importe en dólares   " & Format(mDecDlls, "##0.00").ToString
        mMsg1Aut = "TIPO DE CAMBIO    " & Format(mdecTc, "##0.00").ToString
        mintMsgAut = 1
        Exhibir_Mensaje()
    End Sub

    ''' <summary>
    ''' Sets bol88 when any line in davCdx has a code starting with 88. It reuses strPluX as its
    ''' loop variable, so afterwards strPluX holds the last code examined.
    ''' </summary>
    Private Sub Verificar_Plu88()
        bol88 = False
        For intBol = 0 To davCdx.Count - 1
            Try
                strPluX = davCdx(intBol).Item("aPlu")
            Catch ex As Exception
                strPluX = ""
            End Try
            If strPluX <> "" Then
                If Mid(strPluX, 1, 2) = "88" Then
                    bol88 = True
                    Exit For
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Flag 54 of mVecPdv allows alerts to be printed on the receipt.
    ''' </summary>
    Private Sub Verificar_Alerta()
        If Mid(mVecPdv, 54, 1) = "1" Then    'Autoriza Imprimir Alertas en el recibo
            Enviar_Alerta()
        End If
    End Sub

    ''' <summary>
    ''' Takes the price and settings vector of the first catalog row matching strPluX; with no match
    ''' both keep their previous values.
    ''' </summary>
    Private Sub Leer_PluProp()
        For intCat = 0 To davCat.Count - 1
            If davCat(intCat).Item("aCve") = strPluX Then
                Try
                    decPre1 = CDec(davCat(intCat).Item("aPre1"))
                Catch ex As Exception
                    decPre1 = 0
                End Try
                Try
                    mVecPlu = davCat(intCat).Item("aVec")
                Catch ex2 As Exception
                    mVecPlu = StrDup(200, "0")
                End Try
                Exit For
            End If
        Next
    End Sub
    Private Sub Msg_PluNoAutorizado()
        mMsg1 = "Plu especial no autorizado "
        mMsg1Aut = "NO  AUTORIZADO - " & strPluX & " " & strNomCX
        mintMsgAut = 0
        Exhibir_Mensaje()
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    ''' <summary>
    ''' Lines without a SKU use the default VAT rate mPorIva and no IEPS; lines with a SKU read both
    ''' rates from the lookups. decTotImpuesto is their sum, for example 16 and 8 give 24.
    ''' </summary>
    Private Sub Calcular_PorcImpuestos()
        If Mid(mVecPdv, 38, 1) = "1" Then
            If strCveSku = "" Then
                decPorcIeps = 0
                decPorIva = mPorIva
                decPorcIva = mPorIva
            Else
                Leer_PorcIva()
                Leer_PorcIeps()
            End If
        Else
            If strCveSku = "" Then
                decPorcIeps = 0
                decPorIva = mPorIva
                decPorcIva = mPorIva
            Else
                Leer_PorcIva()
                Leer_PorcIeps()
            End If
        End If
        decTotImpuesto = decPorcIva + decPorcIeps
    End Sub
#End Region
End Class
