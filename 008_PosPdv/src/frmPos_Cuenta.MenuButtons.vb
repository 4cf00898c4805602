' Handles the point-of-sale account screen's menu buttons: listing open accounts, opening
' automatic, delivery and credit accounts, transfers, reports, inventory, sold-out items, the
' on-screen keyboard and end of shift. Each handler first checks a one-character flag at a fixed
' position in mVecEmp, mVecPos or mVecPdv, where "1" enables the option, and otherwise shows a
' message through mMsg1, mMsg1Aut and mintMsgAut before calling Exhibir_Mensaje. Modal dialogs run
' with tmrOrd stopped and are disposed after they close. Dialogs and helpers pass results back
' through shared form fields such as mCli, mCta and strCdx.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Image

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only passes the call on to Exhibe_CtasAbie.
    ''' </summary>
    Private Sub Proceso_ExhibeCtasAbi()
        Call Exhibe_CtasAbie()
    End Sub

    ''' <summary>
    ''' Builds strCdx for open accounts (aStaAbi "0"), then fills the grid and scrolls to its last
    ''' row; the sort order alternates between calls.
    ''' </summary>
    Private Sub Exhibe_CtasAbie()

        Dim mOk As Boolean = True

        ' The Boolean flag test is matched against string cases: "0" is taken when position 51 is
        ' not "1", and "1" when it is.
        Select Case Mid(mVecEmp, 51, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            Case "1" ' Opcion Autorizada
                ' bolBtnOrd flips on every call, so the first press sorts by aHor then aCta and
                ' the next press sorts by aCta only.
                Select Case bolBtnOrd
                    Case False
                        ' When position 142 of mVecPdv is "1", the list is limited to accounts
                        ' whose aLoc equals mLoc.
                        If Mid(mVecPdv, 142, 1) = "1" Then ' Temporalmente exhibe las cuentas abiertas de esta LOCALIDAD
                            strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " AND aLoc = " & PreparaStr(mLoc) & " ORDER BY aHor, aCta"
                        Else
                            strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aHor, aCta"
                        End If
                        bolBtnOrd = True
                    ' mOk is True here, so this case is taken when bolBtnOrd is True.
                    Case mOk
                        If Mid(mVecPdv, 142, 1) = "1" Then ' Temporalmente exhibe las cuentas abiertas de esta LOCALIDAD
                            strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " AND aLoc = " & PreparaStr(mLoc) & " ORDER BY aCta"
                        Else
                            strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aCta"
                        End If
                        bolBtnOrd = False
                End Select
                ' Exhibe_Ctas runs with the strCdx just built, followed by the amount and
                ' waiting-minutes refreshes.
                Call Exhibe_Ctas()
                Call Verifica_ExhibirImporte()
                Call Cargar_MinutosEspera()

                ' On an empty grid RowCount - 1 is -1, which the grid rejects; the exception is
                ' swallowed, so the view stays where it is.
                Try
                    grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub btnReportes_Click(sender As Object, e As EventArgs) Handles btnReportes.Click
        Cursor.Current = Cursors.WaitCursor
        ' The order timer is stopped so it cannot fire while the modal reports dialog is open; the
        ' same pattern is used around every dialog below.
        tmrOrd.Enabled = False
        Dim frm_ReportesPos = New frmPos_ReportesPos
        frm_ReportesPos.ShowDialog()
        frm_ReportesPos.Dispose()
        tmrOrd.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens an account with an automatic number after three checks run in order: the open-account
    ''' limit, the cash-in-drawer limit, and the permission at position 2 of mVecEmp.
    ''' </summary>
    Private Sub btnCtaAut_Click(sender As Object, e As EventArgs) Handles btnCtaAut.Click
        mStaCtaAut = True ' Para no validar minutos de tolerancia para cambio de importe de cierre
        If mintMaxCta <> 0 Then ' Se va a validar el maximo de cuentas por abrir
            ' A limit of 0 turns the check off. For example, with mintMaxCta 10 and intCtasAbi 10,
            ' 11 > 10 blocks the new account.
            If (intCtasAbi + 1) > mintMaxCta Then ' No se permite abrir mas cuentas
                mMsg1 = "Excede las " & mintMaxCta.ToString & " cuentas abiertas"
                mMsg1Aut = "NO  AUTORIZADO  -  Sólo  " & mintMaxCta.ToString & "  cuentas abiertas autorizadas"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Me.txtCve.Text = ""
                strCve = ""
                Me.txtCve.Focus()
                Exit Sub
            End If
        End If

        If Mid(mVecEmp, 5, 1) = "1" Then ' Opcion de validar efectivo de caja para abrir cuenta autorizada
            If mMaxEfe <> 0 Then
                ' The account is refused once cash on hand reaches the authorized maximum. For
                ' example, mEfeCaj 5,000.00 against mMaxEfe 5,000.00 blocks it, because the test
                ' is >= rather than >.
                If mEfeCaj >= mMaxEfe Then
                    mMsg1 = "Retiro  de  efectivo"
                    mMsg1Aut = "NO  AUTORIZADO  -  Autorizado " & Format(mMaxEfe, "#,##0.00").ToString & "   En caja " & Format(mEfeCaj, "#,##0.00").ToString
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    Me.txtCve.Text = ""
                    strCve = ""
                    Me.txtCve.Focus()
                    Exit Sub
                End If
            End If
        End If

        Select Case Mid(mVecEmp, 2, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            Case "1" ' Opcion Autorizada
                ' The credit question is asked only when no client is assigned yet and position
                ' 146 of mVecPos is "1".
                If mCli = "" And Mid(mVecPos, 146, 1) = "1" Then ' Si no esta asignado a credito se pregunta
                    mMsg1 = "¿ Es cuenta a crédito ?"
                    mMsg1Aut = "CONFIRMAR  CREDITO"

                    Call Exhibir_Confirmacion()

                    If mintBtnRes = 1 Then ' Es cta con credito
                        Cursor.Current = Cursors.WaitCursor
                        tmrOrd.Enabled = False
                        ' mCli is cleared before the credit dialog, so a non-empty value
                        ' afterwards can only have been set during the dialog.
                        mCli = ""
                        Dim frm_AsignaCred = New frmPos_AsignarCredito
                        frm_AsignaCred.ShowDialog()
                        frm_AsignaCred.Dispose()
                        tmrOrd.Enabled = True
                        Cursor.Current = Cursors.Default

                        ' If the dialog left no client, Btn_Salir runs and no account is created.
                        If mCli = "" Then ' Si no se logro asignar el credito se sale del proceso
                            Call Btn_Salir()
                            Exit Sub
                        End If
                    End If
                End If
                ' Both mbolES and mNomTip have to be set before Asignar_CtaAutomatica creates the
                ' account.
                mbolES = True ' Se fuerza que sea cta de servicio
                Call Asignar_mNomTip() ' Se aplica mNomTip = Mesas
                Call Asignar_CtaAutomatica()
                If Mid(mVecPos, 84, 1) = "1" Then
                    Dim frm_AsignaNombre As frmPos_AsignarNombre
                    Cursor.Current = Cursors.WaitCursor
                    ' mAsiNomDes 0 selects client-name capture in the name dialog shown next.
                    mAsiNomDes = 0 ' Funcionalidad activada, tomar nombre de cliente
                    frm_AsignaNombre = New frmPos_AsignarNombre ' Muestra cx
                    frm_AsignaNombre.ShowDialog()
                    frm_AsignaNombre.Dispose()
                    Cursor.Current = Cursors.Default
                End If
        End Select
    End Sub

    Private Sub btnTrfCta_Click(sender As Object, e As EventArgs) Handles btnTrfCta.Click
        Select Case Mid(mVecEmp, 3, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            Case "1" ' Opcion Autorizada
                Cursor.Current = Cursors.WaitCursor
                tmrOrd.Enabled = False
                Dim frm_Transferencias = New frmPos_Transferencias
                frm_Transferencias.ShowDialog()
                frm_Transferencias.Dispose()
                tmrOrd.Enabled = True
                Cursor.Current = Cursors.Default
                ' The account list is reloaded after the dialog closes so that it shows any
                ' transfers made there.
                Call Exhibir_Cuentas()
        End Select
    End Sub

    ''' <summary>
    ''' Toggles the on-screen keyboard panel, swapping the button face between its hide and show
    ''' forms and moving focus between txtCve and the grid.
    ''' </summary>
    Private Sub btnOcuTec_Click(sender As Object, e As EventArgs) Handles btnOcuTec.Click
        ' A constant True is used as the second Case, so that case matches a visible keyboard.
        Const mOk As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Select Case fraTeclado.Visible
            Case False
                fraTeclado.Visible = True
                ' The letter panel fraAlfa is shown together with the keyboard only when position
                ' 28 of mVecPos is "1", but it is always hidden with it.
                If Mid(mVecPos, 28, 1) = "1" Then ' Exhibir tecla biliteral
                    fraAlfa.Visible = True
                End If

                If Mid(mVecPos, 61, 1) = "1" Then ' Exhibe los botones de aTipBot 9 de master de botones
                    ' Row 8 of davBas supplies the "hide keyboard" face and row 16 the "show
                    ' keyboard" face; both use button type 9.
                    intI = 8
                    intBtn = 9
                    Call Asigna_BotonTec()
                Else
                    ' The image path starts with the drive of the current directory. For example,
                    ' a CurDir of "D:\Apps" gives "D:\SybeDex\...".
                    strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\OcultarTeclado.png" ' Ocultar
                    Dim imgAnt = btnOcuTec.BackgroundImage
                    Try
                        btnOcuTec.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        btnOcuTec.BackgroundImage = Nothing
                    End Try
                    ' The previous image is disposed only after the new one is assigned, so the
                    ' button never points at a disposed image and the old image resources are
                    ' released.
                    If imgAnt IsNot Nothing Then imgAnt.Dispose()
                End If

                Me.ActiveControl = txtCve
                Try
                    ' Clears the grid selection while typing; with no current row, CurrentRow is
                    ' Nothing and the exception is ignored.
                    grdCdx.Rows(grdCdx.CurrentRow.Index).Selected = False
                Catch ex As Exception
                End Try
            Case mOk
                fraTeclado.Visible = False
                fraAlfa.Visible = False

                If Mid(mVecPos, 61, 1) = "1" Then ' Exhibe los botones de aTipBot 9 de master de botones
                    intI = 16
                    intBtn = 9
                    Call Asigna_BotonTec()
                Else
                    strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\ExhibirTeclado3.png" ' Exhibir
                    Dim imgAnt = btnOcuTec.BackgroundImage
                    Try
                        btnOcuTec.BackgroundImage = Image.FromFile(strImg)
                    Catch ex As Exception
                        btnOcuTec.BackgroundImage = Nothing
                    End Try
                    If imgAnt IsNot Nothing Then imgAnt.Dispose()
                End If

                Me.ActiveControl = grdCdx
                Try
                    ' Selects the first row for grid navigation; on an empty grid the exception is
                    ' ignored.
                    grdCdx.Rows(0).Selected = True
                Catch ex As Exception
                End Try
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads row intI of davBas into the shared button fields, replacing any column that cannot be
    ''' read with a default, then draws the button with Asignar_BotonPan.
    ''' </summary>
    Private Sub Asigna_BotonTec()

        Try
            ' Missing or null values fall back to an empty text and image, hidden text (0), font
            ' 1, size 4 and style 1.
            strTxt = davBas(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Call Asignar_BotonPan()
    End Sub

    Private Sub btnVtasDom_Click(sender As Object, e As EventArgs) Handles btnVtasDom.Click
        Call Btn_VtaDom()
    End Sub

    ''' <summary>
    ''' Opens a delivery account from a phone lookup, and refuses when a credit client is already
    ''' assigned.
    ''' </summary>
    Private Sub Btn_VtaDom()
        Select Case Mid(mVecEmp, 52, 1) = "1"
            Case "0"
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
            Case "1" ' Opcion Autorizada
                If mCli <> "" Then
                    mMsg1 = "Ya está asignado a crédito"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor
                tmrOrd.Enabled = False
                Dim frm_AsignaTel = New frmPos_AsignarTelefono
                frm_AsignaTel.ShowDialog()
                frm_AsignaTel.Dispose()
                tmrOrd.Enabled = True
                ' An empty mCli after the phone dialog means no client was chosen, and nothing
                ' else happens.
                If mCli <> "" Then
                    mNomCta = mCli
                    Call Asignar_CtaAutomatica()
                    ' The new account number is placed in both strCve and txtCve before
                    ' Proceso_Enter, so the account opens as if it had been typed and confirmed.
                    strCve = mCta
                    Me.txtCve.Text = mCta
                    Call Proceso_Enter()
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub btnCredito_Click(sender As Object, e As EventArgs) Handles btnCredito.Click
        ' Two flags must both be "1": position 44 of mVecPdv enables the credit feature, then
        ' position 50 of mVecEmp authorizes the user.
        If Mid(mVecPdv, 44, 1) = "1" Then ' El producto de credito esta validado
            Select Case Mid(mVecEmp, 50, 1) = "1"
                Case "0"
                    mMsg1 = "Opción no autorizada"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                Case "1" ' Opcion Autorizada

                    Cursor.Current = Cursors.WaitCursor
                    tmrOrd.Enabled = False
                    ' mCli is cleared first, so cancelling the dialog leaves no client assigned.
                    mCli = ""
                    Dim frm_AsignaCred = New frmPos_AsignarCredito
                    frm_AsignaCred.ShowDialog()
                    frm_AsignaCred.Dispose()
                    tmrOrd.Enabled = True
                    Cursor.Current = Cursors.Default
            End Select
        Else
            mMsg1 = "Opción no habilitada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnPluAgotado_Click(sender As Object, e As EventArgs) Handles btnPluAgotado.Click
        ' Only position 63 of mVecEmp gates the sold-out items dialog; no other flag is checked.
        If Mid(mVecEmp, 63, 1) = "1" Then ' Desbloquea funcion
            Cursor.Current = Cursors.WaitCursor
            tmrOrd.Enabled = False
            Dim frm_PluAgo = New frmPos_PluAgotado
            frm_PluAgo.ShowDialog()
            frm_PluAgo.Dispose()
            tmrOrd.Enabled = True
            Cursor.Current = Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnIngInv_Click(sender As Object, e As EventArgs) Handles btnIngInv.Click

        ' Only position 62 of mVecEmp gates the inventory dialog.
        If Mid(mVecEmp, 62, 1) = "1" Then ' Desbloquea funcion
            Cursor.Current = Cursors.WaitCursor
            tmrOrd.Enabled = False
            Dim frmLineaInv = New frmPos_Inventario
            frmLineaInv.ShowDialog()

            frmLineaInv.Dispose()
            tmrOrd.Enabled = True
            Cursor.Current = Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnFinTurno_Click(sender As Object, e As EventArgs) Handles btnFinTurno.Click
        ' mbolSalEmp is reset to False every time before Fin_DeTurno runs from this button.
        mbolSalEmp = False
        Call Fin_DeTurno()
    End Sub

End Class
