' Takes one payment on the open account, then closes the account once nothing is owed: it numbers
' it, writes its totals, prints the tickets and posts the side records. All work passes through
' form-level fields. Flag strings such as mVecPos, mVecPlu, mVecPdv and mVecEmp are read one
' character at a time by position. Totals such as decPag, decTotCta, decTotDeb and mdecPro are set
' by one helper and read by the next, so call order matters. The payment becomes a row in davCdx2
' and davDsc. If a balance remains, the method stops early. Otherwise it writes PdvCta and PdvCdx,
' builds ticket lines, prints, and updates customer, receivable, certificate and points data.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.OleDb
Imports System
Imports System.Net.Mail
Imports System.net.NetworkInformation
Imports System.Net.Sockets
Imports zxing

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs once per payment key. Early returns (declined card, missing card number, mSalir set,
    ''' rejected air-time top-up) leave the payment grid unchanged. The closing block further down
    ''' runs only when decTotDeb is no longer positive after this payment.
    ''' </summary>
    Private Sub Registrar_Pago()
        'Verifico si la tabla MotAudTie tiene información
        Verificar_AudTie()
        ' modRep holds 2 while the payment is being captured. It becomes 3 once the account is
        ' being closed, and goes back to 2 only around Enviar_Comanda.
        modRep = 2
        ' Character 74 of mVecPos turns on the routing check before any amounts are touched.
        If Mid(mVecPos, 74, 1) = "1" Then
            Verificar_Autoenrutamiento()
        End If
        ' Only a PLU starting with "94" does anything here: it sets bol94, which later makes
        ' strStaCort "1" in the PdvCdx update. The "95" and "96" cases are empty.
        Select Case Mid(strPluX, 1, 2)
            Case Is = "94"
                bol94 = True
            Case Is = "95"
            Case Is = "96"
        End Select
        ' The tip prompt is reached only when intSta97 is not 1, the PLU's first flag is "1" and
        ' the account is not being cancelled. Every other path forces the tip to zero and keeps
        ' decPag unchanged as decPagPP.
        If intSta97 <> 1 Then
            If Mid(mVecPlu, 1, 1) = "1" Then
                If Not mBolCancCta Then
                    decProAnt = mdecPro
                    Try
                        ' The label holds formatted text; text that CDec cannot parse leaves
                        ' mdecTotCta at 0.00 and does not stop the payment.
                        mdecTotCta = CDec(lblTotDeb.Text)
                    Catch ex As Exception
                        mdecTotCta = 0.00
                    End Try
                    ' Character 33 of mVecPlu marks a dollar payment. mdecPre1 and mNomPlu are
                    ' captured only then, and mBolDlls records the choice for later steps.
                    If Mid(mVecPlu, 33, 1) = "1" Then
                        mdecPre1 = decPre1
                        mNomPlu = strNomLX
                        mBolDlls = True
                    Else
                        mBolDlls = False
                    End If
                    mdecProX = 0.00
                    ' The cash button skips the tip dialog and forces the tip to 0.00. BolBtnCash
                    ' is cleared right after, so the next payment prompts again unless the button
                    ' is pressed again.
                    If BolBtnCash = False Then
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm As New frmPos_AsignarPropina
                        frm.ShowDialog()
                        frm.Dispose()
                        Cursor.Current = Cursors.Default
                    Else
                        mdecPro = 0.00
                    End If
                    BolBtnCash = False
                    ' decPagPP and decProPP keep the amount and tip as they were before merging.
                    ' decPag then includes the tip, e.g. 250 paid with a 30 tip makes decPag 280.
                    decDlsX = mdecPro
                    decPagPP = decPag
                    decProPP = mdecPro
                    decPag = decPag + mdecPro
                    ' A value of 1 in mSalir at this point abandons the payment before any row is
                    ' added. mSalirOrd tells the caller to leave the order screen.
                    If mSalir = 1 Then
                        mSalirOrd = 1
                        Exit Sub
                    End If
                End If
            Else
                decPagPP = decPag
                decProPP = 0
                mdecPro = 0.00
            End If
        Else
            decPagPP = decPag
            decProPP = 0
            mdecPro = 0.00
        End If
        ' Character 18 of mVecPlu marks a card PLU. Character 45 chooses between manual capture
        ' ("0") and the pin pad ("1"). Any other value adds the row without card handling.
        If Mid(mVecPlu, 18, 1) = "1" Then
            Select Case Mid(mVecPlu, 45, 1)
                Case Is = "0"
                    Cursor.Current = Cursors.WaitCursor
                    Dim frm As New frmPos_TarjetaCredito
                    frm.ShowDialog()
                    frm.Dispose()
                    Cursor.Current = Cursors.Default
                    ' An empty mNumTc after the capture dialog means no card was entered, so
                    ' nothing is registered.
                    If mNumTc = "" Then
                        Exit Sub
                    End If
                Case Is = "1"
                    ' Without bank credentials the pin pad is never called. The message is shown
                    ' and the quantity buffer (strCan and lblCan) is cleared so the next entry
                    ' starts empty.
                    If Not mbolCredBco Then
                        mMsg1 = "Asignar credenciales a POS " & mPos
                        mMsg1Aut = "NO  AUTORIZADO  -  Asignar credenciales para uso de Pin Pad"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCan = ""
                        lblCan.Text = strCan
                        Exit Sub
                    End If

                    ' bolAutPinPad is reset before VentaEvoPayment so that only an approval from
                    ' this call counts. The wait form stays open for the whole call.
                    bolAutPinPad = False
                    Cursor.Current = Cursors.WaitCursor
                    Dim frmMsgEvo As New frmPos_MsgEvo
                    frmMsgEvo.Show("Esperando autorización...")
                    VentaEvoPayment()
                    frmMsgEvo.Close()
                    Cursor.Current = Cursors.Default
                    ' A decline shows the bank code held in mCodBco. It clears the quantity buffer
                    ' and returns with no row added.
                    If Not bolAutPinPad Then
                        mMsg1 = "Cargo no autorizado "
                        mMsg1Aut = "NO  AUTORIZADO  -  Código  " & mCodBco
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCan = ""
                        lblCan.Text = strCan
                        Exit Sub
                    End If
            End Select
        End If
        ' Each payment is one unit whose price is the payment. PLUs starting with "929" keep a
        ' positive sign. All other payment PLUs are stored negative, e.g. decPag 280 gives aUni
        ' and aExt "-280.00", so payments offset the charges in the grid.
        decCanX = 1
        If Mid(strPluX, 1, 3) = "929" Then
            decUniX = decPag
        Else
            decUniX = -1 * decPag
        End If
        decExtX = decCanX * decUniX
        strUni = Format(decUniX, "##0.00").ToString
        strPago = Format(decExtX, "##0.00").ToString
        strPosX = mPos
        strMeoX = mEmp
        strLocX = mLoc
        strNotX = mNota
        ' strVodX "." and an empty strStaEnvX mark the row as neither voided nor sent. intPtrX is
        ' 0 for the row built here.
        strVodX = "."
        strStaEnvX = ""
        intPtrX = 0
        ' Characters 23 and 27 of mVecPlu each open the name dialog, so both flags set means two
        ' prompts. Any description entered is appended to the long and short names and also kept
        ' in mNomCxc, which later goes on receivable entries as "ID:".
        If Mid(mVecPlu, 23, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mAsiNomDes = 1
            Dim frm As New frmPos_AsignarNombre
            frm.ShowDialog()
            frm.Dispose()
            mNomCxc = mDesPlu
            If mDesPlu <> "" Then
                strNomLX = strNomLX & "  " & mDesPlu
                strNomCX = strNomCX & "  " & mDesPlu
            End If
            ' The long name is cut to 150 characters. The short-name cut is triggered by the long
            ' name's trimmed length exceeding 40.
            If Len(strNomLX.Trim) > 150 Then
                strNomLX = Mid(strNomLX, 1, 150)
            End If
            If Len(strNomLX.Trim) > 40 Then
                strNomCX = Mid(strNomCX, 1, 40)
            End If
        End If
        If Mid(mVecPlu, 27, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mAsiNomDes = 1
            Dim frm As New frmPos_AsignarNombre
            frm.ShowDialog()
            frm.Dispose()
            mNomCxc = mDesPlu
            If mDesPlu <> "" Then
                strNomLX = strNomLX & "  " & mDesPlu
                strNomCX = strNomCX & "  " & mDesPlu
            End If
            If Len(strNomLX.Trim) > 150 Then
                strNomLX = Mid(strNomLX, 1, 150)
            End If
            If Len(strNomLX.Trim) > 40 Then
                strNomCX = Mid(strNomCX, 1, 40)
            End If
        End If
        ' For PLUs starting with "92", the terminal id is left-padded with zeros to four
        ' characters and appended after "_", e.g. "7" becomes "0007". An id longer than four makes
        ' StrDup throw. The exception is swallowed, so the names stay unchanged.
        If Mid(strPluX, 1, 2) = "92" Then
            Try
                mTerBan = mTerBan.Trim
            Catch ex As Exception
                mTerBan = ""
            End Try
            If mTerBan <> "" Then
                Try
                    mTerBan = StrDup(4 - Len(mTerBan), "0") & mTerBan
                    strNomLX = strNomLX & "_" & mTerBan
                    strNomCX = strNomCX & "_" & mTerBan
                Catch ex As Exception

                End Try
            End If
        End If
        ' Only the last four characters of the certificate go on the long name. For example,
        ' "12345678" gives "Cer xxxx5678". A number shorter than four characters goes on whole.
        ' The short name keeps the full number.
        If Mid(strPluX, 1, 2) = "95" Then
            Try
                strNomLX = "Cer xxxx" & Mid(mNumCert, Math.Max(1, Len(mNumCert.Trim) - 3))
            Catch ex As Exception

            End Try
            ' The short name is replaced outright by the certificate number, not appended to.
            strNomCX = mNumCert
        End If
        ' Mono's DataGrid, bound to an empty list, fails when the list gets its first row (it moves to the
        ' row before counting it) and then ignores every CurrentRowIndex (the payment loops): the grid lets
        ' go of the list while the row is added.
        grdCdx2.DataSource = Nothing
        Try
            ' AddNew on the view creates the row. BeginEdit/EndEdit commit it in one step. Any
            ' failure, such as a missing column, is swallowed, and the row is then not committed.
            Dim drlDet As DataRowView = davCdx2.AddNew
            drlDet.BeginEdit()
            drlDet("aPtr") = intPtrX
            drlDet("aPlu") = strPluX
            drlDet("aNomL") = strNomLX
            drlDet("aCan") = decCanX
            drlDet("aUni") = strUni
            drlDet("aExt") = strPago
            drlDet("aPos") = strPosX
            drlDet("aMeo") = strMeoX
            drlDet("aLoc") = strLocX
            drlDet("aNot") = strNotX
            drlDet("aVod") = strVodX
            drlDet("aStaEnv") = strStaEnvX
            drlDet("aNomC") = strNomCX
            drlDet("aGteCanc") = strGteCX
            drlDet("aHorCanc") = strHorCX
            ' aDls carries strDls only for dollar PLUs (flag 33) or PLU "91102". Every other
            ' payment stores an empty string.
            If Mid(mVecPlu, 33, 1) = "1" Then
                drlDet("aDls") = strDls
            Else
                Select Case strPluX
                    Case Is = "91102"
                        drlDet("aDls") = strDls
                    Case Else
                        drlDet("aDls") = ""
                End Select
            End If
            drlDet("aPro") = mdecPro
            ' When the tip goes in cash (mPropEfe), it is taken out of the payment row and put in
            ' a separate EFECTIVO row below. E.g. decPag 280 with tip 30: the row shows -250.00
            ' with aPro 0, and the EFECTIVO row shows -30.00, still -280.00 in all.
            If mdecPro > 0 Then
                If mPropEfe Then
                    drlDet("aUni") = Format(decUniX + mdecPro, "##0.00").ToString
                    drlDet("aExt") = Format(decExtX + mdecPro, "##0.00").ToString
                    drlDet("aPro") = 0
                End If
            End If

            ' With PLU 94190 pending, this payment row is reduced to -0.01. The matching 94190 row
            ' added below carries the rest of the account.
            If strPlu94190 = "94190" Then
                drlDet("aUni") = Format(-1 * 0.01, "##0.00").ToString
                drlDet("aExt") = Format(-1 * 0.01, "##0.00").ToString
                drlDet("aPro") = 0
            End If
            drlDet.EndEdit()
        Catch ex As Exception

        End Try
        ' The grid is bound again only after the first row exists, so the EFECTIVO and 94190 rows
        ' below are added while it is bound to a list that already has a row.
        grdCdx2.DataSource = davCdx2
        If mdecPro > 0 Then
            If mPropEfe Then
                Try
                    Dim drlDet As DataRowView = davCdx2.AddNew
                    drlDet.BeginEdit()
                    drlDet("aPtr") = intPtrX
                    drlDet("aPlu") = "91101"
                    drlDet("aNomL") = "EFECTIVO"
                    drlDet("aCan") = decCanX
                    drlDet("aUni") = Format(-1 * mdecPro, "##0.00").ToString
                    drlDet("aExt") = Format(-1 * mdecPro, "##0.00").ToString
                    drlDet("aPos") = strPosX
                    drlDet("aMeo") = strMeoX
                    drlDet("aLoc") = strLocX
                    drlDet("aNot") = strNotX
                    drlDet("aVod") = strVodX
                    drlDet("aStaEnv") = strStaEnvX
                    drlDet("aNomC") = "EFECTIVO"
                    drlDet("aGteCanc") = strGteCX
                    drlDet("aHorCanc") = strHorCX
                    If Mid(mVecPlu, 33, 1) = "1" Then
                        drlDet("aDls") = strDls
                    Else
                        Select Case strPluX
                            Case Is = "91102"
                                drlDet("aDls") = strDls
                            Case Else
                                drlDet("aDls") = ""
                        End Select
                    End If
                    drlDet("aPro") = mdecPro
                    drlDet.EndEdit()
                Catch ex As Exception

                End Try
            End If
        End If
        ' The 94190 row takes the account total less the cent kept on the payment row. E.g.
        ' decTotCta 500 gives -499.99 here plus -0.01 above, -500.00 in all.
        If strPlu94190 = "94190" Then
            Try
                Dim drlDetPN2 As DataRowView = davCdx2.AddNew
                drlDetPN2.BeginEdit()
                drlDetPN2("aPtr") = intPtrX
                drlDetPN2("aPlu") = "94190"
                drlDetPN2("aNomL") = strNomL94190
                drlDetPN2("aCan") = decCanX
                drlDetPN2("aUni") = Format(-1 * (decTotCta - 0.01), "##0.00").ToString
                drlDetPN2("aExt") = Format(-1 * (decTotCta - 0.01), "##0.00").ToString
                drlDetPN2("aPos") = strPosX
                drlDetPN2("aMeo") = strMeoX
                drlDetPN2("aLoc") = strLocX
                drlDetPN2("aNot") = strNotX
                drlDetPN2("aVod") = strVodX
                drlDetPN2("aStaEnv") = strStaEnvX
                drlDetPN2("aNomC") = strNomC94190
                drlDetPN2("aGteCanc") = strGteCX
                drlDetPN2("aHorCanc") = strHorCX
                If Mid(mVecPlu, 33, 1) = "1" Then
                    drlDetPN2("aDls") = strDls
                Else
                    Select Case strPluX
                        Case Is = "91102"
                            drlDetPN2("aDls") = strDls
                        Case Else
                            drlDetPN2("aDls") = ""
                    End Select
                End If
                drlDetPN2("aPro") = mdecPro
                drlDetPN2.EndEdit()
            Catch ex As Exception

            End Try
        End If
        Try
            ' The same payment goes into davDsc with its unadjusted price and amount. aPro holds
            ' the full tip here even when the cash-tip split above moved it out of the davCdx2
            ' row.
            Dim drlDet As DataRowView = davDsc.AddNew
            drlDet.BeginEdit()
            drlDet("aPtr") = intPtrX
            drlDet("aPlu") = strPluX
            drlDet("aNomL") = strNomLX
            drlDet("aCan") = decCanX
            drlDet("aUni") = strUni
            drlDet("aExt") = strPago
            drlDet("aPos") = strPosX
            drlDet("aMeo") = strMeoX
            drlDet("aLoc") = strLocX
            drlDet("aNot") = strNotX
            drlDet("aVod") = strVodX
            drlDet("aStaEnv") = strStaEnvX
            drlDet("aNomC") = strNomCX
            drlDet("aGteCanc") = strGteCX
            drlDet("aHorCanc") = strHorCX
            If Mid(mVecPlu, 33, 1) = "1" Then
                drlDet("aDls") = strDls
            Else
                Select Case strPluX
                    Case Is = "91102"
                        drlDet("aDls") = strDls
                    Case Else
                        drlDet("aDls") = ""
                End Select
            End If
            drlDet("aPro") = mdecPro
            drlDet.EndEdit()
        Catch ex As Exception

        End Try
        'Se obtienen los totales de pago
        bolNvoReg = True
        Calcular_TotalPagos()
        ' decDsc is the negated discount total, read only after Calcular_TotalPagos has run.
        decDsc = -1 * decTotDsc
        ' Actualizar_Plu929 runs only while bolCan929 is false.
        If Not bolCan929 Then
            Actualizar_Plu929()
        End If
        'Se calcula decTotDeb
        If Mid(mVecPdv, 38, 1) <> "1" Then
            mdecIva = 0.00
        End If
        Select Case bolNotSep
            Case 0
                decTotDeb = decTotCta + decTotDsc + decPro929 + decTotPro
            Case Is = True
                decTotDeb = decTotCta + decTotDsc + decPro929 + decTotPro + mdecIva
        End Select
        ' Change is the debt plus payments and change already given. A positive sum means money is
        ' still owed, so change shows 0.00. E.g. -20.004 becomes -20.00 and 15 becomes 0.00.
        mdecCamMn = decTotDeb + decTotPag + decTotCor
        If mdecCamMn > 0.00 Then
            mdecCamMn = 0.00
        End If
        mdecCamMn = Math.Round(mdecCamMn, 2)
        fraCambio.Visible = True
        lblMsgCamb.Text = "CAMBIO  " & Format(mdecCamMn, "#,###,##.00").ToString
        Try
            ' Dollar change uses rate mdecTc. A failing division, such as a zero rate, leaves
            ' 0.00.
            mdecCamDl = mdecCamMn / mdecTc
        Catch ex As Exception
            mdecCamDl = 0.00
        End Try
        mdecCamDl = Math.Round(mdecCamDl, 2)
        Recalcular_Totales()
        lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString
        ' A positive balance ends the payment here: keypad, code buffer and change frame are
        ' hidden, and control skips to the shared tail at the end. Zero or negative closes the
        ' account.
        If decTotDeb > 0.00 Then
            fraTeclado.Visible = False
            txtCve.Text = ""
            strCve = ""
            fraCambio.Visible = False
        Else
            ' For an air-time sale, the first davCdx row's PLU and this payment's PLU are passed
            ' on. decTotCta is re-read from the total label before authorising. A rejection
            ' cancels the whole operation: messages, exit flags, note-split state reset, Salir,
            ' and the form closes.
            If mbolTieAir Then
                Try
                    mPluTieAir = davCdx(0)("aPlu")
                Catch ex As Exception
                    mPluTieAir = ""
                End Try
                mPluPagTieAir = strPluX
                Try
                    decTotCta = CDec(lblTot.Text)
                Catch ex As Exception
                    decTotCta = 0.00
                End Try
                Autorizar_TiempoAire() 'TiempoAire
                If Not ResultadoTiempoAire Then
                    mMsg1 = MensajeTiempoAire
                    mMsg1Aut = "NO AUTORIZADO  -  Recarga Rechazada  -  OPERACION CANCELADA."
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    mPan = 1
                    mSalirCta = 1
                    mbolCobNotSep = False  '26Ago24
                    mNotSep = 0  '26Ago24
                    Cursor.Current = Cursors.Default
                    Salir()
                    Me.Close()
                    Exit Sub
                End If

            End If
            Cursor.Current = Cursors.WaitCursor
            ' The account is closed only when the payment grid has rows. With an empty grid the
            ' closing steps are skipped and only the tail runs.
            If davCdx2.Count > 0 Then
                ' intSta97 selects the folio. Case 0 is a normal sale: a new SAT folio, or the
                ' last folio when btn88910 is set, and "Cancel" with folio 0 for a cancelled
                ' account. Cases 1 to 4 take the folio text held in strEntEfe, strSalEfe,
                ' strCertific or strAnticip.
                Select Case intSta97
                    Case 0
                        If Not mBolCancCta Then
                            If Not btn88910 Then
                                strFol = "EXEC dbo.sp_FolioSat"
                                Genera_Folio()
                            Else
                                '02Ago2024
                                Leer_UltFolio()
                            End If
                            '2022-06-24 Se obtiene el folio
                            Select Case intFolio
                                ' Folios up to six digits are zero-padded, e.g. 42 becomes
                                ' "000042". Larger ones are padded to eight digits and their last
                                ' six kept, e.g. 1234567 becomes "01234567" then "234567". Nine or
                                ' more digits make StrDup throw, leaving "".
                                Case Is <= 999999
                                    Try
                                        mstrFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
                                    Catch ex As Exception
                                        mstrFolio = ""
                                    End Try
                                Case Else
                                    Try
                                        mstrFolio = StrDup(8 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
                                        mstrFolio = Mid(mstrFolio, 3, 6)
                                    Catch ex As Exception
                                        mstrFolio = ""
                                    End Try
                            End Select
                            ' Comparing a String with Nothing in VB is also true for "", so this
                            ' only turns a Nothing folio into "".
                            If mstrFolio = Nothing Then
                                mstrFolio = ""
                            End If
                        Else
                            intFolio = 0
                            mstrFolio = "Cancel"
                        End If
                    Case Is = 1
                        mstrFolio = strEntEfe
                    Case Is = 2
                        mstrFolio = strSalEfe
                    Case Is = 3
                        mstrFolio = strCertific
                    Case Is = 4
                        mstrFolio = strAnticip
                End Select
                'Fin bloque 76
                modRep = 3
                '2022-06-14
                If Mid(mVecPdv, 38, 1) = "1" Then
                    ' In tax-separated mode (mVecPdv 38 = "1"), mdecTotCta takes decTotCta.
                    ' Otherwise decTotTot takes mdecTotCta. The dollar total below divides
                    ' whichever decTotTot then holds.
                    mdecTotCta = decTotCta
                Else
                    Try
                        decTotTot = mdecTotCta
                    Catch ex As Exception
                        decTotTot = 0.00
                    End Try
                End If
                Try
                    mDecDlls = decTotTot / mdecTc
                    mDecDlls = Math.Round(mDecDlls, 2)
                Catch ex As Exception
                    mDecDlls = 0.00
                End Try
                ' Several notes on one account (mNot above 1 and mNumNotas above 1): when
                ' mBolStaNR is false, the original pointer's row is read and saved, and the
                ' account is read again. mBolStaNR is tested again after those two calls; when
                ' true, the note filter is dropped. Otherwise both pointers fall back to
                ' strPtrOri.
                If Val(mNot) > 1 Then
                    If mNumNotas > 1 Then
                        Select Case mBolStaNR
                            Case Is = False
                                mPtr = strPtrOri
                                strCta = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(mPtr)
                                Leer_Cta()
                                strPtr = mPtr
                                Grabar_Cta()
                                Select Case mBolStaNR
                                    Case Is = False
                                        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0") & " AND PdvCta_Nota = " & PreparaStr(mNumNota)
                                    Case Is = True
                                        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & PreparaStr("0")
                                End Select
                                Leer_Cta()
                            Case Is = True
                                strPtr = strPtrOri
                                mPtr = strPtrOri

                        End Select
                    Else
                        strPtr = strPtrOri
                        mPtr = strPtrOri
                    End If
                End If
                Grabar_CdxPagos()
                '2022-06-08
                decIva = 0.00
                ' Payments and change are stored with the opposite sign. Since mdecCamMn is never
                ' positive, decCam comes out zero or positive here and is forced negative again
                ' below.
                decCre = -1 * decTotPag
                decCam = -1 * mdecCamMn
                strHor = Format(Now, "HH:mm").ToString
                Asignar_Signo()
                ' Asignar_Totales runs only outside tax-separated mode. mdecTot is then subtotal
                ' plus tax from whatever mdecSub and mdecIva hold.
                If Mid(mVecPdv, 38, 1) <> "1" Then
                    Asignar_Totales()
                End If
                mdecTot = mdecSub + mdecIva
                ' The stored subtotal is the note's total for a split, not-NR account. Every other
                ' case uses mdecTotCta without tax.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR
                        Case Is = False
                            decTotCta = mdecTotNota
                        Case Is = True
                            decTotCta = mdecTotCta - mdecIva
                    End Select
                Else
                    decTotCta = mdecTotCta - mdecIva
                End If
                ' Sign rules per operation type. Types 1, 3 and 4 store the negated sum of dec91
                ' and dec92, e.g. 100 and 50 give -150. Type 2 stores the positive sum, 150, and
                ' then flips the subtotal, credit, dec91 and dec92, giving dec91 -100 and dec92
                ' -50.
                Select Case intSta97
                    Case Is = 0
                    Case Is = 1
                        dec97 = dec91 + dec92
                        dec97 = -1 * dec97
                    Case Is = 2
                        dec97 = dec91 + dec92
                        decTotCta = -1 * decTotCta
                        decCre = -1 * decCre
                        dec91 = -1 * dec91
                        dec92 = -1 * dec92
                    Case Is = 3
                        dec97 = dec91 + dec92
                        dec97 = -1 * dec97
                    Case Is = 4
                        dec97 = dec91 + dec92
                        dec97 = -1 * dec97
                End Select
                If decCam > 0 Then
                    decCam = -1 * decCam
                End If
                Calcular_CtaSubCalc()
                ' bolStaProp records whether the account closes with a tip at all.
                If mdecPro = 0 Then
                    bolStaProp = 0
                Else
                    bolStaProp = 1
                End If
                Calcular_TotalPagos()
                Asignar_Signo()
                ' The tip total is recomputed from Calcular_DscProp only when decProp929 is zero
                ' and decTotPro is positive, and then takes mdecPro.
                If decProp929 = 0 Then
                    If decTotPro > 0 Then
                        Calcular_DscProp()
                        decTotPro = mdecPro
                    End If
                End If
                ' Final points balance is the current balance less points used plus points earned,
                ' e.g. 1000 - 200 + 50 = 850. It is computed only when a points card is present.
                If mTarjPun <> "" Then
                    mdecSalPunt = 0.00
                    Calcular_SaldoPuntos()
                    mdecSfPun = mdecSalPunt - decPunUtil
                    mdecSfPun = mdecSfPun + decPunPorAcu
                End If

                ' Certificate balances are built only with the certificate database enabled. A
                ' false bolStaCert (matched by Case 0) is a deposit, so the balance grows; true is
                ' a consumption. E.g. 300 with 120 gives 420 or 180. The movement is then stored
                ' negated, e.g. -120.
                If mCnxBdCer = 1 Then
                    '13Jul2023 Se corrige para que permita hacer recargas a GiftCard
                    If mNumCert <> "" Then
                        Calcular_SaldoCertificado()
                    Else
                        mdecSalCert = 0.00
                    End If
                    mdecSiCert = mdecSalCert
                    mdecConCert = decPagCer
                    Select Case bolStaCert
                        Case 0
                            mdecSfCert = mdecSiCert + mdecConCert
                        Case Is = True
                            mdecSfCert = mdecSiCert - mdecConCert
                    End Select
                    mdecConCert = -1 * mdecConCert

                End If
                ' A second sign pass based on |decTotCta| overrides the dec97 set above. For type
                ' 2 the subtotal becomes negative, dec91 copies it and dec97 is its absolute
                ' value, e.g. 150 gives dec91 -150 and dec97 150.
                Select Case intSta97
                    Case Is = 1
                        dec97 = -1 * Math.Abs(decTotCta)
                    Case Is = 2
                        decTotCta = -1 * Math.Abs(decTotCta)
                        dec91 = decTotCta
                        dec97 = Math.Abs(dec91)
                    Case Is = 3
                        dec97 = -1 * Math.Abs(decTotCta)
                    Case Is = 4
                        dec97 = -1 * Math.Abs(decTotCta)
                    Case Else

                End Select

                ''Se activa el 24Ago24
                If mNot > 1 Then
                    If mWebOri = 2 Then
                        If mPtr <> strPtrOri Then
                            strCta = "UPDATE PdvCta SET PdvCta_TarCer = " & PreparaStr("") & " ,PdvCta_StaWeb = " & PreparaStr(0) & " WHERE PdvCta_Con = " & PreparaStr(strPtrOri)
                            Actualizar_Cuenta()
                        End If
                    End If
                End If

                decSubg = 0
                ' dec94 is always stored positive. A negative subtotal is stored as 0.
                dec94 = Math.Abs(dec94) '/02Dic22
                If decTotCta < 0 Then
                    decTotCta = 0
                End If
                Calcular_PagosCert()
                ' When int95 exceeds 1 after Calcular_PagosCert, the certificate number, balance
                ' and movement are blanked before the account row is written.
                If int95 > 1 Then
                    mNumCert = ""
                    mdecSiCert = 0.00
                    mdecConCert = 0.00
                End If
                ' Closes the account row identified by mPtr. It sets PdvCta_StaAbi to "1" and
                ' writes cashier, time, customer, folio, every total and payment-type column from
                ' the steps above, certificate and points data, and clears PdvCta_StaMan.
                strCta = "UPDATE PdvCta SET PdvCta_StaAbi = " & PreparaStr("1") _
                & " ,PdvCta_Caj = " & PreparaStr(mEmp) _
                & " ,PdvCta_Hrc = " & PreparaStr(strHor) _
                & " ,PdvCta_Cli = " & PreparaStr(mCli) _
                & " ,PdvCta_Fol = " & PreparaStr(intFolio) _
                & " ,PdvCta_Sub = " & PreparaStr(decTotCta) _
                & " ,PdvCta_Iva = " & PreparaStr(decIva) _
                & " ,PdvCta_Cre = " & PreparaStr(decCre) _
                & " ,PdvCta_Cam = " & PreparaStr(decCam) _
                & " ,PdvCta_Pro = " & PreparaStr(decTotPro) _
                & " ,PdvCta_91 = " & PreparaStr(dec91) _
                & " ,PdvCta_92 = " & PreparaStr(dec92) _
                & " ,PdvCta_93 = " & PreparaStr(dec93) _
                & " ,PdvCta_94 = " & PreparaStr(dec94) _
                & " ,PdvCta_95 = " & PreparaStr(dec95) _
                & " ,PdvCta_96 = " & PreparaStr(dec96) _
                & " ,PdvCta_97 = " & PreparaStr(dec97) _
                & " ,PdvCta_98 = " & PreparaStr(dec98) _
                & " ,PdvCta_99 = " & PreparaStr(dec99) _
                & " ,PdvCta_FolTxt = " & PreparaStr(mstrFolio) _
                & " ,PdvCta_Nota = " & PreparaStr(mNumNota) _
                & " ,PdvCta_SubCalc = " & PreparaStr(decSubCalc) _
                & " ,PdvCta_IvaCalc = " & PreparaStr(decIvaCalc) _
                & " ,PdvCta_TarCer = " & PreparaStr(mNumCert) _
                & " ,PdvCta_SalCer = " & PreparaStr(mdecSiCert) _
                & " ,PdvCta_PagCer = " & PreparaStr(mdecConCert) _
                & " ,PdvCta_TarPun = " & PreparaStr(mTarjPun) _
                & " ,PdvCta_SalPun = " & PreparaStr(mdecSfPun) _
                & " ,PdvCta_StaMan = " & PreparaStr("0") _
                & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()

                ' decImpCon and decSubg are derived from the stored subtotal and tax. bolCob marks
                ' the account as charged for the later steps.
                intFolTkt = intFolio
                decImpCon = decTotCta + decIva
                decSubg = decTotCta
                bolCob = True
                'Se agrega el IF bol94 17Ago17
                Select Case bol94
                    Case Is = False
                        strStaCort = "0"
                    Case Is = True
                        strStaCort = "1"
                End Select
                ' Detail rows are marked with the same status and cut flag. For split accounts
                ' they are also moved from strPtr to mPtr, limited to note mNumNota unless
                ' mBolStaNR is true.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR
                        Case Is = False
                            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") _
                                & " ,PdvCdx_Ptr = " & PreparaStr(mPtr) _
                                & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) _
                                & " WHERE PdvCdx_Ptr = " & PreparaStr(strPtr) _
                                & " AND PdvCdx_Not = " & PreparaStr(mNumNota)
                            Actualizar_Cuenta()
                        Case Is = True
                            strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") _
                                & " ,PdvCdx_Ptr = " & PreparaStr(mPtr) _
                                & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) _
                                & " WHERE PdvCdx_Ptr = " & PreparaStr(strPtr)
                            Actualizar_Cuenta()
                    End Select
                Else
                    strCta = "UPDATE PdvCdx SET PdvCdx_StaAbi = " & PreparaStr("1") _
                               & " ,PdvCdx_StaCort = " & PreparaStr(strStaCort) _
                               & " WHERE PdvCdx_Ptr = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()
                End If

                Calcular_Plus()

                ' Character 5 of mVecPos builds the class summary. Each of the eight supergroup
                ' totals is added to the class given by its digit in mVecSup plus one: digit 0
                ' goes to class 1 and digit 4 to class 5. A character that cannot be read falls
                ' back to 4, class 5.
                If Mid(mVecPos, 5, 1) = "1" Then
                    decTotClasif = 0.00
                    For intS = 1 To 8
                        Try
                            intPSup = Mid(mVecSup, intS, 1)
                        Catch ex As Exception
                            intPSup = 4
                        End Try
                        intK = intPSup + 1
                        decTotCla(intK) = decTotCla(intK) + decTotSup(intS)
                        decTotClasif = decTotClasif + decTotSup(intS)
                    Next intS
                    ' One summary row per class with a positive total. Its description is the
                    ' combo item at index class - 1, and its share is of the eight-supergroup
                    ' total, e.g. 25 of 200 gives "12.5%" and "25.00".
                    For intK = 1 To 5
                        cmbTipo.SelectedIndex = intK - 1
                        Try
                            decPor = decTotCla(intK) / decTotClasif
                        Catch ex As Exception
                            decPor = 0.00
                        End Try
                        strPor = Format(decPor, "#0.0%").ToString
                        strTot = Format(decTotCla(intK), "##0.00").ToString
                        If decTotCla(intK) > 0 Then
                            Try
                                Dim drlDetCla As DataRow = mdatCla.NewRow
                                drlDetCla("aDes") = cmbTipo.SelectedItem
                                drlDetCla("aTot") = strTot
                                drlDetCla("aPor") = strPor
                                mdatCla.Rows.Add(drlDetCla)
                                mdatCla = mdatCla
                            Catch ex As Exception

                            End Try
                        End If
                    Next intK
                End If
                Leer_PropSugerida()
                ' Character 32 of mVecPos adds the suggested tip after Leer_PropSugerida has run.
                If Mid(mVecPos, 32, 1) = "1" Then
                    Asignar_PropinaSugerida()
                End If

                Leer_TarjetaDeCredito()
                ' Card voucher lines are added through Asignar_Tcr, one per strDes, in print
                ' order. Pin-pad payments get the full 41-line bank slip. Manual capture gets four
                ' lines: signature rule, FIRMA, cardholder and masked number.
                If Mid(mVecPlu, 18, 1) = "1" Then
                    If mNumTc <> "" Then
                        Select Case Mid(mVecPlu, 45, 1)
                            Case Is = "1"
                                For intK = 1 To 41
                                    Select Case intK
                                        Case Is = 1
                                            strDes = StrDup(16, " ") & "SERVICIOS DE PAGO"
                                            Asignar_Tcr()
                                        Case Is = 2
                                            strDes = StrDup(2, " ") & "Operado por EVO Payments international"
                                            Asignar_Tcr()
                                        Case Is = 3
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 4
                                            strDes = mNeg_Leyend1
                                            Asignar_Tcr()
                                        Case Is = 5
                                            strDes = mDirCom_Leyend2
                                            Asignar_Tcr()
                                        Case Is = 6
                                            strDes = mDirCom2_Leyend3
                                            Asignar_Tcr()
                                        Case Is = 7
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 8
                                            strDes = StrDup(14, " ") & "NEGOCIO " & mNeg_Id
                                            Asignar_Tcr()
                                        Case Is = 9
                                            strDes = StrDup(14, " ") & "TERMINAL 7V " & mTer_id
                                            Asignar_Tcr()
                                        Case Is = 10
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 11
                                            strDes = StrDup(14, " ") & mFec_Host
                                            Asignar_Tcr()
                                        Case Is = 12
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 13
                                            strDes = StrDup(26, " ") & "VENTA"
                                            Asignar_Tcr()
                                        Case Is = 14
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 15
                                            strDes = StrDup(14, " ") & "Alabel: " & mLab_label
                                            Asignar_Tcr()
                                        Case Is = 16
                                            strDes = StrDup(14, " ") & "Aprnam: " & mCre_aprnam
                                            Asignar_Tcr()
                                        Case Is = 17
                                            strDes = StrDup(14, " ") & "ARQC: " & mArqc_arqc
                                            Asignar_Tcr()
                                        Case Is = 18
                                            strDes = StrDup(14, " ") & "AID: " & mAid_aid
                                            Asignar_Tcr()
                                        Case Is = 19
                                            If Not String.IsNullOrEmpty(strFII) Then
                                                strDes = StrDup(14, " ") & strFII
                                                Asignar_Tcr()
                                            End If
                                        Case Is = 20
                                            If Not String.IsNullOrEmpty(strCtls) Then
                                                strDes = StrDup(14, " ") & strCtls
                                                Asignar_Tcr()
                                            End If
                                        Case Is = 21
                                            strDes = StrDup(14, " ") & mNomBco
                                            Asignar_Tcr()
                                        Case Is = 22
                                            strDes = StrDup(14, " ") & mNumTc
                                            Asignar_Tcr()
                                        Case Is = 23
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 24
                                            strDes = StrDup(22, " ") & "AUT: " & mCodAut
                                            Asignar_Tcr()
                                        Case Is = 25
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 26
                                            strDes = StrDup(14, " ") & "N. Seguimiento: " & mSeg
                                            Asignar_Tcr()
                                        Case Is = 27
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 28
                                            Try
                                                ' Amounts are right-aligned in a 12-character field,
                                                ' e.g. "1,234.50" gets four leading spaces. A longer
                                                ' text is printed unpadded. The tip and total lines
                                                ' appear only when the card tip mdecTipTc is
                                                ' non-zero.
                                                strImporte = Format(mdecAmtTc, "#,##0.00").ToString.Trim
                                            Catch ex As Exception
                                                strImporte = ""
                                            End Try
                                            If Len(strImporte) <= 12 Then
                                                strImporte = StrDup(12 - Len(strImporte), " ") & strImporte
                                            End If
                                            strDes = StrDup(21, " ") & "MONTO   $ " & strImporte
                                            Asignar_Tcr()
                                            If mdecTipTc <> 0 Then
                                                Try
                                                    strImporte = Format(mdecTipTc, "#,##0.00").ToString.Trim
                                                Catch ex As Exception
                                                    strImporte = ""
                                                End Try
                                                If Len(strImporte) <= 12 Then
                                                    strImporte = StrDup(12 - Len(strImporte), " ") & strImporte
                                                End If
                                                strDes = StrDup(21, " ") & "PROPINA $ " & strImporte
                                                Asignar_Tcr()
                                                Try
                                                    strImporte = Format(mdecImpTc, "#,##0.00").ToString.Trim
                                                Catch ex As Exception
                                                    strImporte = ""
                                                End Try
                                                If Len(strImporte) <= 12 Then
                                                    strImporte = StrDup(12 - Len(strImporte), " ") & strImporte
                                                End If
                                                strDes = StrDup(21, " ") & "TOTAL     $ " & strImporte
                                                Asignar_Tcr()
                                            End If
                                        Case Is = 29
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 30
                                            ' mComNor "1" prints a normal purchase. Any other
                                            ' value prints the interest-free instalments line.
                                            If mComNor = "1" Then
                                                strDes = StrDup(20, " ") & "COMPRA NORMAL"
                                            Else
                                                strDes = StrDup(18, " ") & "MESES SIN INTERESES"
                                            End If
                                            Asignar_Tcr()
                                        Case Is = 31
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 32
                                            strDes = strFirma
                                            Asignar_Tcr()
                                        Case Is = 33
                                            strDes = StrDup(24, " ") & mintTerId
                                            Asignar_Tcr()
                                        Case Is = 34
                                            strDes = ". "
                                            Asignar_Tcr()
                                        Case Is = 35
                                            strDes = StrDup(10, " ") & "CUBRIRE INCONDICIONALMENTE"
                                            Asignar_Tcr()
                                        Case Is = 36
                                            strDes = StrDup(10, " ") & "EL TOTAL DE ESTE PAGARE A"
                                            Asignar_Tcr()
                                        Case Is = 37
                                            strDes = StrDup(10, " ") & "LA ORDEN DEL EMISOR SEGUN"
                                            Asignar_Tcr()
                                        Case Is = 38
                                            strDes = StrDup(10, " ") & "CONTRATO DE DONDE DERIVA"
                                            Asignar_Tcr()
                                        Case Is = 39
                                            strDes = StrDup(10, " ") & "ESTA TARJETA Y DICHO PAGARE"
                                            Asignar_Tcr()
                                        Case Is = 40
                                            strDes = StrDup(16, " ") & "Negociable únicamente con"
                                            Asignar_Tcr()
                                        Case Is = 41
                                            strDes = StrDup(16, " ") & "Instituciones bancarias"
                                            Asignar_Tcr()
                                    End Select
                                Next intK
                            Case Else
                                For intK = 1 To 4
                                    Select Case intK
                                        Case Is = 1
                                            strDes = "_______________________________________"
                                            Asignar_Tcr()
                                        Case Is = 2
                                            strDes = StrDup(32, " ") & "FIRMA"
                                            Asignar_Tcr()
                                        Case Is = 3
                                            strDes = StrDup(14, " ") & mNomTc
                                            Asignar_Tcr()
                                        Case Is = 4
                                            ' Only characters 13 to 16 of the card number are
                                            ' shown, so a 16-digit number keeps its last four,
                                            ' e.g. "TC xxxxxxxxxxxx1234".
                                            strNumTc = "TC xxxxxxxxxxxx" & Mid(mNumTc, 13, 4)
                                            strDes = StrDup(23, " ") & strNumTc
                                            Asignar_Tcr()
                                    End Select
                                Next intK
                        End Select
                    End If
                Else
                    ' With no card payment: PLU 88979 skips the customer agreement text. An
                    ' account with a customer, or a payment PLU starting with "93", gets it.
                    If strPluX = "88979" Or mPlu = "88979" Then
                        GoTo Sigue01
                    End If
                    If mCli <> "" Then
                        Asignar_EstoyDeAcuerdo()
                    Else
                        If Mid(strPluX, 1, 2) = "93" Then
                            Asignar_EstoyDeAcuerdo()
                        End If
                    End If
                End If

Sigue01:
                modDataViewTcr = modDataViewTcr
                If mCnxBdCer = 1 Then

                    Calcular_PagosCert()
                    ' The certificate block prints only when int95 is at most 1 and there was a
                    ' movement. Character 66 of mVecPos picks English text; other values give
                    ' Spanish. Character 69 of mVecPdv masks the number: seven characters keep the
                    ' last four, e.g. "1234567" gives "xxx4567", and longer ones keep characters
                    ' 13 to 16.
                    If int95 <= 1 Then
                        If Math.Abs(mdecConCert) > 0 Then
                            Select Case Mid(mVecPos, 66, 1)
                                Case Is = "1"
                                    If Mid(mVecPdv, 69, 1) = "1" Then
                                        Try
                                            If Len(mNumCert) = 7 Then
                                                mCertificado = "GIFT CARD xxx" & Mid(mNumCert, 4, 4)
                                            Else
                                                mCertificado = "GIFT CARD xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        mCertificado = "GIFT CARD " & mNumCert
                                    End If
                                Case Else
                                    If Mid(mVecPdv, 69, 1) = "1" Then
                                        If Len(mNumCert) = 7 Then
                                            mCertificado = "CERTIFICADO xxx" & Mid(mNumCert, 4, 4)
                                        Else
                                            mCertificado = "CERTIFICADO xxxxxxxxxxxx" & Mid(mNumCert, 13, 4)
                                        End If
                                    Else
                                        mCertificado = "CERTIFICADO " & mNumCert
                                    End If
                            End Select

                            ' Three balance lines: previous, movement, new. mdecConCert was stored
                            ' negated, so a deposit of 120 is held as -120. It is flipped to print
                            ' 120, then restored through decImpA, while a consumption prints -120
                            ' as held.
                            For intK = 1 To 3
                                Select Case intK
                                    Case Is = 1
                                        Select Case Mid(mVecPos, 66, 1)
                                            Case Is = "1"
                                                strDes = "Previous balance"
                                            Case Else
                                                strDes = "Saldo anterior"
                                        End Select
                                        decImp = mdecSiCert
                                        Asignar_SalCert()
                                    Case Is = 2
                                        Select Case bolStaCert
                                            Case Is = False
                                                Select Case Mid(mVecPos, 66, 1)
                                                    Case Is = "1"
                                                        strDes = "Deposit"
                                                    Case Else
                                                        strDes = "Depósito"
                                                End Select
                                                decImp = mdecConCert
                                            Case Is = True
                                                Select Case Mid(mVecPos, 66, 1)
                                                    Case Is = "1"
                                                        strDes = "Paid amt"
                                                    Case Else
                                                        strDes = "Consumo"
                                                End Select
                                                decImp = mdecConCert
                                        End Select
                                        If bolStaCert = False Then
                                            decImpA = decImp
                                            decImp = -1 * decImp
                                            Asignar_SalCert()
                                            decImp = decImpA
                                        Else
                                            Asignar_SalCert()
                                        End If
                                    Case Is = 3
                                        Select Case Mid(mVecPos, 66, 1)
                                            Case Is = "1"
                                                strDes = "New balance"
                                            Case Else
                                                strDes = "Nuevo saldo"
                                        End Select
                                        decImp = mdecSfCert
                                        Asignar_SalCert()
                                End Select
                            Next intK
                        End If
                    End If
                End If
                If mTarjPun <> "" Then
                    If mTarjPun <> "" Then
                        ' The points card number is masked the same way as the certificate, under
                        ' character 70 of mVecPdv. The single balance line prints the final points
                        ' with no decimals, e.g. 850.4 gives "850 Points" or "850 Puntos".
                        Select Case Mid(mVecPos, 66, 1)
                            Case Is = "1"
                                If Mid(mVecPdv, 70, 1) = "1" Then
                                    Try
                                        If Len(mTarjPun) = 7 Then
                                            mPuntos = "CARD xxx" & Mid(mTarjPun, 4, 4)
                                        Else
                                            mPuntos = "CARD xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Else
                                    mPuntos = "CARD   " & mTarjPun
                                End If
                            Case Else
                                If Mid(mVecPdv, 70, 1) = "1" Then
                                    Try
                                        If Len(mTarjPun) = 7 Then
                                            mPuntos = "TARJETA xxx" & Mid(mTarjPun, 4, 4)
                                        Else
                                            mPuntos = "TARJETA xxxxxxxxxxxx" & Mid(mTarjPun, 13, 4)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Else
                                    mPuntos = "TARJETA   " & mTarjPun
                                End If
                        End Select

                        For intK = 1 To 1
                            Select Case intK
                                Case Is = 1
                                    Select Case Mid(mVecPos, 66, 1)
                                        Case Is = "1"
                                            strDes = "Balance  "
                                            strImpY = Format(mdecSfPun, "##0").ToString & " Points"
                                        Case Else
                                            strDes = "Saldo    "
                                            strImpY = Format(mdecSfPun, "##0").ToString & " Puntos"
                                    End Select
                                    Asignar_SalPunt()
                            End Select
                        Next intK
                    End If
                End If
                '30Oct2023

                davCdx2.RowFilter = "NOT substring(aPlu, 1, 3) = " & PreparaStr("943") & " AND NOT substring(aPlu, 1, 3) = " & PreparaStr("929")
                ' Asignar_Prop_a_Tc runs after the filter above has hidden rows whose PLU starts
                ' with "943" or "929" from davCdx2.
                Asignar_Prop_a_Tc()
                ' With a room number, it is appended to the first payment row's long name and the
                ' guest label is set. Blank tip, total, room, name and signature lines are then
                ' added, each followed by spacer lines. Without a room, only types 1 and 2 get a
                ' signature line.
                If mCuarto > 0 Then
                    davCdx2(0)("aNomL") = davCdx2(0)("aNomL") & "  " & mCuarto.ToString
                    Select Case Mid(mVecPos, 66, 1)
                        Case Is = "1"
                            mNomCta = "GUEST ID# 1"
                        Case Else
                            mNomCta = "HUESPED FOLIO 1"
                    End Select
                    For intK = 1 To 5
                        Select Case intK
                            Case Is = 1
                                strDes = "."
                                Asignar_Tcr()
                                Select Case Mid(mVecPos, 66, 1)
                                    Case Is = "1"
                                        strDes = "TIP                $ ___________________"
                                    Case Else
                                        strDes = "PROPINA            $ ___________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case Is = 2
                                strDes = "TOTAL                 $ ___________________"
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case Is = 3
                                Select Case Mid(mVecPos, 66, 1)
                                    Case Is = "1"
                                        strDes = "ROOM        __________________________"
                                    Case Else
                                        strDes = "HABITACION  __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case Is = 4
                                Select Case Mid(mVecPos, 66, 1)
                                    Case Is = "1"
                                        strDes = "NAME          __________________________"
                                    Case Else
                                        strDes = "NOMBRE        __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                            Case Is = 5
                                Select Case Mid(mVecPos, 66, 1)
                                    Case Is = "1"
                                        strDes = "SIGN              __________________________"
                                    Case Else
                                        strDes = "FIRMA             __________________________"
                                End Select
                                Asignar_Tcr()
                                strDes = "."
                                Asignar_Tcr()
                        End Select
                    Next intK
                Else
                    Select Case intSta97
                        Case Is = 1, Is = 2
                            strDes = "."
                            Asignar_Tcr()
                            Select Case Mid(mVecPos, 66, 1)
                                Case Is = "1"
                                    strDes = "SIGN              __________________________"
                                Case Else
                                    strDes = "FIRMA             __________________________"
                            End Select
                            Asignar_Tcr()
                            strDes = "."
                            Asignar_Tcr()
                    End Select
                End If
                ' The views and module data views are handed over in this order because the
                ' printing forms below read modDataView2, modDataViewMsg and modDataViewDsc rather
                ' than the form's own views.
                modDataView2 = davCdx2
                modDataViewMsg = davMsg
                Leer_Descuento()
                Exhibir_NotaDsc()
                If Mid(mVecPdv, 38, 1) = "1" Then
                    Asignar_DscSinIva()
                End If
                modDataViewDsc = davDsc
                If mCli <> "" Then
                    Leer_Cliente()
                End If
                ' Client data is loaded from defaults when no customer row is present in davCli,
                ' whether or not Leer_Cliente ran.
                If davCli.Count = 0 Then
                    Cargar_DatosCliente()
                End If
                ' For air-time sales, the phone number and reference are added as customer lines
                ' on the ticket.
                If mTelTieAir <> "" Then
                    strDesCli = "Celular      : " & mTelTieAir
                    Asignar_GridCli()
                    strDesCli = "Referencia: " & mRefTieAir
                    Asignar_GridCli()
                End If
                strPro = "SELECT * FROM vwPag WHERE aCta = " & PreparaStr("aaa")
                Exhibir_Propina()
                Calcular_decPro()
                Asigna_propina()
                modDataViewPro = davPro
                ' Character 8 of mVecPos prints a code: branch, folio, MMddyy date and check digit
                ' joined. It is passed on only for type 0 when points used are above zero,
                ' bolStaCert is true, or points are exactly zero without a certificate. Every
                ' other combination passes an empty code, so Cargar_CodigoBarraOQrcode always
                ' runs.
                If Mid(mVecPos, 8, 1) = "1" Then
                    'Se detalla el bloque 73
                    '2016-07-06
                    If Not bolNoImpCodBar Then
                        strFoln = mstrFolio
                        strFecn = Format(Now.Date, "MMddyy").ToString
                        Calcular_DigVer()
                        strCodBar = mSuc & strFoln & strFecn & intDig.ToString
                        If decPunUtil > 0 Then
                            bolImpCB = True
                        Else
                            If bolStaCert Then
                                bolImpCB = True
                            Else
                                bolImpCB = False
                            End If
                        End If
                        Select Case bolImpCB
                            Case Is = False
                                Select Case decPunUtil = 0 And bolStaCert = False
                                    Case Is = True
                                        Select Case intSta97
                                            Case Is = 0
                                                mCodBar = strCodBar
                                                Cargar_CodigoBarraOQrcode()
                                            Case Else
                                                mCodBar = ""
                                                Cargar_CodigoBarraOQrcode()
                                        End Select
                                    Case Else
                                        mCodBar = ""
                                        Cargar_CodigoBarraOQrcode()
                                End Select
                            Case Is = True
                                Select Case intSta97
                                    Case Is = 0
                                        mCodBar = strCodBar
                                        Cargar_CodigoBarraOQrcode()
                                    Case Else
                                        mCodBar = ""
                                        Cargar_CodigoBarraOQrcode()
                                End Select
                        End Select
                    Else
                        mCodBar = ""
                        Cargar_CodigoBarraOQrcode()
                    End If
                Else
                    mCodBar = ""
                    Cargar_CodigoBarraOQrcode()
                End If
                ' The ticket subtotal is the note total for split not-NR accounts, decTotTot for
                ' NR accounts, and decTotTot without tax otherwise.
                If Val(mNot) > 1 Then
                    Select Case mBolStaNR
                        Case Is = False
                            mdecSub = mdecTotNota
                        Case Is = True
                            mdecSub = decTotTot
                    End Select
                Else
                    mdecSub = decTotTot - mdecIva
                End If
                ' The tip title and "included" text come from mdecPro, or from decPro929 when
                ' there is no tip. Character 6 of mVecPos enables the included line, e.g. 45.5
                ' gives "Propina Incluida   45.50". With no tip at all both texts are empty.
                If mdecPro = 0 Then
                    mTitPro = ""
                    If decPro929 = 0 Then
                        mPropInc = ""
                    Else
                        Select Case Mid(mVecPos, 66, 1)
                            Case Is = "1"
                                mTitPro = "Tip"
                            Case Else
                                mTitPro = mPropPos
                        End Select
                        If Mid(mVecPos, 6, 1) = "1" Then
                            Select Case Mid(mVecPos, 66, 1)
                                Case Is = "1"
                                    mPropInc = "Tip Included       " & Format(decPro929, "##0.00").ToString
                                Case Else
                                    mPropInc = "Propina Incluida   " & Format(decPro929, "##0.00").ToString
                            End Select
                        Else
                            mPropInc = ""
                        End If
                    End If
                Else
                    Select Case Mid(mVecPos, 66, 1)
                        Case Is = "1"
                            mTitPro = "Tip"
                        Case Else
                            mTitPro = mPropPos
                    End Select
                    If Mid(mVecPos, 6, 1) = "1" Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case "1"
                                mPropInc = "Tip Included   " & Format(mdecPro, "##0.00").ToString
                            Case Else
                                mPropInc = "Propina Incluida   " & Format(mdecPro, "##0.00").ToString
                        End Select
                    Else
                        mPropInc = ""
                    End If

                End If
                mMsgDup = ""
                mMsgCopCli = ""
                ' Duplicate and customer-copy headers are cleared before Grabar_Cdx, so the first
                ' print has none. They are set only later for the marked copy.
                strCdxStaAbi = "1"
                Grabar_Cdx()
                Actualiza_CalcCta()
                Calcular_Plus()
                Asignar_modDataView()
                Calcular_DscProp()
                ' decTotDeb is recomputed without the tip total, after Calcular_DscProp has run.
                decTotDeb = decTotCta + decTotDsc + decPro929
                Verificar_Iva()
                '2022-05-20
                If Mid(mVecPdv, 38, 1) = "1" Then
                    Verificar_IvaNota()
                    If bolNotSep Then
                        decTotDscCalc = Math.Abs(dec94)
                    End If
                    ' Ticket total is subtotal plus tax less discount plus tip, e.g. 400 + 64 - 20
                    ' + 30 = 474. In tax-separated mode the discount comes from decTotDscCalc,
                    ' which is |dec94| for split notes. A positive value is written back to
                    ' PdvCta_94.
                    mdecTot = (mdecSub + mdecIva) - decTotDscCalc + mdecPro
                    If decTotDscCalc > 0 Then
                        strCta = "UPDATE PdvCta SET PdvCta_94 = " & PreparaStr(decTotDscCalc) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                        Actualizar_Cuenta()
                    End If
                Else
                    mdecTot = (mdecSub + mdecIva) - decTotDsc + mdecPro
                End If
                mdecTotDeb = mdecTot
                decTotTot = mdecTot
                Convertir_ImporteAtexto()
                Try
                    ' The dollar figure on the ticket is recomputed from the final total. A
                    ' failing division leaves 0.00.
                    mDecDlls = mdecTotDeb / mdecTc
                    mDecDlls = Math.Round(mDecDlls, 2)
                Catch ex As Exception
                    mDecDlls = 0.00

                End Try
                Cargar_Iva()
                If Mid(mVecPdv, 38, 1) = "1" Then
                    Verificar_IvaNota()
                End If
                ' Cancelling an account jumps to salirX01. It skips kitchen send, printing, email,
                ' delivery and web steps, but keeps customer, receivable, certificate and points
                ' updates.
                If mBolCancCta Then
                    GoTo salirX01
                End If
                modRep = 2
                Enviar_Comanda()
                modRep = 3
                davCdx.RowFilter = ""
                Filtrar_DavCdx()
                ' With character 1 of mVecEmp set, davCdx shows only rows whose aVod is "x".
                If Mid(mVecEmp, 1, 1) = "1" Then
                    davCdx.RowFilter = "aVod = " & PreparaStr("x")
                End If
                ' mSoloEnv is reset before Asignar_Correo and decides below whether Enviar_Correo
                ' runs.
                mSoloEnv = 0
                If Mid(mVecPos, 63, 1) = "1" Then
                    Asignar_Correo()
                End If
                ' The cash drawer opens only for a real charge, not a cancellation. The
                ' print-preview setting mExhRep must not be "1" and character 95 of mVecEmp must
                ' be "1".
                If Not mBolCancCta Then 'Solo se ejecuta al aplicar una cuenta si está parametrizada esta opción
                    If mExhRep <> "1" Then
                        If Mid(mVecEmp, 95, 1) = "1" Then
                            Abrir_caja()
                        End If
                    End If
                End If
                '2022-06-14
                'Quitamos el plu 887 de la cuenta
                If Mid(mVecPos, 76, 1) = "1" Then
                    Eliminar_Plu887()
                End If

                Verifica_CantUno()
                If mImpCons = 1 Then
                    Reasignar_Nombrelargo2() '27ago21
                    modDataView = davCdx3
                End If
                ' Character 90 of mVecPos prefixes each item that has a SKU with that SKU.
                ' Quantities above 1 also get "@" and the unit price with two decimals, e.g. 35
                ' becomes "35.00". Unreadable cells fall back to empty text or zero, so such items
                ' keep their name.
                If Mid(mVecPos, 90, 1) = "1" Then
                    For intI = 0 To davCdx.Count - 1
                        Try
                            strDes = davCdx(intI)("aNomL").Trim
                        Catch ex As Exception
                            strDes = ""
                        End Try
                        Try
                            strSku = davCdx(intI)("aSku").Trim
                        Catch ex As Exception
                            strSku = ""
                        End Try
                        Try
                            decCanX = davCdx(intI)("aCan")
                        Catch ex As Exception
                            decCanX = 0
                        End Try
                        Try
                            decUniX = davCdx(intI)("aUni")
                        Catch ex As Exception
                            decUniX = 0
                        End Try
                        If strSku <> "" Then
                            If decCanX > 1 Then
                                davCdx(intI)("aNomL") = strSku & " " & strDes & " " & decCanX.ToString & "@" & Format(decUniX, "##0.00").ToString
                            Else
                                davCdx(intI)("aNomL") = strSku & " " & strDes
                            End If
                        End If
                    Next intI
                End If

                'Se detalla el bloque 38

                mHorImp = Format(Now, "HH:mm").ToString
                mFecImp = Format(Now, "dd/MM/yyyy").ToString

                Verificar_PlusEnCombo()
                Verificar_CambioSalEfe()
                ' Validar_PluAgregado runs only when both item counts are non-zero and items were
                ' added since intCdxOri was taken.
                intCdxMod = davCdx.Count
                If intCdxMod = 0 Or intCdxOri = 0 Then

                ElseIf intCdxMod > intCdxOri Then
                    Validar_PluAgregado()
                End If
                Recalcular_decTot()
                ' The subtotal column is overwritten with decTot as left by Recalcular_decTot,
                ' after the full account update above.
                strCta = "UPDATE PdvCta SET PdvCta_Sub = " & PreparaStr(decTot) _
                    & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                Actualizar_Cuenta()
                If Mid(mVecPdv, 38, 1) = "1" Then
                    mdecTot = (mdecSub - decTotDscCalc + mdecIva) + mdecPro
                Else
                    mdecTot = (mdecSub - decTotDsc + mdecIva) + mdecPro
                End If
                mdecTotDeb = mdecTot
                decTotTot = mdecTot
                ' In tax-separated mode, the total label shows the ticket amount. For split notes
                ' the change, dollar change and total are rebuilt from the note components at four
                ' decimals. The debt label then shows the change figure.
                If Mid(mVecPdv, 38, 1) = "1" Then
                    Select Case bolNotSep
                        Case Is = False
                            lblTotCta.Text = Format(mdecSub + decTotIva, "#,##0.00").ToString
                        Case Is = True
                            lblTotCta.Text = Format(mdecSub + mdecIva, "#,##0.00").ToString
                            mdecCamMn = decTotCta + dec94 + mdecIva + decPro929 + decTotPro + decTotCor + decTotPag
                            mdecCamMn = Math.Round(mdecCamMn, 4)
                            Try
                                mdecCamDl = mdecCamMn / mdecTc
                            Catch ex As Exception
                                mdecCamDl = 0.00
                            End Try
                            mdecCamDl = Math.Round(mdecCamDl, 4)
                            mdecTot = mdecTotNota + dec94 + mdecIva + decPro929 + decTotPro + decTotCor
                            mdecTotDeb = mdecTot
                            decTotTot = mdecTot
                    End Select
                    lblTotDeb.Text = Format(mdecCamMn, "#,##0.00").ToString
                    lblMsgCamb.Text = "CAMBIO  " & Format(mdecCamMn, "#,###,##.00").ToString
                End If
                ' Character 136 of mVecPos filters davCdx to rows with aExt above '0' that are not
                ' voided, plus any PLU starting with "88".
                If Mid(mVecPos, 136, 1) = "1" Then
                    davCdx.RowFilter = "aExt > '0' AND NOT aVod = 'V' OR SUBSTRING(aPlu,1,2) = '88'"
                End If
                davCdx = davCdx
                davCdx2 = davCdx2
                If mNot > 1 Then
                    Try
                        davCdx.RowFilter = "aNot = " & PreparaStr(mNota)
                        modDataView = davCdx
                    Catch ex As Exception
                    End Try
                End If
                ' Character 87 of mVecPos picks the ticket: "0" prints order and charge, "1"
                ' prints only the cover charge. Character 88 set to "1" suppresses printing either
                ' way. mExhRep "1" shows the ticket as a dialog; otherwise the print class is
                ' used. stw3 times this step.
                Select Case Mid(mVecPos, 87, 1)
                    Case Is = "0" 'Comanda y Cobro
                        If Mid(mVecPos, 88, 1) <> "1" Then 'Evitar imprimir el cobro
                            stw2.Stop()
                            intStw2 = stw2.ElapsedMilliseconds
                            stw3.Start()
                            If mNot > 1 Then
                                davCdx.RowFilter = "NOT aVod = 'V' AND aNot = " & PreparaStr(mNumNota)
                            End If
                            Calcular_Plus()
                            If mExhRep = "1" Then
                                If mbolES Then
                                    If Mid(mVecPos, 144, 1) = "1" Then
                                        Dim frmx As New frmPos_ImpNotaEntSal
                                        frmx.ShowDialog()
                                        frmx.Dispose()
                                    Else
                                        Dim frmx As New frmPos_ImpNotaCobro
                                        Verifica_PlusCobro()
                                        frmx.ShowDialog()
                                        ' An immediate second showing happens only when both
                                        ' duplicate flags are set. The marked copy below handles
                                        ' the duplicate when mBolDupVel is false.
                                        If mbolDupCob Then
                                            If mBolDupVel Then
                                                frmx.ShowDialog()
                                            End If
                                        End If
                                        frmx.Dispose()
                                    End If
                                Else
                                    Dim frmx As New frmPos_ImpNotaCobro
                                    Verifica_PlusCobro()
                                    frmx.ShowDialog()
                                    If mbolDupCob Then
                                        If mBolDupVel Then
                                            frmx.ShowDialog()
                                        End If
                                    End If
                                    frmx.Dispose()
                                End If
                            Else
                                Dim frmx As New claseImpNotCob
                                Verifica_PlusCobro()
                                frmx.Imprimir() 'Cobro
                            End If

                            stw3.Stop()
                            intStw3 = stw3.ElapsedMilliseconds
                        End If
                    Case Is = "1" 'Solo cobro
                        If Mid(mVecPos, 88, 1) <> "1" Then 'Evitar imprimir el cobro
                            stw2.Stop()
                            intStw2 = stw2.ElapsedMilliseconds
                            stw3.Start()
                            If mExhRep = "1" Then
                                Dim frmx As New frmPos_ImpNotaCover
                                frmx.ShowDialog()
                                If mbolDupCob Then
                                    If mBolDupVel Then
                                        Verifica_Plus()
                                        frmx.ShowDialog()
                                    End If
                                End If
                                frmx.Dispose()
                            Else
                                Dim frmx As New claseImpNotaCover
                                frmx.ClaseImpNotCov() 'Cobro
                            End If
                            stw3.Stop()
                            intStw3 = stw3.ElapsedMilliseconds
                        End If
                End Select

                'Se detalla el bloque 75
                If Not mBolDupVel Then
                    If mbolDupCob Then
                        Select Case Mid(mVecPos, 66, 1)
                            Case Is = "1"
                                mMsgCopCli = "*****      COPY FOR CUSTOMER       *****"
                                mMsgDup = "__ D U P L I C A T E __"
                            Case Else
                                mMsgCopCli = "*****   COPIA  PARA  EL  CLIENTE   *****"
                                mMsgDup = "__ D U P L I C A D O __"
                        End Select
                        If Mid(mVecPos, 88, 1) <> "1" Then 'Evitar imprimir el cobro
                            If mExhRep = "1" Then
                                Dim frmx As New frmPos_ImpNotaCobro
                                Verifica_PlusCobro()
                                frmx.ShowDialog()
                                frmx.Dispose()
                            Else
                                Dim frmx As New claseImpNotCob
                                Verifica_PlusCobro()
                                frmx.Imprimir() 'Cobro
                            End If
                        End If
                    End If
                End If
                'Esta parte del código se detalla en el bloque 34
                If Mid(mVecPdv, 54, 1) = "1" Then
                    intK = 0
                    For intI = 0 To davNot.Count - 1
                        If davNot(intI)("aVod") = "V" Then
                            intK = 1
                            Exit For
                        End If
                    Next intI
                    If intK = 1 Then
                        intAlert = 1
                        intNumAlerta(1) = 1
                    End If
                    If davDsc.Count > 0 Then
                        intAlert = 2
                        intNumAlerta(2) = 1
                    End If
                End If
                ' An included tip (decPro929) recomputes the tip through Calcular_DscProp and
                ' writes the new PdvCta_Pro.
                If decPro929 <> 0 Then
                    Calcular_DscProp()
                    decTotPro = mdecPro
                    strCta = "UPDATE PdvCta SET PdvCta_Pro = " & PreparaStr(decTotPro) _
                    & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                    Actualizar_Cuenta()
                End If

                ' mSoloEnv decides the email send. A value of 0 sends and jumps; 1 leaves the
                ' Select and sends at the line after it. Both send once, while 2 or any other
                ' value skips sending.
                If Mid(mVecPos, 63, 1) = "1" Then
                    Select Case mSoloEnv
                        Case Is = 2
                            GoTo Sigue66
                        Case Is = 0
                            Enviar_Correo()
                            GoTo Sigue66
                        Case Is = 1
                        Case Else
                            GoTo Sigue66
                    End Select
                    Enviar_Correo()
                End If
Sigue66:
                'Se detalla el bloque 36
                If Mid(mVecPos, 36, 1) = "1" Then
                    ' For home-delivery notes with character 36 of mVecPos set, the delivery
                    ' record of this account gets the charge time, status "1" and the folio.
                    If mTip = 4 Then 'Nota de Servicio a domicilio
                        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                        strCta = "UPDATE PdvRep SET PdvRep_FecCob = " & PreparaStr(strFechaG) _
                            & " ,PdvRep_Sta = " & PreparaStr("1") _
                            & " ,PdvRep_Fol = " & PreparaStr(mstrFolio) _
                            & " WHERE PdvRep_Cta = " & PreparaStr(mCta)
                        Actualizar_Cuenta()
                    End If
                End If
                If mCnxBdWeb = 1 Then
                    Registrar_Web()
                End If
salirX01:
                ' For a customer, each sold item updates the customer's yearly item history. Rows
                ' that are voided or modifiers are skipped, and unreadable status cells fall back
                ' to "V" and "1", so those rows are skipped too. The type comes from the mVecSup
                ' character chosen by the PLU's first digit; a failure gives "0".
                If mCli <> "" Then
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()
                    cnnBDCdx4.ConnectionString = modstrcnnBDPdv
                    cnnBDCdx4.Open()
                    strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                    For intI = 0 To modDataView.Count - 1
                        Try
                            strPluX = modDataView(intI)("aPlu")
                        Catch ex As Exception
                            strPluX = ""
                        End Try
                        Try
                            decCan = modDataView(intI)("aCan")
                        Catch ex As Exception
                            decCan = 0.00
                        End Try
                        Try
                            decImp = modDataView(intI)("aExt")
                        Catch ex As Exception
                            decImp = 0.00
                        End Try
                        Try
                            strModX = modDataView(intI)("aMod")
                        Catch ex As Exception
                            strModX = "1"
                        End Try
                        Try
                            strVodX = modDataView(intI)("aVod")
                        Catch ex As Exception
                            strVodX = "V"
                        End Try
                        Try
                            strTip = Mid(mVecSup, Mid(strPluX, 1, 1), 1)
                        Catch ex As Exception
                            strTip = "0"
                        End Try
                        'Se validan los platillos Vendidos(Sin mods y los que no estan cancelados)
                        If strVodX <> "V" Then
                            If strModX <> "1" Then
                                Leer_MasPedido()
                                ' Leer_MasPedido sets bolExistePlu. A new item inserts a row keyed
                                ' by customer, PLU and year. An existing one adds this row's
                                ' quantity and amount onto decCanX and decExtX and writes those
                                ' sums.
                                If bolExistePlu = False Then
                                    strCta = "INSERT INTO PdvTel VALUES (" _
                                        & PreparaStr(mCli) _
                                        & "," & PreparaStr(strPluX) _
                                        & "," & PreparaStr(decCan) _
                                        & "," & PreparaStr(decImp) _
                                        & "," & PreparaStr(strFechaG) _
                                        & "," & PreparaStr(Today.Year.ToString) _
                                        & "," & PreparaStr(strTip) _
                                        & ")"
                                    dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                                    strDatos = strCta
                                    strMsgLog = "Registrar_Más pedido (Insert): " & strCta
                                    Actualiza_datos2()
                                Else
                                    decCanX = decCanX + decCan
                                    decExtX = decExtX + decImp
                                    strCta = "UPDATE PdvTel SET PdvTel_Can = " & PreparaStr(decCanX) _
                                        & " ,PdvTel_Imp = " & PreparaStr(decExtX) _
                                        & " ,PdvTel_Fec = " & PreparaStr(strFechaG) _
                                        & " WHERE PdvTel_Cve = " & PreparaStr(mCli) _
                                        & " AND PdvTel_Plu = " & PreparaStr(strPluX) _
                                        & " AND PdvTel_Ano = " & PreparaStr(Today.Year.ToString)
                                    strDatos = strCta
                                    strMsgLog = "Registrar_Más pedido (Update): " & strCta
                                    Actualiza_datos2()
                                End If
                            End If
                        End If
                    Next intI
                    cnnBDCta.Close()
                    cnnBDCta.Dispose()
                    cnnBDCdx4.Close()
                    cnnBDCdx4.Dispose()
                End If
                ' Account-payment type (intSta97 = 1) with PLU 88979 posts credits to the
                ' receivables database. Character 129 of mVecPdv posts one credit per document in
                ' mdatDoc whose aPago is positive, with folio aDoc plus "01". Otherwise a single
                ' credit is taken from the total label.
                If intSta97 = 1 Then
                    If mCnxBdCxc = 1 Then
                        If mCli <> "" Then
                            If strPluX = "88979" Or mPlu = "88979" Then
                                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                                cnnBDCxc.Open()
                                strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                                If mNomCxc = "" Then
                                    strDes = "Pago              Cta:" & mCta & "   Suc:" & mSuc & "   Loc:" & mLoc
                                Else
                                    strDes = "Pago              Cta:" & mCta & "   Suc:" & mSuc & "   Loc:" & mLoc & "   ID:" & mNomCxc
                                End If
                                strTipCA = mAbo
                                mstrFolio = ""
                                If Mid(mVecPdv, 129, 1) = "1" Then  '7Ago18
                                    decCar = 0
                                    strNat = "1"
                                    If decPag > 0 Then
                                        For intJ = 0 To mdatDoc.Rows.Count - 1
                                            Try
                                                strFolio = mdatDoc.AsEnumerable.ElementAtOrDefault(intJ)("aDoc").Trim & "01"
                                            Catch ex As Exception
                                                strFolio = ""
                                            End Try
                                            Try
                                                strFolio2 = mdatDoc.AsEnumerable.ElementAtOrDefault(intJ)("aDoc").Trim
                                            Catch ex As Exception
                                                strFolio2 = ""
                                            End Try
                                            Try
                                                ' A reference that CInt cannot convert is recorded
                                                ' as "0".
                                                strRef = CInt(mdatDoc.AsEnumerable.ElementAtOrDefault(intJ)("aRef")).ToString
                                            Catch ex As Exception
                                                strRef = "0"
                                            End Try
                                            Try
                                                decAbo = mdatDoc.AsEnumerable.ElementAtOrDefault(intJ)("aPago")
                                            Catch ex As Exception
                                                decAbo = 0
                                            End Try
                                            If decAbo > 0 Then
                                                If mNomCxc = "" Then
                                                    strDes = "Pago D/" & strFolio2 & "   Cta:" & mCta & "   Ref:" & strRef & "   Suc:" & mSuc & "   Loc:" & mLoc '9may2023
                                                Else
                                                    strDes = "Pago D/" & strFolio2 & "   Cta:" & mCta & "   Ref:" & strRef & "   Suc:" & mSuc & "   Loc:" & mLoc & "   ID:" & mNomCxc
                                                End If
                                                Grabar_CdxCxc()
                                            End If
                                        Next intJ
                                    End If
                                Else
                                    If decPag > 0 Then
                                        decCar = 0
                                        Try
                                            decAbo = lblTot.Text
                                        Catch ex As Exception
                                            decAbo = 0
                                        End Try
                                        strFolio = "Pago"
                                        strFolio2 = "Pago"
                                        strNat = "1"
                                        Grabar_CdxCxc()
                                    End If
                                End If
                                cnnBDCxc.Close()
                                cnnBDCxc.Dispose()
                            End If
                        End If
                    End If
                Else
                    ' Credit sales (mCre = 1 and a five-character customer key) post a charge for
                    ' every positive "93" payment row of this folio. The branch is dropped by
                    ' Mid(mSuc, 2), e.g. "012" becomes "12", giving folios such as "12" + "000042"
                    ' + "01".
                    If mCre = 1 Then
                        If Len(mCli) = 5 Then
                            If mCnxBdCxc = 1 Then
                                strConexion = mSvrCxc & "  " & modstrBDCxc
                                Exhibe_Conexion()
                                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                                cnnBDCxc.Open()
                                strCdx2 = "SELECT * FROM vwPag WHERE aFolTxt = " & PreparaStr(mstrFolio) & " AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("93")
                                Exhibir_Pagos()
                                If davCdx2.Count > 0 Then
                                    strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                                    Grabar_DocCxc()
                                    If mNomCxc = "" Then
                                        strDes = "Fol:" & mstrFolio & "   Cta:" & mCta & "   Suc:" & mSuc & "   Loc:" & mLoc
                                    Else
                                        strDes = "Fol:" & mstrFolio & "   Cta:" & mCta & "   Suc:" & mSuc & "   Loc:" & mLoc & "   ID:" & mNomCxc
                                    End If
                                    strTipCA = mCar
                                    For intJ = 0 To davCdx2.Count - 1
                                        Try
                                            decPag = davCdx2(intJ)("aImp")
                                        Catch ex As Exception
                                            decPag = 0
                                        End Try
                                        If decPag > 0 Then
                                            decCar = decPag
                                            decAbo = 0
                                            Try
                                                strSuc = Mid(mSuc, 2)
                                            Catch ex As Exception
                                                strSuc = "00"
                                            End Try
                                            strFolio = strSuc & mstrFolio & "01"
                                            strFolio2 = strSuc & mstrFolio
                                            strNat = "0"
                                            Grabar_CdxCxc()
                                        End If
                                    Next intJ
                                    ' After posting, the receivable is checked. If missing, it is
                                    ' logged and written again up to twice. A third miss is only
                                    ' logged. The logged amount is right-aligned in 15 characters.
                                    Verificar_RegistroCxc()
                                    If bolExisteCxc = False Then
                                        strPago = Format(decPag, "#,##0.00").ToString
                                        Try
                                            strPago = StrDup(15 - Len(strPago), " ") & strPago
                                        Catch ex As Exception
                                            strPago = ""
                                        End Try
                                        strMsgLog = "ERROR al grabar 1  " & mPos & "  " & strSuc & mstrFolio & "  " & mCta & "  " & mCli & "  " & mNomCli & "  " & strPago
                                        Grabar_ErrLogCxc()
                                        Grabar_DocCxc()
                                        Grabar_CdxCxc()
                                        Verificar_RegistroCxc()
                                        If bolExisteCxc = False Then
                                            strMsgLog = "ERROR al grabar 2  " & mPos & "  " & strSuc & mstrFolio & "  " & mCta & "  " & mCli & "  " & mNomCli & "  " & strPago
                                            Grabar_ErrLogCxc()
                                            Grabar_DocCxc()
                                            Grabar_CdxCxc()
                                            Verificar_RegistroCxc()
                                            If bolExisteCxc = False Then
                                                strMsgLog = "ERROR al grabar 3  " & mPos & "  " & strSuc & mstrFolio & "  " & mCta & " " & mCli & "  " & mNomCli & "  " & strPago
                                                Grabar_ErrLogCxc()
                                            End If
                                        End If
                                    End If
                                End If
                                cnnBDCxc.Close()
                                cnnBDCxc.Dispose()
                            End If
                            If mCnxBdCnt = 1 Then

                            End If
                        End If
                    End If
                End If
                ' Certificate and points balances are updated only after the account and
                ' receivables are written. int95 above 1 forces the certificate update even with
                ' the number blanked.
                If mNumCert <> "" Or int95 > 1 Then
                    Actualizar_Certificado()
                End If
                If mTarjPun <> "" Then
                    Actualizar_Puntos()
                End If
                If Mid(mVecPos, 124, 1) = "1" Then
                    If mCli <> "" Then
                        intEnv = 3
                        Enviar_Email()
                    End If
                End If
                ' Clears the status of every open row of the account for split notes, or only the
                ' row at mPtr otherwise. intStaEs comes from Asignar_strStaEs.
                Asignar_strStaEs()
                If mNot > 1 Then
                    strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") _
                          & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) _
                          & " WHERE PdvCta_Cta = " & PreparaStr(mCta) _
                          & " AND PdvCta_StaAbi = " & PreparaStr("0")
                Else
                    strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") _
                          & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) _
                          & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
                End If
                Actualizar_Cuenta()
            End If
            ' Split, not-NR accounts reload the start board, show the payments grid and run
            ' Boton_Total with bolCrea929 set only for that call. Every split or single branch
            ' deactivates the account, clears mSalirOrd and closes the form.
            If Val(mNot) > 1 Then
                If mNumNotas > 1 Then
                    Select Case mBolStaNR
                        Case Is = False
                            davCdx.RowFilter = ""
                            bolTotal = False
                            strUltTab = strCveTab
                            strCveTab = mTabIni
                            Cargar_NuevoTablero()
                            grdCdx.Visible = False
                            grdCdx2.Visible = True
                            fraTotPagos.Visible = True
                            If Mid(mVecPos, 68, 1) = "1" Then
                                If mNot > 1 Then
                                    fraNotas.Visible = False
                                End If
                            End If
                            fraTeclado.Visible = False
                            bolCrea929 = True
                            Boton_Total()
                            bolCrea929 = False
                            mSalirOrd = 0
                            Inactivar_Cuenta()
                            Me.Close()
                        Case Is = True
                            Cursor.Current = Cursors.Default
                            lblPago.Text = ""
                            lblPago.Visible = False
                            mSalirOrd = 0
                            Inactivar_Cuenta()
                            Me.Close()
                    End Select
                Else
                    Cursor.Current = Cursors.Default
                    lblPago.Text = ""
                    lblPago.Visible = False
                    mSalirOrd = 0
                    Inactivar_Cuenta()
                    Me.Close()
                End If
            Else
                Cursor.Current = Cursors.Default
                lblPago.Text = ""
                lblPago.Visible = False
                mSalirOrd = 0
                Inactivar_Cuenta()
                ' Single-note accounts also record the customer's consumption. They validate the
                ' account outside tax-separated mode, and then run Valida_IvaCalc before closing.
                If mCli <> "" Then
                    Registrar_Consumo()
                End If
                If Mid(mVecPdv, 38, 1) = "0" Then
                    'Se detalla el bloque 83
                    Validar_Cuenta()
                End If
                'Se agrego 2021-04-08
                Try
                    ' Finds whether any item has a SKU. bolExiste is set and the loop stops at the
                    ' first one. An unreadable aPtr ends the loop through the outer Catch.
                    For intI = 0 To davCdx.Count - 1
                        intPtrX = davCdx(intI)("aPtr")
                        Try
                            strSkuX = davCdx(intI)("aSku")
                        Catch ex As Exception
                            strSkuX = ""
                        End Try
                        If Len(strSkuX) > 0 Then
                            bolExiste = True
                            Exit For
                        End If
                    Next intI
                Catch ex As Exception

                End Try
                Valida_IvaCalc()
                Me.Close()
            End If
        End If
        ' The tail runs both after closing and when a balance remains. It marks a new detail row
        ' as pending, sets the action name to "Cobrar   " and runs the audit and alert checks.
        bolNvoCdx = True
        Borrar_Archivos_Temp() 'Se llama a procedimiento sólo para ver ver_archtemp
        strForma = "Cobrar   "
        Verificar_AudTieB()
        Verificar_Alerta()
salir:
    End Sub
End Class
