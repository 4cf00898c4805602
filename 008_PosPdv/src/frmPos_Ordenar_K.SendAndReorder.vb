' Handles the order screen's actions for sending an order, reordering marked lines and showing or
' hiding the on-screen board, and reads the account's open PdvRep record. Single characters at
' fixed positions of configuration strings such as mVecPos, mVecEmp, mVecPdv and mVecPlu switch
' features on when they hold "1". The methods share data through form-wide fields rather than
' parameters, so a helper like Asigna_BotonTec needs intI set before it is called, and
' Reordenar_Plu needs the string fields filled just before it. Both button handlers run the same
' chain of guards before doing any work, and each guard shows a message and stops.
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Printing

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the first open (status "0") PdvRep row for account mCta into shared fields, and
    ''' bolExisteTkn tells callers whether a row was found. Each column is read in its own Try, so a
    ''' NULL or mistyped column falls back to its default without losing the others, and any wider
    ''' failure leaves the defaults set at the top.
    ''' </summary>
    Private Sub Leer_PdvRep()
        Try
            ' Reset first, so a missing row leaves no values behind from an earlier read.
            strStaRep = "0"
            strNumRep = ""

            mdecTotCta = 0
            mdecTotPag = 0
            mdecTotCam = 0

            bolExisteTkn = False

            strTkn = "SELECT * FROM PdvRep " & _
                     "WHERE PdvRep_Cta = " & PreparaStr(mCta) & " " & _
                     "AND PdvRep_Sta = " & PreparaStr("0")

            cmdTkn = New SqlCommand(strTkn, cnnBDTkn)
            dapTkn.SelectCommand = New SqlCommand(strTkn, cnnBDTkn)
            darTkn = cmdTkn.ExecuteReader()

            ' Columns are taken by position: ordinals 5 to 7 feed the three totals, 8 feeds
            ' strNumRep and 9 feeds strStaRep.
            If darTkn.HasRows Then
                If darTkn.Read Then
                    Try
                        intCon = darTkn.GetInt32(0)
                    Catch ex As Exception
                        intCon = 0
                    End Try
                    Try
                        mdecTotCta = darTkn.GetDecimal(5)
                    Catch ex As Exception
                        mdecTotCta = 0
                    End Try
                    Try
                        mdecTotPag = darTkn.GetDecimal(6)
                    Catch ex As Exception
                        mdecTotPag = 0
                    End Try
                    Try
                        mdecTotCam = darTkn.GetDecimal(7)
                    Catch ex As Exception
                        mdecTotCam = 0
                    End Try
                    Try
                        strNumRep = darTkn.GetString(8)
                    Catch ex As Exception
                        strNumRep = ""
                    End Try
                    Try
                        strStaRep = darTkn.GetString(9)
                    Catch ex As Exception
                        strStaRep = "0"
                    End Try
                    bolExisteTkn = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdTkn.Dispose()
            dapTkn.Dispose()
            ' Checked for Nothing because the failure may happen before ExecuteReader returns.
            If Not darTkn Is Nothing Then darTkn.Close()
        End Try
    End Sub

    Private Sub btnOcuTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOcuTab.Click
        ' An unfinished combo blocks the toggle. Once bolCmbCubFin is set, the jump skips that
        ' message and goes on to the remaining checks.
        If bolCmbCub Or bolCmbCubPro Then
            If bolCmbCubFin Then
                GoTo EstaFinCmbCub
            End If

            Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
EstaFinCmbCub:
        ' Each remaining guard shows its message and leaves without touching the board: btn88910
        ' set, an open combo, then intSta97 = 1.
        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If
        Verificar_Tablero()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    ''' <summary>
    ''' Shows or hides GroupBox1 and updates btnOcuTab to match. With position 61 of mVecPos on, the
    ''' button's look comes from davBas row 6 when the board is shown and row 24 when it is hidden.
    ''' Otherwise a fixed image is loaded from the drive of the current directory.
    ''' </summary>
    Private Sub Verificar_Tablero()
        Dim bolSi As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        ' Case bolSi is True, so the two branches cover both visibility states.
        Select Case GroupBox1.Visible
            Case False
                GroupBox1.Visible = True
                ' intI and intBtnT are shared fields that must be set before Asigna_BotonTec and
                ' the call it makes.
                If Mid$(mVecPos, 61, 1) = "1" Then
                    intI = 6
                    intBtnT = 7
                    Asigna_BotonTec()
                Else
                    ' The hiding image is loaded when the board becomes visible, so the button
                    ' offers the opposite action. A current directory of "D:\Work" gives a path
                    ' starting "D:\SybeDex".
                    strImg = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\OcultarTablero.png"
                    Try
                        btnOcuTab.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        ' A missing or unreadable file leaves the button with no image instead of
                        ' raising an error.
                        btnOcuTab.BackgroundImage = Nothing
                    End Try
                End If
            Case bolSi
                GroupBox1.Visible = False
                If Mid$(mVecPos, 61, 1) = "1" Then
                    intI = 24
                    intBtnT = 7
                    Asigna_BotonTec()
                Else
                    strImg = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\ExhibirTablero.png"
                    Try
                        btnOcuTab.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        btnOcuTab.BackgroundImage = Nothing
                    End Try
                End If
        End Select
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies button settings from davBas row intI into shared fields, then applies them through
    ''' Asignar_BotonPan. Each field has its own default when its column is missing or NULL: empty
    ''' text and image, aExhTxt 0, aLet 1, aTamLet 4, aNorNeg 1. If intI is past the end of davBas,
    ''' every read fails and all the defaults apply.
    ''' </summary>
    Private Sub Asigna_BotonTec()
        Try
            strTxt = davBas(intI).Item("aTxt").Trim

        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Finishes the order and closes the form. A blank order (no lines or a zero total) is
    ''' registered, then cleared and checked for cancellation, unless mBtnImpTod = 1 sends it
    ''' straight to the closing steps. A normal order is registered once. Every path except practice
    ''' mode then runs optional auto-routing, inactivates the account and closes the form.
    ''' </summary>
    Private Sub Boton_Enviar()
        Try
            ' Errors from the connection check are ignored, so sending still goes ahead.
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        ' btnReord_Click reports this mVecEmp flag as ordering-only practice; here the account is
        ' deleted and nothing is registered.
        If Mid$(mVecEmp, 65, 1) = "1" Then
            Borrar_Cta()
            mSalirOrd = 0
            Me.Close()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        If (davCdx.Count = 0) Or CDec(lblTot.Text) = 0 Then
            If mBtnImpTod = 1 Then
                GoTo BtnIso
            End If
            Proceso_Registrar()

            ' mVecEmp is saved and restored so that any change made to it during Borrar_Cta and
            ' Validar_CtaCanc does not outlive this block. mBolCancCta is True only during these
            ' two calls.
            strVecEmpAnt = mVecEmp
            mBolCancCta = True
            Borrar_Cta()
            Validar_CtaCanc()
            mBolCancCta = False
            mVecEmp = strVecEmpAnt
        Else
            Proceso_Registrar()
        End If
BtnIso:
        Cursor.Current = Cursors.Default
        modRep = 2
        If Mid$(mVecPos, 74, 1) = "1" Then
            Verificar_Autoenrutamiento()
        End If

        mSalirOrd = 0
        Inactivar_Cuenta()

        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes the account as cancelled when every vwCdx line for intPtr is voided (aVod = "V"). For
    ''' example, 4 lines with 4 voided give equal counts and the account is closed, while 4 lines
    ''' with 3 voided leave it open. Closing sets StaAbi "1" on PdvCta and its PdvCdx lines, sets
    ''' the folio text to "Cancel" and deletes the account's PdvPag rows.
    ''' </summary>
    Private Sub Validar_CtaCanc()
        ' cnnBDSum serves the two counts. cnnBDCta stays open across the three Actualizar_Cuenta2
        ' calls and is closed after them.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr)

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim oSum = cmdSum.ExecuteScalar()
            If IsDBNull(oSum) Then
                intSum = 0
            Else
                intSum = oSum
            End If
        Catch ex As Exception
            intSum = -1
        End Try

        strSum = "SELECT COUNT(aCve) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr) & " " & _
                 "AND aVod = " & PreparaStr("V")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim oSum = cmdSum.ExecuteScalar()
            If IsDBNull(oSum) Then
                intCanX = 0
            Else
                intCanX = oSum
            End If
        Catch ex As Exception
            ' A failed void count is taken as 0.
            intCanX = 0
        End Try
        ' Both counts being zero also compare equal, so an account with no lines is closed as
        ' cancelled. A failed first count never compares equal.
        If intSum = intCanX Then
            strCta = "UPDATE PdvCta SET PdvCta_StaAbi = " & PreparaStr("1") & _
                          " ,PdvCta_FolTxt = " & PreparaStr("Cancel") & _
                        " WHERE PdvCta_Con = " & PreparaStr(mPtr)

            ' Actualizar_Cuenta2 is called once for each statement left in strCta, in the order
            ' PdvCta, PdvCdx, then PdvPag.
            Actualizar_Cuenta2()
            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
            Actualizar_Cuenta2()
            strCta = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
            Actualizar_Cuenta2()
        End If
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    ''' <summary>
    ''' Sends lines not yet sent (aStaEnv not "s") to frmPos_ImpComanda as a modal dialog, with
    ''' mImpLoc = 1 and mNomImpCom taken from mNomImpNot while it is open. Position 51 of mVecPdv
    ''' chooses the view. The contiguous view davCdxO also drops voided lines. With davCdx, a line
    ''' is kept only when mVecAut enables the leading digit of its PLU.
    ''' </summary>
    Private Sub Verificar_Autoenrutamiento()
        modRep = 2
        If Mid$(mVecPdv, 51, 1) = "1" Then  'Orden Contigua
            Asignar_VistaOri()
            davCdxO.RowFilter = "NOT aVod = 'V' AND aStaEnv <> " & PreparaStr("s")
            If davCdxO.Count > 0 Then
                mImpLoc = 1
                mNomImpCom = mNomImpNot
                modDataView = davCdxO
                Dim f As New frmPos_ImpComanda
                f.ShowDialog()
                f.Dispose()
                mImpLoc = 0
            End If
        Else    'Orden no Contigua
            davCdx.RowFilter = ""
            ' The filter is cleared and then set, and davCdx keeps it after this method returns.
            davCdx.RowFilter = "aStaEnv <> " & PreparaStr("s")
            If davCdx.Count > 0 Then
                Leer_vwNot()
                For intT = 0 To davCdx.Count - 1
                    Try
                        ' The first character of aPlu selects a position in mVecAut. For example,
                        ' "30012" checks position 3, a leading "0" is raised to 1, and a non-digit
                        ' falls back to 1.
                        intSup = Mid$(davCdx.Item(intT).Item("aPlu").Trim, 1, 1)
                        If intSup < 1 Then intSup = 1
                    Catch ex As Exception
                        intSup = 1
                    End Try
                    If Mid$(mVecAut, intSup, 1) = "1" Then  'Los plu autorizados para en-rutamiento son los que pasan
                        ' Matching rows go through Asignar_davCdxT, and davCdxT is the view
                        ' printed below.
                        Asignar_davCdxT()
                    End If
                Next
                If davCdxT.Count > 0 Then
                    mImpLoc = 1
                    mNomImpCom = mNomImpNot
                    modDataView = davCdxT
                    Dim f As New frmPos_ImpComanda
                    f.ShowDialog()
                    f.Dispose()
                    mImpLoc = 0
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the registration steps in a fixed order, with strCdxStaAbi set to "0" ahead of them.
    ''' Boton_Enviar calls it once per send, on both the blank-order path and the normal path.
    ''' </summary>
    Private Sub Proceso_Registrar()
        strCdxStaAbi = "0"
        Grabar_Cdx()
        Enviar_Comanda()
        Grabar_CdxPagos()
        Asignar_strStaEs()
        Asignar_decTot()
    End Sub
    ''' <summary>
    ''' An intSta97 of 0 gives intStaEs 0, and any other value, not only 1, gives 1.
    ''' </summary>
    Private Sub Asignar_strStaEs()
        If intSta97 = 0 Then
            intStaEs = 0
        Else
            intStaEs = 1
        End If
    End Sub

    ''' <summary>
    ''' Adds a fresh copy of each line marked for reorder. It first runs the same guards as
    ''' btnOcuTab_Click, then refuses when position 36 of mVecPos is on and strNumRep is filled,
    ''' when there is a points card, when there is more than one note, in practice mode, or without
    ''' permission at position 54 of mVecEmp.
    ''' </summary>
    Private Sub btnReord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReord.Click

        If bolCmbCub Or bolCmbCubPro Then
            If bolCmbCubFin Then
                GoTo EstaFinCmbCub
            End If

            Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
EstaFinCmbCub:
        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try

        If Mid$(mVecPos, 36, 1) = "1" Then
            Verificar_PdvRep()
            ' The check relies on strNumRep as Verificar_PdvRep leaves it.
            If Not strNumRep = "" Then
                Exhibir_Msg_YaFueAsigRepartidor()

                Exit Sub
            End If
        End If
        If bolExistePun Then
            mMsg1 = "Tiene tarjeta de puntos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.ActiveControl = txtSku
            Exit Sub
        End If

        If Val(mNot) > 1 Then
            mMsg1 = "No autorizado para notas separadas"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()

            Exit Sub
        End If
        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()

            Exit Sub
        End If
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        ' Practice mode also clears bolPago and deletes the current account before leaving.
        If Mid$(mVecEmp, 65, 1) = "1" Then
            mMsg1 = "Sólo está autorizado para ordenar"
            mMsg1Aut = "SOLO  PRACTICAS"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Borrar_Cta()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If

        ' The Boolean result is matched against "0" and "1", which VB converts to False and True,
        ' so Case "0" handles a missing permission.
        Select Case Mid$(mVecEmp, 54, 1) = "1"
            Case "0"
                Exhibir_MsgOpcNoAutorizada()

            Case "1"
                ' This first pass refuses the whole reorder if any marked note line is a time PLU,
                ' combo macro, combo, open PLU or the 88992 memo, checked in that order. The jump
                ' to Salir also skips returning focus. davNot keeps the aReo filter afterwards.
                davNot.RowFilter = "aReo = " & PreparaStr("1")
                For intI = 0 To davNot.Count - 1
                    Try
                        strPluX = davNot(intI).Item("aPlu")
                    Catch ex As Exception
                        strPluX = ""
                    End Try
                    Try
                        strVecPlu = davNot(intI).Item("aVecPlu")
                    Catch ex As Exception
                        ' A missing vector becomes 200 zeros, so every flag test fails.
                        strVecPlu = StrDup(200, "0")
                    End Try

                    If Mid$(strVecPlu, 25, 1) = "1" Then    '----Plu de tiempo

                        mMsg1 = "No autorizado para plu de tiempo"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 22, 1) = "1" Then    '----Combomacro 10

                        mMsg1 = "No autorizado para combo macros"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 53, 1) = "1" Then    '----Combo

                        mMsg1 = "No autorizado para combos"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf Mid$(strVecPlu, 24, 1) = "1" Then    '----Plu abierto

                        mMsg1 = "No autorizado para plu abierto"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    ElseIf strPluX = "88992" Then

                        mMsg1 = "No autorizado para memo"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        GoTo Salir

                    End If
                Next

                ' The loop bound is fixed when the loop starts, so rows that Reordenar_Plu adds
                ' during the loop are not visited. Grid rows and davCdx rows are matched by index.
                For intI = 0 To davCdx.Count - 1
                    Try
                        strReoX = grdCdx.Rows(intI).Cells("Reox").Value.ToString.Trim
                    Catch ex As Exception
                        strReoX = "0"
                    End Try
                    If strReoX = "1" Then
                        Asignar_ValoresNota()
                        If strVodX = "V" Then Continue For
                        If Mid$(strVecPlu, 22, 1) = "1" Then    '----Combomacro 10

                            mMsg1 = "No autorizado para combo macros"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            GoTo Salir

                        Else
                            Try
                                ' The Reox mark is cleared before the price checks. A line refused
                                ' later therefore stays unmarked, and lines copied before the
                                ' refusal stay in the order.
                                grdCdx.Rows(intI).Cells("Reox").Value = "0"
                            Catch ex As Exception
                            End Try
                        End If
                        AsignarEstrategia_Precio()
                        ' strNomLX is saved around Leer_Plu, so the line's own name survives the
                        ' lookup.
                        strNomLXant = strNomLX
                        Leer_Plu()
                        strNomLX = strNomLXant
                        Asignar_PrecioReorden()
                        ' A zero price is refused only when position 26 of mVecPlu is off, strModX
                        ' is "0", and the PLU is neither open (position 24) nor 88996. With
                        ' position 39 of mVecPos off, Validar_PrecioCero gets one chance to set a
                        ' price before the same test.
                        If decPre1 = 0 Then
                            If Mid$(mVecPos, 39, 1) = "1" Then
                                If Not Mid$(mVecPlu, 26, 1) = "1" AndAlso strModX = "0" Then
                                    If Mid$(mVecPlu, 24, 1) = "1" Then
                                        GoTo EstoBien
                                    End If
                                    If strPluX = "88996" Then   'Nombre Lib
                                        GoTo EstoBien
                                    End If
                                    Exhibir_MsgPrecioCero()

                                    GoTo Salir
                                End If
                                GoTo EstoBien
                            Else
                                Validar_PrecioCero()
                                If decPre1 = 0 Then
                                    If Not Mid$(mVecPlu, 26, 1) = "1" AndAlso strModX = "0" Then
                                        If Mid$(mVecPlu, 24, 1) = "1" Then
                                            GoTo EstoBien
                                        End If
                                        If strPluX = "88996" Then   'Nombre Lib
                                            GoTo EstoBien
                                        End If
                                        Exhibir_MsgPrecioCero()

                                        GoTo Salir
                                    End If
                                End If
                                GoTo EstoBien
                            End If

                        End If
EstoBien:
                        Asignar_ValoresString()
                        Leer_Enrutamiento()
                        Reordenar_Plu()
                    End If
                Next
        End Select
        Me.ActiveControl = txtSku
        txtSku.Focus()
Salir:
    End Sub
    ''' <summary>
    ''' Prepares the new line's fields before Asignar_Grid appends it: an empty send status, "."
    ''' placeholders for the void and cancellation data, and note, location, terminal and employee
    ''' taken from the current session.
    ''' </summary>
    Private Sub Reordenar_Plu()
        strStaEnvX = ""
        strVodX = "."
        strMotCancX = "."
        strGteCX = "."
        strHorCX = "."
        strNotX = mNot
        strLocX = mLoc
        strPosX = mPos
        strMeoX = mEmp
        Asignar_Grid()

        strImpAntX = strImpX
        Calcular_TotalNota()

        ' The pending quantity entry is cleared, so the next scan starts from nothing.
        strCan = ""
        lblCan.Text = strCan
        Try
            ' Scrolls to the new last row. An empty grid gives -1, and the resulting exception is
            ' ignored.
            grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
        Catch ex As Exception
        End Try
        bolNvoCdx = True
    End Sub

    ''' <summary>
    ''' Goes straight to Cancelar_Plu, without the guard checks that btnOcuTab_Click and
    ''' btnReord_Click run.
    ''' </summary>
    Private Sub btnCancPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cancelar_Plu()
    End Sub

End Class
