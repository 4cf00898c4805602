' Runs the point-of-sale account-entry screen. On load it resets the shared module state, applies
' feature flags read as single characters of mVecPos, mVecEmp, mVecPdv and mAutPdv, lists the
' accounts, and may open the table administrator or assign an automatic account. Keypad digits
' build up in strCve, and Enter sends the text box contents through Proceso_Enter. That routine
' validates the entry, normalises it into mCta, and then either writes a new PdvCta row or reopens
' an existing one. Successful paths mark the row active through Activar_Cuenta, call Sub_Ordenar
' and close the form; Btn_Salir leaves the same way with its own exit flags.
Imports System.Data.SqlClient

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    Private Sub frmPos_Cuenta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' aa holds True so that the Select Case near the end of Load can match mbolCobNotSep
        ' against True.
        Dim aa As Boolean = True
        Verificar_AudTie()
        intTab = 3
        bolBtnOrd = False
        mImpNot = 0
        mCdx = 0
        mWeb = 0
        mCtaUso = 0
        intK = 0
        intEnt = 0
        mCre = 0
        mMaxCre = 0
        mModCre = 0
        mTel = 0
        mAbrNom = ""
        ' When mbolCobNotSep is True, mCta keeps its previous value, because the end of Load feeds
        ' it back into Proceso_Enter.
        If mbolCobNotSep = False Then
            mCta = ""
        End If
        mStaCtaAut = False
        ' When character 37 of mVecPos is "1", mTip is forced to 4 before Asignar_mNomTip runs;
        ' the same flag and value later decide whether Btn_VtaDom is called.
        If Mid(mVecPos, 37, 1) = "1" Then
            mTip = 4
        End If
        Asignar_mNomTip()
        mCli = ""
        mNomCli = ""
        mNomCta = ""
        mbolES = False
        mbolCanTel = False
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = (Now.Date).ToShortDateString
        ' tmrOrd starts unless character 97 of mVecEmp is "1" or mAut is "5"; the
        ' table-administrator paths recompute this same condition after their dialog closes.
        If Mid(mVecEmp, 97, 1) = "1" Then
        Else
            Select Case mAut
                Case "5"
                Case Else
                    tmrOrd.Enabled = True
            End Select
        End If
        txtCve.Text = ""
        lblNom.Text = mEmp & "  " & mAut & "  " & mNomEmpL
        lblPos.Text = mPos
        lblloc.Text = mLoc
        Exhibir_Cuentas()
        txtCve.Focus()

        ' Exceeding the open-account limit shows a message and skips the automatic account. The
        ' rest of Load still runs.
        If Mid(mVecEmp, 67, 1) = "1" Then
            ' A limit of 0 means no limit. Example: with mintMaxCta 10 and intCtasAbi 10, 11 > 10,
            ' so the automatic account is not assigned.
            If mintMaxCta <> 0 Then
                If intCtasAbi + 1 > mintMaxCta Then
                    mMsg1 = "Excede las " & mintMaxCta.ToString & " cuentas abiertas"
                    mMsg1Aut = "NO  AUTORIZADO  -  Sólo  " & mintMaxCta.ToString & "  cuentas abiertas autorizadas"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Text = ""
                    strCve = ""
                    txtCve.Focus()
                    mSalirOrd = 1
                End If
            End If
            ' mSalirOrd acts as a one-shot flag: a value of 1 skips Asignar_CtaAutomatica and is
            ' reset to 0 straight away, so later code always sees 0.
            If mSalirOrd = 0 Then
                Asignar_CtaAutomatica()
            Else
                mSalirOrd = 0
            End If
        Else
            mSalirOrd = 0
        End If

        If mAut = "5" Then
            lblCambio.Visible = True
            lblCambio.Text = "CAMBIO  " & Format(mdecCamMn, "#,##0.00").ToString
        Else
            lblCambio.Visible = False
        End If

        If Mid(mVecPos, 17, 1) = "1" Then
            ' Verificar si es su PDV debe soportar Administrador de mesas
            If Mid(mAutPdv, 1, 1) = "1" Then
                ' mintBtnRes is preset to 1 before the modal dialog, and the block below runs only
                ' if it is still 1 when the dialog returns.
                mintBtnRes = 1
                ' The order timer stays stopped while the modal table dialog is open.
                tmrOrd.Enabled = False
                Administrador_Mesas()
                tmrOrd.Enabled = (Mid(mVecEmp, 97, 1) <> "1" AndAlso mAut <> "5")
                If mintBtnRes = 1 Then
                    ' Indica que ya se escogió la mesa, asignar su numero
                    If mCta <> "" Then
                        txtCve.Text = mCta
                        strCve = mCta
                        ' A table picked in the dialog goes through the same validation and
                        ' open-or-create logic as a typed account.
                        Proceso_Enter()
                    Else
                        ' Es un servicio No tiene asignado un numero de cuenta, asignarlo
                        mbolES = True
                        Asignar_mNomTip()
                        Asignar_CtaAutomatica()
                    End If
                End If
            End If
        End If
        ' When mRes is 1, the form and the grdCdx grid are rescaled to mWidht by mHeight and the
        ' form is centred again.
        If mRes = 1 Then
            Dim claseResize As New claseResizeForm()
            claseResize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdCdx
            claseResize.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If

        If Mid(mVecPos, 37, 1) = "1" Then
            ' Revisa si es Vta. Domicilio
            If mTip = 4 Then
                If mAut <> "9" Then
                    Btn_VtaDom()
                End If
            End If
        End If
        Verificar_Botones()
        intSta = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_Botones()
                Exhibir_Botones()
                Cargar_Btn()
                ' intI, intSta and intBtn are set just before each call instead of being passed as
                ' arguments, and intSta goes back to 0 after each group.
                intI = 4
                intSta = 1
                Leer_BtnBas7()
                Asignar_Boton7()
                intSta = 0
                ' When intMaxRep is below 1, this loop does not run.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
                intI = 64
                intSta = 1
                intBtn = 10
                Asignar_Boton7()
                intI = 10
                Exhibe_BtnRep()
                intSta = 0
                ' Any failure while applying mColor is ignored.
                Try
                    GroupBox2.BackColor = mColor
                Catch ex As Exception
                End Try
            End If
        End If

        ' When mbolCobNotSep is True, the preserved mCta is entered automatically; if that throws,
        ' focus simply returns to txtCve.
        Select Case mbolCobNotSep
            Case False
                Me.ActiveControl = txtCve
            Case aa
                Try
                    strCve = mCta
                    txtCve.Text = strCve
                    Proceso_Enter()
                Catch ex As Exception
                    Me.ActiveControl = txtCve
                End Try
        End Select
        If Mid(mVecPos, 82, 1) = "1" Then
            ' Validar si usa el Alfanumérico
            fraAlfa.Visible = True
        End If
        If Mid(mVecEmp, 51, 1) = "1" Then
            btnOrd.Visible = True
        Else
            btnOrd.Visible = False
        End If
        ' 0 hides the reservation panel, 1 uses the singular label, and any other value uses the
        ' plural, e.g. 3 shows "3  Reservaciones".
        Select Case mintRsv
            Case 0
                GroupBox1.Visible = False
                lblRsv.Visible = False
            Case 1
                GroupBox1.Visible = True
                lblRsv.Text = Me.Visible
                lblRsv.Text = mintRsv.ToString & "  Reservación"
            Case Else
                GroupBox1.Visible = True
                lblRsv.Text = Me.Visible
                lblRsv.Text = mintRsv.ToString & "  Reservaciones"
        End Select

        Verificar_AudTieB()
        Me.ActiveControl = txtCve
        lblEfeCaj.Text = ""
        ' The cash-in-drawer amount is shown only when character 5 of mVecEmp and character 153 of
        ' mVecPdv are both "1".
        If Mid(mVecEmp, 5, 1) = "1" Then
            If Mid(mVecPdv, 153, 1) = "1" Then
                lblEfeCaj.Text = Format(mEfeCaj, "#,##0.00").ToString
            End If
        End If
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Verificar_tmrOrd runs on every close, including the paths that already called it before
    ''' Me.Close.
    ''' </summary>
    Private Sub frmPos_Cuenta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Verificar_tmrOrd()
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        ' Each keypad button appends to strCve and Asignar_txtCve mirrors it; "00" adds two
        ' characters, and length is checked only on Enter.
        strCve = strCve & "00"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        ' A failed connection check is ignored, so Enter always continues into Proceso_Enter.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        Proceso_Enter()
    End Sub

    Private Sub Proceso_Enter()
        Dim aa As Boolean = True
        Try
            ' The text box is the source of truth: anything the keypad built in strCve is replaced
            ' by the trimmed box contents.
            strCve = txtCve.Text.Trim
        Catch ex As Exception
        End Try
        ' An empty entry shows a message only when intEnt is 1; Load sets intEnt to 0, so by
        ' default an empty entry just refocuses the box.
        If strCve = "" And intEnt = 1 Then
            mMsg1 = "Debe ingresar un número de cuenta"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
            Exit Sub
        Else
            If strCve = "" Then
                txtCve.Focus()
                Exit Sub
            Else
                If strCve = "" Then
                    mMsg1 = "La cuenta debe ser mayor de 0"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Text = ""
                    strCve = ""
                    txtCve.Focus()
                    Exit Sub
                Else
                    ' Unless character 28 of mVecPos is "1", any entry whose Val is 0 is rejected,
                    ' e.g. "0", "000", or "A1", since Val stops at the first non-numeric
                    ' character.
                    If Mid(mVecPos, 28, 1) <> "1" Then
                        If Val(strCve) = 0 Then
                            mMsg1 = "La cuenta debe ser mayor de 0"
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
        ' Entries over six characters are refused, e.g. "1234567".
        If Len(strCve) > 6 Then
            mMsg1 = "Excede máximo de 6 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Text = ""
            strCve = ""
            txtCve.Focus()
            Exit Sub
        End If
        ' Under cash control, a cap of 0 disables the check; otherwise new entry is refused once
        ' cash reaches the cap, e.g. mEfeCaj 5000 with mMaxEfe 5000.
        If Mid(mVecEmp, 5, 1) = "1" Then
            ' Verificar si es su PDV debe soportar Control de caja
            If mMaxEfe = 0 Then
            Else
                If mEfeCaj >= mMaxEfe Then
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
        End If
        Try
            strCve = strCve.Trim
        Catch ex As Exception
        End Try
        ' For mAut "2" the entry is left-padded with zeros to six characters, "42" becoming
        ' "000042", unless character 28 of mVecPos is "1".
        If mAut = "2" Then
            ' La cuenta son los ultimos 6 digitos del folio de la cuenta
            If Len(strCve) > 6 Then
                strCve = Mid(strCve, Len(strCve) - 5)
            Else
                If Mid(mVecPos, 28, 1) = "1" Then
                    strCve = strCve
                Else
                    strCve = StrDup(6 - Len(strCve), "0") & strCve
                End If
            End If
            Try
                ' The account becomes the employee number followed by the last two characters of
                ' the entry. For example, employee "15" with entry "000042" gives "1542". A
                ' one-character entry, which is possible when position 28 skips padding, is kept
                ' whole, so "5" gives "155".
                mCta = mEmp & Strings.Right(strCve, 2)
            Catch ex As Exception
                mCta = ""
            End Try
        Else
            ' For any other mAut, mCta is the entry padded to six digits, e.g. "42" gives
            ' "000042", or the raw entry when character 28 of mVecPos is "1".
            Try
                If Mid(mVecPos, 28, 1) = "1" Then
                    mCta = strCve
                Else
                    mCta = StrDup(6 - Len(strCve), "0") & strCve
                End If
            Catch ex As Exception
                mCta = ""
            End Try
        End If
        ' If a reservation is found for the table, Msg_MesaRes handles it and nothing is opened or
        ' created.
        If Mid(mVecPdv, 107, 1) = "1" Then
            ' Pdv Supera Reservación de Mesas el valor es TRUE
            Validar_Reservacion()
            If bolExisteRes = True Then
                ' Si hay reservación
                Msg_MesaRes()
                Exit Sub
            End If
        End If
        ' Revisar primero si la cuenta ya existe, si no existe, preguntar si se desea crear
        For intK = 0 To davCdx.Count - 1
            If davCdx(intK).Item("aCta") = mCta Then
                mPtrUltCtaSel = intK
            End If
        Next
        ' The query is built by concatenating values passed through PreparaStr; the branches below
        ' depend on bolExisteCta after Leer_Cta reads the query held in strCta.
        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0")
        Leer_Cta()
        If bolExisteCta = False Then
            ' The open-account limit is checked again here because only a new account raises the
            ' count.
            If mintMaxCta <> 0 Then
                If intCtasAbi + 1 > mintMaxCta Then
                    mMsg1 = "Excede las " & mintMaxCta.ToString & " cuentas abiertas"
                    mMsg1Aut = "NO  AUTORIZADO  -  Sólo  " & mintMaxCta.ToString & "  cuentas abiertas autorizadas"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    txtCve.Text = ""
                    strCve = ""
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
            ' The current employee becomes the opener of the new account.
            mAbr = mEmp
            mAbrNom = mAbr & "  " & mNomEmpL
            If mCli = "" Then
                ' When character 146 of mVecPos is "1" and no client is set, the user is asked
                ' about credit; if the credit dialog returns without a client, the screen exits
                ' through Btn_Salir and no row is written.
                If Mid(mVecPos, 146, 1) = "1" Then
                    mMsg1 = "¿ Es cuenta a crédito ?"
                    mMsg1Aut = "CONFIRMAR  CREDITO"
                    Exhibir_Confirmacion()
                    If mintBtnRes = 1 Then
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        tmrOrd.Enabled = False
                        mCli = ""
                        Dim formAsigCred As New frmPos_AsignarCredito()
                        formAsigCred.ShowDialog()
                        formAsigCred.Dispose()
                        tmrOrd.Enabled = True
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        If mCli = "" Then
                            Btn_Salir()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' After Grabar_Cta the row is read again by opener, account and status "1" before
            ' Activar_Cuenta, which updates by mPtr.
            Grabar_Cta()
            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Abr = " & PreparaStr(mAbr) & " AND PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_Sta = " & PreparaStr("1")
            Leer_Cta()
            Verificar_tmrOrd()
            Activar_Cuenta()
            Sub_Ordenar()
            Me.Close()
            Exit Sub
        ElseIf bolExisteCta = aa Then
            ' The first matching case wins. An account in use is refused unless character 52 of
            ' mVecEmp is "1", an account with strStaAbi "1" goes to Msg_CtaCob, and even with that
            ' flag an in-use account is still refused when mTel is 0 and mCtaUso is not 1.
            If strStaAct = "1" AndAlso Mid(mVecEmp, 52, 1) <> "1" Then
                Msg_CtaEnUso()
            ElseIf strStaAbi = "1" Then
                Msg_CtaCob()
            ElseIf mTel = 0 AndAlso strStaAct = "1" AndAlso mCtaUso <> 1 Then
                Msg_CtaEnUso()
            Else
                ' mAut "1", "5" and "9" may open any account; any other mAut may open only an
                ' account whose opener mAbr equals mEmp, and otherwise the opener's number is
                ' shown.
                Select Case mAut
                    Case "1", "5", "9"
                        mCdx = 1
                        Verificar_tmrOrd()
                        mPan = 0
                        Activar_Cuenta()
                        Sub_Ordenar()
                        Me.Close()
                    Case Else
                        Select Case mEmp
                            Case mAbr
                                mCdx = 1
                                Verificar_tmrOrd()
                                mPan = 0
                                ' The account is read again by number with status "1" before
                                ' activation.
                                strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_Sta= " & PreparaStr("1")
                                Leer_Cta()
                                Activar_Cuenta()
                                Sub_Ordenar()
                                Me.Close()
                            Case Else
                                mMsg1 = "Cuenta abierta por el número " & mAbr
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                txtCve.Text = ""
                                strCve = ""
                        End Select
                End Select
            End If
        End If
    End Sub

    Private Sub Activar_Cuenta()
        ' Sets PdvCta_Sta to "1" on the row whose PdvCta_Con equals mPtr. The statement runs
        ' through strDatos in Actualiza_datosCta; the UpdateCommand assigned to dapCta is not
        ' executed here.
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("1") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()
    End Sub

    Private Sub Actualiza_datosCta()
        ' Opens cnnBDCta with modstrcnnBDPdv and runs strDatos as a non-query; any error is
        ' discarded, and the command and connection are released in Finally.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    Private Sub btnMasOpciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMasOpciones.Click
        ' The timer stays stopped while the options dialog is open, then restarts under the same
        ' rule Load uses.
        tmrOrd.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim formMasOpc As New frmPos_MasOpcCta()
        formMasOpc.ShowDialog()
        formMasOpc.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Mid(mVecEmp, 97, 1) = "1" Then
        Else
            Select Case mAut
                Case "5"
                Case Else
                    tmrOrd.Enabled = True
            End Select
        End If
        ' mMasOpc "5" switches the waiter: mEmp5 and mNom5 hold the previous employee, and mCaj
        ' holds the new number. The same number, an unknown employee, or strTur "0" each restore
        ' mEmp and mNomEmpL.
        If mMasOpc = "5" Then
            ' Es mesero
            If mEmp5 = mCaj Then
                mEmp = mEmp5
                mNomEmpL = mNom5
                mMsg1 = "Es el mismo número"
                mMsg1Aut = "NO AUTORIZADO"
                mintMsgAut = 0
                Beep()
                Exhibir_Mensaje()
                Exit Sub
            End If
            ' mEmp already holds the new number when Leer_Emp runs, so every failure branch has to
            ' restore it.
            mEmp = mCaj
            Leer_Emp()
            If bolExiste = False Then
                mEmp = mEmp5
                mNomEmpL = mNom5
                mMsg1 = "El empleado no existe"
                mMsg1Aut = "NO AUTORIZADO"
                mintMsgAut = 0
                Beep()
                Exhibir_Mensaje()
            Else
                ' Verificar si ya se dió la salida
                If strTur = "0" Then
                    ' Si es 0, el empleado ya terminó su turno
                    mEmp = mEmp5
                    mNomEmpL = mNom5
                    mMsg1 = "El empleado ya se dió salida"
                    mMsg1Aut = "NO AUTORIZADO"
                    mintMsgAut = 0
                    Beep()
                    Exhibir_Mensaje()
                Else
                    Fin_DeTurno()
                End If
            End If
        End If
    End Sub

    Private Sub btnSalir_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Btn_Salir()
    End Sub

    Private Sub Btn_Salir()
        ' Clears the separate-note state so the next Load will not enter mCta again. mPan and
        ' mSalirCta are set to 1 before Sub_Ordenar, whereas the existing-account path sets mPan
        ' to 0.
        Verificar_tmrOrd()
        mbolCobNotSep = False
        mNotSep = 0
        mPan = 1
        mSalirCta = 1
        Sub_Ordenar()
        Me.Close()
    End Sub

    Private Sub btnAdmMesas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdmMesas.Click
        ' Verificar si es su PDV debe soportar Administrador de mesas
        If Mid(mAutPdv, 1, 1) <> "1" Then
            mMsg1 = "Esta opción requiere licencia"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
        Else
            If Mid(mVecEmp, 75, 1) = "1" Then
                ' Opción autorizada
                mintBtnRes = 1
                tmrOrd.Enabled = False
                Administrador_Mesas()
                tmrOrd.Enabled = (Mid(mVecEmp, 97, 1) <> "1" AndAlso mAut <> "5")
                If mintBtnRes = 1 Then
                    ' Indica que ya se escogió la mesa, asignar su numero
                    If mCta <> "" Then
                        txtCve.Text = mCta
                        strCve = mCta
                        Proceso_Enter()
                    Else
                        ' Es un servicio No tiene asignado un numero de cuenta, asignarlo
                        mbolES = True
                        Asignar_mNomTip()
                        Asignar_CtaAutomatica()
                    End If
                End If
            Else
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO AUTORIZADO"
                mintMsgAut = 0
                Beep()
                Exhibir_Mensaje()
            End If
        End If
    End Sub

    Private Sub Administrador_Mesas()
        ' mAdmMes is 1 only while the table dialog is open.
        mAdmMes = 1
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim formResMesas As New FrmPos_AdmMesas()
        formResMesas.ShowDialog()
        formResMesas.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        mAdmMes = 0
    End Sub

    Private Sub btnLibConcEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLibConcEmp.Click
        ' Concurrency can be released here only when character 66 of mVecEmp is "1".
        If Mid(mVecEmp, 66, 1) = "1" Then
            Liberar_Concurrencia()
        Else
            mMsg1 = "Llame al gerente para liberar concurrencia"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnDuplicado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicado.Click
        ' mOpc and mTktCli are set before the reprint dialog opens, so they are already in place
        ' when it runs.
        If Mid(mVecEmp, 60, 1) = "1" Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            mOpc = 5 ' Indica que se está ejecutando la opcion de dup de repor desde el pdv cta
            mTktCli = 0 ' Consola
            Dim formDup As New frmPos_ReimprimirCtasCerr
            formDup.ShowDialog()
            formDup.Dispose()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnESefectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnESefectivo.Click
        ' A cash entry or exit uses mTip 1. An automatic account is assigned when character 76 or
        ' character 5 of mVecEmp is "1"; otherwise the open accounts are listed, and the action is
        ' refused only if there are any.
        mbolES = True
        mTip = 1
        Asignar_mNomTip()
        If Mid(mVecEmp, 76, 1) = "1" Or Mid(mVecEmp, 5, 1) = "1" Then
            Asignar_CtaAutomatica()
        Else
            Exhibe_CtasAbie()
            If davCdx.Count > 0 Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO AUTORIZADO"
                mintMsgAut = 0
                Beep()
                Exhibir_Mensaje()
            End If
        End If
    End Sub

    Private Sub btnCtasAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtasAbi.Click
        Proceso_ExhibeCtasAbi()
        Verificar_ColorCuenta()
        Try
            ' Deselecting the first row throws on an empty grid, and that error is ignored.
            grdCdx.Rows(0).Selected = False
        Catch ex As Exception
        End Try

        ' bolCtaAbi is set only when character 51 of mVecEmp is "1" and is never cleared here.
        If Mid(mVecEmp, 51, 1) = "1" Then
            bolCtaAbi = True
        End If
    End Sub
End Class
