' Runs the "more options" button of the ordering form. It first blocks the menu while a combo, a
' pending charge or a board change is unfinished, then shows a modal options dialog and acts on
' the code the dialog leaves in mMasOpc, using shared values such as mUpc, mSku, mCli or mTip.
' Account changes are written by putting an UPDATE into strCta and calling Actualizar_Cuenta.
' Cancelling an account goes through Registrar_CancelacionCuenta, which voids the lines, returns
' stock, deletes payments and the account, runs Proceso_Pagar in cancel mode and closes the form.
' Proceso_Tablero rebuilds the product board, and Actualiza_DatosPun runs strDatos against the VIP
' database.
Imports System.Data.SqlClient

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "  Definicion de variables.  "

#End Region

#Region "  Controles.  "

#End Region

#Region "  OPCIONES DE MENU.  "

    ''' <summary>
    ''' bolSwi is declared but nothing in this method reads it.
    ''' </summary>
    Private Sub btnMasOpc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMasOpc.Click
        Dim bolSwi As Boolean = True

        ' These guards use the same order as Confirmar_Pedido, so the menu is refused in the same
        ' cases where charging is refused.
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If

        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        ' Errors from the server check are ignored, so the menu still opens when the check itself
        ' fails.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try

        ' The current order lines are placed in modDataView before the dialog opens, so code
        ' reading modDataView works on this form's lines.
        modDataView = davCdx
        If bolCmb = True Or bolCmbMac = True Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If

        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        GroupBox1.Visible = True
        Verificar_Tablero()

        Dim frm86 As frmPos_MasOpciones
        Cursor.Current = Cursors.WaitCursor
        ' The dialog is modal and is disposed right after it closes. Its choice comes back only
        ' through shared variables, above all mMasOpc.
        frm86 = New frmPos_MasOpciones
        frm86.ShowDialog()
        frm86.Dispose()

        Verificar_Tablero()

        Select Case mMasOpc
            ' Codes 0, 6, 7, 8 and 15 do nothing here beyond the focus reset at the end.
            Case 0
            Case 1
                ' Codes 1, 13, 17 and 20 only put a yellow mode banner in lblSelPlu. The next
                ' product selection reads that mode.
                lblSelPlu.Text = "Exhibir Precio"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 2
                ' Codes 2 and 3 put the chosen code into txtSku and process it as if it had been
                ' typed. An empty code is ignored.
                If mUpc <> "" Then
                    txtSku.Text = mUpc
                    Proceso_Sku()
                End If
            Case 3
                If mSku <> "" Then
                    txtSku.Text = mSku
                    Proceso_Sku()
                End If
            Case 4
                lblNot.Text = mNot & "n"
            Case 5
                lblPer.Text = mPer & "p"
            Case 6
            Case 7
            Case 8
            Case 9
                ' mPtr selects the account row, so only the current account gets the customer and
                ' name chosen in the dialog.
                strCta = "UPDATE PdvCta SET PdvCta_Cli = " & PreparaStr(mCli) & " ,PdvCta_NomCta = " & PreparaStr(mNomCli) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
                If mCli <> "" Then
                    lblCredito.Visible = True
                Else
                    lblCredito.Visible = False
                End If
            Case 10
                ' If the digital wallet is active, the account is made inactive and the form
                ' closes before the note is printed.
                Leer_CtaAbi()
                If strStaAbi = "1" Then
                    Inactivar_Cuenta2()
                    Me.Close()
                    Exit Sub
                End If
                ' The consultation prints only when mImpCons is 1. mImpCons is reset to 0 at the
                ' end, so each print needs the flag set again.
                If mImpCons = 1 Then
                    bolStaCmb = False
                    bolStaEnv = True
                    For intI = 0 To davCdx.Count - 1
                        Try
                            ' If a line has no readable aVec, 200 zeros are used, so neither combo
                            ' flag can match.
                            strVecPlu = davCdx(intI)("aVec")
                        Catch ex As Exception
                            strVecPlu = StrDup(200, "0")
                        End Try
                        ' A "1" at position 22 or 53 of a line's aVec marks a combo and ends the
                        ' scan. Lines after it are not checked for their sent status.
                        If Mid(strVecPlu, 22, 1) = "1" Then
                            bolStaCmb = True
                            Exit For
                        End If
                        If Mid(strVecPlu, 53, 1) = "1" Then
                            bolStaCmb = True
                            Exit For
                        End If
                        ' Any line whose aStaEnv is not "s" has not been sent, and the print is
                        ' refused.
                        If davCdx(intI)("aStaEnv") <> "s" Then
                            bolStaEnv = False
                        End If
                    Next intI
                    If bolStaEnv = False Then
                        mMsg1 = "Debe enviar los plus"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    Else
                        If bolStaCmb = False Then
                            bolNotSep = False
                            mBolStaImp = False
                            Imprimir_Nota()
                            Boton_Inicial()
                            Exhibe_Cuenta()
                            ' After printing, the account and the form are closed only when there
                            ' is one note or none. With several notes the form stays open.
                            If Val(mNot) <= 1 Then
                                mSalirOrd = 0
                                Inactivar_Cuenta()
                                Me.Close()
                            End If

                        Else
                            mMsg1 = "La cuenta contiene combos"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                        End If
                    End If
                    mImpCons = 0
                End If
            Case 11
                If mintBtnRes = 1 Then
                    For intD = 1 To 4
                        Try
                            strNomLX = mMemo(intD).TrimEnd
                        Catch ex As Exception
                            strNomLX = ""
                        End Try
                        strNomCX = ""
                        If strNomLX <> "" Then
                            strNomLX = "*" & strNomLX
                            Asignar_GridMemo()
                        End If
                    Next intD
                End If

            Case 12
                ' Like code 9, but this also writes mTel into PdvCta_TipVxt.
                strCta = "UPDATE PdvCta SET PdvCta_Cli = " & PreparaStr(mCli) & " ,PdvCta_NomCta = " & PreparaStr(mNomCli) & " " _
                & ",PdvCta_TipVxt = " & PreparaStr(mTel) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
            Case 13
                lblSelPlu.Text = "Exhibir Firma"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 14
                strCta = "UPDATE PdvCta SET PdvCta_Tip = " & PreparaStr(mTip) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
                lblTipo.Text = mNomTip
            Case 15
            Case 16
                Leer_CtaAbi()
                If strStaAbi = "1" Then
                    Inactivar_Cuenta2()
                    Me.Close()
                    Exit Sub
                End If
                ' Whether cancellation is allowed is decided by position 74 of mVecEmp.
                Select Case Mid(mVecEmp, 74, 1) = "1"
                    Case "0"
                        Exhibir_MsgOpcNoAutorizada()
                    Case "1"
                        ' An account with lines needs confirmation, and every line must already be
                        ' sent before Registrar_CancelacionCuenta runs. An empty account is
                        ' deleted and the form closes straight away.
                        If davCdx.Count > 0 Then
                            mMsg1 = "¿ Desea cancelar la cuenta ?"
                            mMsg1Aut = "CONFIRMAR  CANCELACION"
                            Exhibir_Confirmacion()
                            If mintBtnRes = 1 Then
                                For intI = 0 To davCdx.Count - 1
                                    If davCdx(intI)("aStaEnv") <> "s" Then
                                        Beep()
                                        mMsg1 = "Hay Plus sin enviar"
                                        mMsg1Aut = "NO  AUTORIZADO"
                                        mintMsgAut = 0
                                        Exhibir_Mensaje()
                                        Cursor.Current = Cursors.Default
                                        Me.ActiveControl = txtSku
                                        txtSku.Focus()
                                        Exit Sub
                                    End If
                                Next intI
                                Registrar_CancelacionCuenta()
                                Enviar_Comanda()
                            End If
                        Else
                            mSalirOrd = 0
                            Borrar_Cta()
                            Me.Close()
                            Exit Sub
                        End If
                End Select
            Case 17
                lblSelPlu.Text = "Báscula manual"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 18
                MasOpciones_18()
            Case 19
                intNum = 0
                ' Traced: mBolAutTabPre False gives bolTabPre True, so the second Select shows
                ' Boton0 and clears the mode. mBolAutTabPre True gives bolTabPre False, so the
                ' price-table mode turns on and Boton0 is hidden.
                Select Case mBolAutTabPre
                    Case False
                        bolTabPre = True
                    Case True
                        bolTabPre = False
                End Select
                Select Case bolTabPre
                    Case False
                        lblSelPlu.Text = "TABLA DE PRECIOS"
                        lblSelPlu.BackColor = Color.Yellow
                        lblSelPlu.ForeColor = Color.Black
                        bolTabPre = True
                        Boton0.Visible = False
                    Case True
                        Boton0.Visible = True
                        bolTabPre = False
                        bolMod = False
                        strNomMod = ""
                        Inicializar_SelPlu()
                End Select
            Case 20
                lblSelPlu.Text = "Exhibir Existencia"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 21
                lblSelPlu.Text = "Imprimir nota 2 veces"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                ' Both flags are set so the note is printed twice for the charge and for the
                ' debit.
                mbolDupCob = True
                mbolDupDeb = True
            Case 22 'Inicializacion PinPad
                Cursor.Current = Cursors.WaitCursor
                InicializacionPinPad()
                Cursor.Current = Cursors.Default

        End Select

        ' Every case that does not exit ends here, with the cursor reset and focus back in txtSku
        ' for the next code.
        Cursor.Current = Cursors.Default
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub Registrar_CancelacionCuenta()
        Dim frm40 As frmPos_MotivosCanc
        Cursor.Current = Cursors.WaitCursor

        frm40 = New frmPos_MotivosCanc
        ' mMotCanc starts as "." so a reason is always written, even if the dialog sets none.
        mMotCanc = "."
        frm40.ShowDialog()
        frm40.Dispose()
        Cursor.Current = Cursors.Default
        ' mBtnSalir = 1 means the reasons dialog was left. The account is then made inactive and
        ' the form closes with nothing voided.
        If mBtnSalir = 1 Then
            mSalirOrd = 0

            Inactivar_Cuenta()
            Me.Close()
            Exit Sub
        End If

        If Val(mNot) > 1 Then
            btnImprimir.Enabled = False
        End If

        ' These values are written into every PdvCdx row of the account after the loop. mEmp is
        ' the canceller and the hour keeps only "HH:mm", e.g. "14:05".
        strVodX = "V"
        strGteCX = mEmp
        strHorCX = Now.ToString("HH:mm")

        ' Both connections stay open through the loop and the PdvCdx update, so the per-row calls
        ' and Actualiza_datos2 run while they are open.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()
        ' The loop counts rows in davCdx but reads grdCdx by the same index, so the grid rows must
        ' follow the view's order. Each cell that cannot be read falls back to a default.
        For intI = 0 To davCdx.Count - 1
            Try
                strStaEnvX = grdCdx.Rows(intI).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try

            Try
                strNomCX = grdCdx.Rows(intI).Cells("NomCx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try

            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try
            Try
                intCan = CInt(grdCdx.Rows(intI).Cells("Can2").Value)
            Catch ex As Exception
                intCan = 1
            End Try
            Try
                decCanX = grdCdx.Rows(intI).Cells("Canx").Value
            Catch ex As Exception
                decCanX = 1
            End Try

            Try
                decUniX = grdCdx.Rows(intI).Cells("Unix").Value
            Catch ex As Exception
                decUniX = 0
            End Try
            Try
                decExtX = grdCdx.Rows(intI).Cells("Extx").Value
            Catch ex As Exception
                decExtX = 0
            End Try

            ' Only lines whose Vod is "." are processed. Lines already voided are skipped, so
            ' their stock is not returned a second time.
            If strVodX <> "." Then
                GoTo Siguiente
            End If

            Select Case strPluX
                Case "88990", "88992"
                Case "88920"
                Case "88921"
                Case "88922"
                Case "88923"
                Case "88924"
                Case "88925"
                Case Else
                    GoTo Siguiente3
            End Select

Siguiente3:

            Try
                intPtrX = grdCdx.Rows(intI).Cells("Ptr").Value
            Catch ex As Exception
                intPtrX = 0
            End Try

            ' The row is marked "V" in the grid before Actualizar_Plu and Sumar_Inventario run, so
            ' the stock is returned once for each voided line.
            strVodX = "V"
            Try
                grdCdx.Rows(intI).Cells("Vod").Value = strVodX
            Catch ex As Exception
                strVodX = "."
            End Try
            Actualizar_Plu()
            Sumar_Inventario()
Siguiente:
        Next intI
        ' This single update voids every PdvCdx line with this account pointer and records the
        ' canceller, the hour and the reason. It also clears the salesperson and sets the bonus to
        ' 0.
        strCta = "UPDATE PdvCdx SET PdvCdx_Vod = " & PreparaStr(strVodX) & " " _
            & ",PdvCdx_GteCanc = " & PreparaStr(strGteCX) & " " _
            & ",PdvCdx_HorCanc = " & PreparaStr(strHorCX) & " " _
            & ",PdvCdx_Mca = " & PreparaStr(mMotCanc) & " " _
            & ",PdvCdx_NumVen = " & PreparaStr("") & " " _
            & ",PdvCdx_Bono = " & PreparaStr(0) & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Plu: " & strCta
        Actualiza_datos2()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

        ' The delete runs here, not through Actualiza_datos, which only logs a failure: a failed
        ' delete must stop the cancellation before the account is closed with its payments.
        Try
            ' The pointer's payments must be gone before the account is deleted and closed. If the
            ' delete fails, the error is logged, a message is shown and the method stops before
            ' Borrar_Cta.
            strIns = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDCta)
            dapIns.DeleteCommand.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Registrar_CancelacionCuenta: " & strIns & " - " & ex.ToString
            Grabar_ErrLog()
            mMsg1 = "No se pudieron borrar los pagos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        Finally
            dapIns.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

        Borrar_Cta()

        ' mVecEmp is saved and then put back, so the flags seen after the cancellation are the
        ' ones from before Proceso_Pagar. mBolCancCta is True only while Proceso_Pagar runs.
        strVecEmpAnt = mVecEmp
        mBolCancCta = True
        Proceso_Pagar()
        mBolCancCta = False
        mVecEmp = strVecEmpAnt

        mSalirOrd = 0
        Inactivar_Cuenta()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the UPDATE the caller has already put in strCta against the account table through
    ''' dapCta.
    ''' </summary>
    Private Sub Actualizar_Cuenta()
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
    End Sub

    ''' <summary>
    ''' Same as Actualizar_Cuenta, but the statement is applied through Actualiza_datosCta2.
    ''' </summary>
    Private Sub Actualizar_Cuenta2()
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta2()
    End Sub

#End Region

#Region "  Actualizar para subir al servidor.  "

    ''' <summary>
    ''' Rebuilds the product board for the panel in strPan. btnDer and btnIzq set strPan before they
    ''' call this.
    ''' </summary>
    Private Sub Proceso_Tablero()
        Cuadros_Inicial()
        Inicializa_TodosCuadros()
        Cargar_Tablero()
        Exhibe_TodosCuadros()
    End Sub

#Region "  Actualiza Datos a procesar.  "

    Private Sub Actualiza_DatosPun()

        ' When mCnxBdVip is not 1, strDatos is not run at all and no message is shown.
        If mCnxBdVip <> 1 Then
            Exit Sub
        End If
        Try

            cnnBDCer.ConnectionString = modstrcnnBDVip
            cnnBDCer.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCer)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

            mMsg1 = "No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Finally
            ' Errors while releasing the command or the connection are ignored, so cleanup cannot
            ' cover up the message shown above.
            Try
                cmdDatos.Dispose()
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            Catch e As Exception
            End Try

        End Try

    End Sub

#End Region

    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        ' The print is wrapped by two audit calls, and strForma is set so the second call records
        ' the print.
        Verificar_AudTie()
        Proceso_imprimir()
        strForma = "Imprimir "
        Verificar_AudTieB()
    End Sub

#End Region

End Class
