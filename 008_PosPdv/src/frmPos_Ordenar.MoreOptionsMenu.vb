' Runs the order screen's "more options" button. It first checks for an unfinished combo, a
' pending charge or cash entry, then opens a modal options dialog. After the dialog closes, it
' acts on the option code left in mMasOpc: setting a yellow mode label, re-running the SKU path,
' writing account fields with UPDATE statements, printing a consolidated note, switching manager
' mode, or cancelling the whole account. Cancelling goes through a reason dialog, marks each
' unvoided grid line, updates line and payment rows, then runs the payment process under a cancel
' flag before closing the form. The helpers share fields such as strCta, strDatos, mPtr and
' davCdx, so each caller must fill strCta or strDatos before calling the routine that executes it.
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Data.SqlClient

Partial Public Class frmPos_Ordenar
    Inherits Form

    ''' <summary>
    ''' The guards run in a fixed order, and each failure exits before the dialog opens: an
    ''' unfinished combo build, the btn88910 flag, an open combo, then intSta97 = 1.
    ''' </summary>
    Private Sub btnMasOpc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMasOpc.Click
        ' bolAdm is always True, so each later "Case bolAdm" in a Boolean Select acts as the True
        ' branch.
        Dim bolAdm As Boolean = True
        If bolCmbCub Or bolCmbCubPro Then
            If Not bolCmbCubFin Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        ' Errors from the server check are swallowed, so the menu still opens when the check
        ' throws.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        modDataView = davCdx
        If bolCmb Or bolCmbMac Or bolCmbMacCan Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If
        ' Verificar_Tablero runs both before and after the dialog.
        GroupBox1.Visible = True
        Verificar_Tablero()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_MasOpciones
        frm.ShowDialog()
        frm.Dispose()
        Verificar_Tablero()
        ' Options 0, 7, 8 and 15 do nothing here. Label-only options (1, 13, 17, 20, 21, 24) put
        ' lblSelPlu in yellow on black as a pending-mode marker for later input.
        Select Case mMasOpc
            Case 0
            Case 1
                lblSelPlu.Text = "Exhibir Precio"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 2
                ' Options 2 and 3 put the returned code into txtSku and run the normal SKU path.
                ' An empty code is ignored.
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
                Inicializar_VistaNota()
                Exhibe_Cuenta()
            Case 7
            Case 8
            Case 9
                ' The credit limit is checked only when credit was chosen and mMaxCre is nonzero.
                ' For example, a previous balance of 800 plus a total of 300 gives 1100, which
                ' exceeds a limit of 1000, so the customer is cleared and no update is written.
                If mCre = 1 Then

                    If mMaxCre <> 0 Then
                        Try
                            ' Unparsable total text counts as 0 for the limit check.
                            decTotDeb = CDec(lblTot.Text)
                        Catch ex As Exception
                            decTotDeb = 0
                        End Try
                        If (mdecSalAnt + decTotDeb) > mMaxCre Then
                            Exhibe_MsgLimCre()
                            mCre = 0
                            mCli = ""
                            mNomCli = ""
                            Label_Credito()
                            Cursor.Current = Cursors.Default
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' This update is reached both when credit passed and when mCre is not 1. It writes
                ' the customer code and name to the account row keyed by mPtr.
                strCta = "UPDATE PdvCta SET " & "PdvCta_Cli = " & PreparaStr(mCli) & " ,PdvCta_NomCta = " & PreparaStr(mNomCli) & " " & "WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
                Label_Credito()

            Case 10
                Leer_CtaAbi()           'Lee SdoCta para ver si ya se abrió
                If strStaAbi = "1" Then  'Si ya se abrió
                    Inactivar_Cuenta2()
                    Me.Close()
                    Exit Sub
                End If
                ' The consolidated print scans every line. A "1" at position 22 or 53 of aVec
                ' marks a combo and ends the scan, and any aStaEnv other than "s" marks unsent
                ' items.
                If mImpCons = 1 Then
                    bolStaCmb = False
                    bolStaEnv = True
                    For intI = 0 To davCdx.Count - 1
                        Try 'Para que no marque error si es null
                            strVecPlu = davCdx(intI)("aVec")
                        Catch ex As Exception
                            ' A null vector becomes 200 zeros, so the Mid checks read "0".
                            strVecPlu = StrDup(200, "0")
                        End Try
                        If Mid(strVecPlu, 22, 1) = "1" Then
                            bolStaCmb = True
                            Exit For
                        End If
                        If Mid(strVecPlu, 53, 1) = "1" Then
                            bolStaCmb = True
                            Exit For
                        End If
                        If Not davCdx(intI)("aStaEnv") = "s" Then
                            bolStaEnv = False
                        End If
                    Next
                    ' Because the scan stops at the first combo, only lines before it count toward
                    ' bolStaEnv. Unsent lines are reported ahead of combos.
                    If bolStaEnv = False Then
                        Exhibir_EnviarPlus()
                    Else
                        If bolStaCmb = False Then
                            bolNotSep = False
                            mBolStaImp = False
                            Imprimir_Nota()
                            Boton_Inicial()
                            Exhibe_Cuenta()
                            ' With at most one note the account is deactivated and the form closed
                            ' after printing. Val of an empty mNot gives 0.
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
                    ' mImpCons is reset so the consolidated print needs a new request.
                    mImpCons = 0
                End If
                Exit Select
            Case 11
                ' After confirmation, up to four memo lines mMemo(1) to mMemo(4) are added to the
                ' grid. Blank ones are skipped, and each added line gets a "*" prefix and an empty
                ' short name.
                If mintBtnRes = 1 Then
                    For intD = 1 To 4
                        Try ' PARA QUE NO MARQUE ERROR SI SE VA AGREGAR UN STRING VACIO
                            ' A missing or Nothing entry falls back to an empty string.
                            strNomLX = mMemo(intD).TrimEnd
                        Catch ex As Exception
                            strNomLX = ""
                        End Try
                        strNomCX = ""
                        If strNomLX = "" Then
                        Else
                            strNomLX = "*" & strNomLX
                            Asignar_GridMemo()
                        End If
                    Next
                End If
                Exit Select
            Case 12
                ' Works like option 9 but without the credit check, and it also stores mTel in
                ' PdvCta_TipVxt.
                strCta = "UPDATE PdvCta SET " & "PdvCta_Cli = " & PreparaStr(mCli) & " ,PdvCta_NomCta = " & PreparaStr(mNomCli) & " " & ",PdvCta_TipVxt = " & PreparaStr(mTel) & " " & "WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()

            Case 13
                lblSelPlu.Text = "Exhibir Firma"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
            Case 14
                ' Changing the account type also updates lblTipo and rebuilds the whole board.
                strCta = "UPDATE PdvCta SET PdvCta_Tip = " & PreparaStr(mTip) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
                lblTipo.Text = mNomTip
                Proceso_Tablero()

                Exit Select
            Case 15
            Case 16
                Leer_CtaAbi()           'Lee SdoCta para ver si ya se abrió
                If strStaAbi = "1" Then  'Si ya se abrió
                    Inactivar_Cuenta2()
                    Me.Close()
                    Exit Sub
                Else
                    ' Cancelling is gated on position 74 of the employee vector mVecEmp.
                    Select Case Mid(mVecEmp, 74, 1) = "1"
                        Case "0"
                            Exhibir_MsgOpcNoAutorizada()
                        Case "1"
                            ' With lines present, cancelling needs confirmation and every line
                            ' sent, and any unsent line aborts with a message. With no lines, the
                            ' account is deleted and the form closes.
                            If davCdx.Count > 0 Then
                                mMsg1 = "¿ Desea cancelar la cuenta ?"
                                mMsg1Aut = "CONFIRMAR  CANCELACION"
                                Exhibir_Confirmacion()
                                If mintBtnRes = 1 Then
                                    For intI = 0 To davCdx.Count - 1
                                        If Not davCdx(intI)("aStaEnv") = "s" Then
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
                                    Next
                                    ' Registrar_CancelacionCuenta ends with Me.Close, but Close
                                    ' does not end this handler, so Enviar_Comanda and the alert
                                    ' flag still run afterwards.
                                    Registrar_CancelacionCuenta()
                                    Enviar_Comanda()
                                    'SISTEMA DE ALERTAS
                                    If Mid(mVecPdv, 54, 1) = "1" Then
                                        intAlert = 1
                                        intNumAlerta(1) = 1
                                    End If
                                    'FIN SISTEMA DE ALERTAS

                                End If

                            Else
                                mSalirOrd = 0
                                Borrar_Cta()
                                Me.Close()
                                Exit Sub
                            End If
                    End Select
                End If
                Exit Select
            Case 17
                lblSelPlu.Text = "Báscula manual"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                Exit Select
            Case 18
                MasOpciones_18()
                Exit Select
            Case 19
                ' Option 19 toggles price-table mode. mBolAutTabPre True sets bolTabPre False, so
                ' the second Select turns the mode on and hides Boton0. mBolAutTabPre False sets
                ' bolTabPre True, so the mode is cleared and the label reset.
                intNum = 0
                Select Case mBolAutTabPre
                    Case False
                        bolTabPre = True
                    Case bolAdm
                        bolTabPre = False
                End Select
                Select Case bolTabPre
                    Case False
                        lblSelPlu.Text = "TABLA DE PRECIOS"
                        lblSelPlu.BackColor = Color.Yellow
                        lblSelPlu.ForeColor = Color.Black
                        bolTabPre = True
                        Boton0.Visible = False
                    Case bolAdm
                        Boton0.Visible = True
                        bolTabPre = False
                        bolMod = False
                        strNomMod = ""
                        Inicializar_SelPlu()
                End Select
                Exit Select
            Case 20
                lblSelPlu.Text = "Exhibir Existencia"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                Exit Select
            Case 21
                lblSelPlu.Text = "Imprimir nota 2 veces"
                lblSelPlu.BackColor = Color.Yellow
                lblSelPlu.ForeColor = Color.Black
                ' Both duplicate flags are set together, matching the label text.
                mbolDupCob = True
                mbolDupDeb = True
                Exit Select
            Case 22
                Cursor.Current = Cursors.WaitCursor
                InicializacionPinPad()
                Cursor.Current = Cursors.Default
            Case 23
                Cursor.Current = Cursors.WaitCursor
                ' Option 23 toggles manager mode. If it is already active, the saved employee
                ' vector is restored and the mode cleared.
                If lblSelPlu.Text = "Gerente" Then
                    Inicializar_SelPlu()
                    strNumGte = ""
                    mVecEmp = strVecEmpAnt
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If

                ' mVecEmp is saved before the manager is read, so leaving manager mode can restore
                ' it.
                strVecEmpAnt = mVecEmp
                mSta = 11
                mBolBanda = False
                Dim frmCaj As New frmPos_AsignarCajero
                frmCaj.ShowDialog()
                frmCaj.Dispose()
                Cursor.Current = Cursors.Default
                strNumGte = mCaj
                ' An empty mCaj means the cashier dialog was cancelled or closed.
                If strNumGte = "" Then  'SI CANCEL O X
                Else
                    Leer_Gte()
                    ' When neither mBolHuella nor mBolBanda is set after Leer_Gte, a NIP is asked
                    ' for and compared with strPsw. Otherwise manager mode is granted directly.
                    If mBolHuella = False And mBolBanda = False Then
                        Dim frmNip As New frmPos_AsignarNip
                        frmNip.ShowDialog()
                        frmNip.Dispose()
                        Cursor.Current = Cursors.Default
                        If mNip <> strPsw Then
                            mMsg1 = "Contraseña incorrecta"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            strNumGte = ""
                            Exit Sub
                        End If
                        mGte = 1
                        lblSelPlu.Text = "Gerente"
                        lblSelPlu.BackColor = Color.Yellow
                        lblSelPlu.ForeColor = Color.Black
                    Else
                        mGte = 1
                        lblSelPlu.Text = "Gerente"
                        lblSelPlu.BackColor = Color.Yellow
                        lblSelPlu.ForeColor = Color.Black
                    End If
                End If
                Exit Select


            Case 24
                ' If the dialog left mBtnSalir = 1, mMasOpc is reset and the handler exits without
                ' the final refocus.
                If mBtnSalir = 1 Then
                    mMasOpc = 0
                    Exit Sub
                Else
                    lblSelPlu.Text = "Descuento por Plu"
                    lblSelPlu.BackColor = Color.Yellow
                    lblSelPlu.ForeColor = Color.Black
                End If

        End Select
        ' Every option that does not exit early ends here, restoring the cursor and focus to the
        ' SKU box.
        Cursor.Current = Cursors.Default
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    ''' <summary>
    ''' lblCredito is shown only while a customer code mCli is set.
    ''' </summary>
    Private Sub Label_Credito()
        If mCli <> "" Then
            lblCredito.Visible = False
            lblCredito.Visible = True
        Else
            lblCredito.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Cancels the current account: asks for a reason, voids each unvoided grid line with its PLU
    ''' and inventory updates, stamps all lines of mPtr, deletes payments and the account, runs
    ''' Proceso_Pagar in cancel mode, then deactivates and closes.
    ''' </summary>
    Private Sub Registrar_CancelacionCuenta()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMot As New frmPos_MotivosCanc
        ' The reason defaults to "." in case the dialog does not set it.
        mMotCanc = "."
        frmMot.ShowDialog()
        frmMot.Dispose()
        Cursor.Current = Cursors.Default
        ' Leaving the reason dialog with the exit button deactivates and closes without writing
        ' any cancellation.
        If mBtnSalir = 1 Then
            mSalirOrd = 0
            Inactivar_Cuenta()
            Me.Close()
            Exit Sub
        End If
        If Val(mNot) > 1 Then
            btnImprimir.Enabled = False
        End If
        strVodX = "V"
        strGteCX = mEmp
        ' The cancellation time is 24-hour "HH:mm", for example 14:05.
        strHorCX = Now.ToString("HH:mm")

        'Para que no marque error de que el Connection ya se está usando en un Reader
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        ' The loop bound comes from davCdx but the cells come from grdCdx, so the grid needs at
        ' least as many rows. Failed reads fall back to quantity 1, prices 0, a vector of 200
        ' zeros and Vod ".".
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
            ' Only lines whose Vod is "." are voided here. Each one is marked "V" in the grid, and
            ' Actualizar_Plu and Sumar_Inventario then use the row values just loaded into the
            ' shared fields.
            If strVodX = "." Then
                Select Case strPluX
                    Case "88990", "88992", "88920", "88921", "88922", "88923", "88924", "88925"
                End Select
                'SI NO ES VENTA REGULAR

                Try
                    intPtrX = grdCdx.Rows(intI).Cells("Ptr").Value
                Catch ex As Exception
                    intPtrX = 0
                End Try

                strVodX = "V"
                Try
                    grdCdx.Rows(intI).Cells("Vod").Value = strVodX
                Catch ex As Exception
                    strVodX = "."
                End Try

                Actualizar_Plu()
                Sumar_Inventario()

            End If
        Next

        ' After the loop strVodX holds the last row's value. This UPDATE writes it, with the
        ' cancelling employee, time and reason, to every line of account mPtr, and clears
        ' PdvCdx_NumVen and PdvCdx_Bono.
        strCta = "UPDATE PdvCdx SET PdvCdx_Vod = " & PreparaStr(strVodX) & " ,PdvCdx_GteCanc = " & PreparaStr(strGteCX) & " ,PdvCdx_HorCanc = " & PreparaStr(strHorCX) & " ,PdvCdx_Mca = " & PreparaStr(mMotCanc) &
            " ,PdvCdx_NumVen = " & PreparaStr("") & " ,PdvCdx_Bono = " & PreparaStr(0) &
            " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)

        '*************************REGISTRAR ELIMINACION DE PLUS***************************************************************************
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Actualizar_Plu: " & strCta
        Actualiza_datos2()

        ' Both connections are closed and disposed before the payment delete, which builds its
        ' command on cnnBDCta again.
        cnnBDCta.Close()
        cnnBDCta.Dispose()
        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

        Try
            ' Errors from deleting the account's payment rows are swallowed, and dapIns is
            ' disposed either way.
            strIns = "DELETE PdvPag WHERE PdvPag_Ptr = " & PreparaStr(mPtr)
            dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDCta)
            strDatos = strIns
            Actualiza_datos()
        Catch ex As Exception
        Finally
            dapIns.Dispose()
        End Try
        Borrar_Cta()
        ' mVecEmp is saved and restored around Proceso_Pagar, which runs with mBolCancCta True
        ' only for this call.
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
    ''' The caller must set strCta first. The same text goes into strDatos for Actualiza_datosCta to
    ''' execute.
    ''' </summary>
    Private Sub Actualizar_Cuenta()
        'updatecommand para actualizar cuenta
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
    End Sub
    ''' <summary>
    ''' Same as Actualizar_Cuenta, but the statement is executed by Actualiza_datosCta2.
    ''' </summary>
    Private Sub Actualizar_Cuenta2()
        'updatecommand para actualizar cuenta
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta2()

    End Sub

    ''' <summary>
    ''' The board is rebuilt in four steps: reset squares, initialize all, load the board, then
    ''' display all.
    ''' </summary>
    Private Sub Proceso_Tablero()
        Cuadros_Inicial()
        Inicializa_TodosCuadros()
        Cargar_Tablero()
        Exhibe_TodosCuadros()
    End Sub

    ''' <summary>
    ''' strDatos runs against the BDVip connection only when mCnxBdVip = 1, using a connection
    ''' opened for this call. Any failure shows a "no connection" message, and cleanup errors are
    ''' swallowed.
    ''' </summary>
    Private Sub Actualiza_DatosPun()
        'DESCONTAR PUNTOS EN TARGETONES
        If mCnxBdVip = 1 Then
            Try
                cnnBDCer.ConnectionString = modstrcnnBDVip
                cnnBDCer.Open()
                cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCer)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
                mMsg1 = "No hay conexión a BDVip"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Finally
                Try
                    cmdDatos.Dispose()
                    cnnBDCer.Close()
                    cnnBDCer.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Printing is refused when mbolTieAir is set. Otherwise the Verificar_AudTie check runs before
    ''' printing, and Verificar_AudTieB and Verificar_Alerta run after it with strForma set to
    ''' "Imprimir ".
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImprimir.Click
        bolTotal = False  'PARA QUE IMPRIMA SOLO FORMA DE PAGO QUE RESTA
        If mbolTieAir Then
            Msg_TiempoAire()
            Me.ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
        Verificar_AudTie()
        Proceso_imprimir()
        strForma = "Imprimir "
        Verificar_AudTieB()
        Verificar_Alerta()
    End Sub

    ''' <summary>
    ''' Fills the shared message fields and shows the "not authorized" message used by the print
    ''' button.
    ''' </summary>
    Private Sub Msg_TiempoAire()
        mMsg1 = "Función tiempo aire no autorizada"
        mMsg1Aut = "NO AUTORIZADO  -  Es tiempo aire"
        mintMsgAut = 0
        Exhibir_Mensaje()
    End Sub
End Class
