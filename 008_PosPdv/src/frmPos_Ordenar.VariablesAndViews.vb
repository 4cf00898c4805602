' Writes correction and table-change audit rows, shows refusal messages, filters keystrokes for
' txtCve, resets the form-level fields that hold the current account, and loads query results into
' DataViews and grids. The routines share state through form fields rather than parameters.
' Callers set query strings such as strCdx2, strDsc, strPro or strNot before calling the loader
' that reads them, and the audit writers read whatever strPluX, decCanX and similar fields hold at
' that moment. Most loaders set ConnectionString from modstrcnnBDPdv, open, fill, then close and
' dispose the connection in Finally. Errors are either shown in a message box or swallowed, which
' leaves the previous view in place.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "GRABAR CORRECCION CDX"

    Private Sub Grabar_Correccion()


        ' strHor holds 24-hour hours and minutes. strFechaG holds an eight-digit year-month-day, a
        ' space, then the time with seconds.
        strHor = Now.ToString("HH:mm")
        strFechaG = CStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString)
        Verificar_strNomCx()
        ' In VB, comparing a String to Nothing with = is true for both Nothing and "", so either
        ' case defaults the value to "1".
        If strNotX = Nothing Then
            strNotX = "1"
        End If

        ' mEmp is saved, and if strNumGte is set, it replaces mEmp for this insert only. It is
        ' restored after Actualiza_datosTkn, so the restore must stay after the write.
        strEmpX = mEmp
        If strNumGte <> "" Then
            mEmp = strNumGte
        End If
        ' VALUES has no column list, so the 16 values must match PdvCor's column order exactly.
        strTkn = "INSERT INTO PdvCor VALUES (" & PreparaStr(mPtr) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mLoc) & "," & PreparaStr(mCta) & "," & PreparaStr(strNotX) & "," & PreparaStr(decCanX) & "," & PreparaStr(decUniX) & "," & PreparaStr(decExtX) & "," & PreparaStr(strPluX) & "," & PreparaStr(strNomLX) & "," & PreparaStr(strNomCX) & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(strCveSku) & ")"

        ' This method does not open cnnBDTkn itself, unlike Grabar_AudCambioDeTabla. The insert
        ' runs on whatever state the connection has when this is called.
        dapTkn.InsertCommand = New SqlCommand(strTkn, cnnBDTkn)
        strDatos = strTkn
        Actualiza_datosTkn()

        mEmp = strEmpX

    End Sub
#End Region

#Region "GRABAR AUDITORIA DE CAMBIO DE TABLA"

    Private Sub Grabar_AudCambioDeTabla()

        ' These two values are the extra trailing columns that separate PdvAut rows from PdvCor
        ' rows. strTab2 is the intTabPre number as text.
        strTab1 = strTabEp
        strTab2 = CStr(intTabPre).ToString

        strHor = Now.ToString("HH:mm")
        strFechaG = CStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString)
        ' Unlike Grabar_Correccion, strNotX gets no "1" default here, so its current value is
        ' written as is.
        Verificar_strNomCx()

        ' This uses the same positional layout as the PdvCor insert plus the two table values, 18
        ' in all.
        strTkn = "INSERT INTO PdvAut VALUES (" & PreparaStr(mPtr) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mLoc) & "," & PreparaStr(mCta) & "," & PreparaStr(strNotX) & "," & PreparaStr(decCanX) & "," & PreparaStr(decUniX) & "," & PreparaStr(decExtX) & "," & PreparaStr(strPluX) & "," & PreparaStr(strNomLX) & "," & PreparaStr(strNomCX) & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(strCveSku) & "," & PreparaStr(strTab1) & "," & PreparaStr(strTab2) & ")"

        dapTkn.InsertCommand = New SqlCommand(strTkn, cnnBDTkn)
        strDatos = strTkn

        ' There is no Try here. If Open or the insert throws, the exception propagates before
        ' Close and Dispose run.
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()
        Actualiza_datosTkn()
        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

#End Region

#Region "ASIGNAR NOMBRE A CUENTA"


    Private Sub btnAsiNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiNom.Click

        ' While bolCmbCub or bolCmbCubPro is set and bolCmbCubFin is not, the dialog is blocked
        ' and focus returns to txtSku.
        If (bolCmbCub Or bolCmbCubPro) And Not bolCmbCubFin Then
            Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
        Else
            If btn88910 = True Then
                Msg_DebeCobrar()
            Else
                '****AUTORIZACION DE OPCION ALTERAR DESCRIPCION DE PLU
                If Mid(mVecEmp, 90, 1) = "1" Then
                    ' Mid is 1-based, so this checks the 90th character of mVecEmp. Only "1"
                    ' allows the rename dialog. Any other value shows the not-authorized message.
                    Cursor.Current = Cursors.WaitCursor
                    mAsiNomDes = 0
                    Dim frm As New frmPos_AsignarNombre
                    frm.ShowDialog()
                    frm.Dispose()

                    ' After the modal dialog closes, mNomCxc takes whatever value mDesPlu holds at
                    ' that point.
                    mNomCxc = mDesPlu
                    Cursor.Current = Cursors.Default

                Else
                    Exhibir_MsgOpcNoAutorizada()
                End If

            End If
        End If

    End Sub

#End Region

#Region "PLU NO AUTORIZADO PARA HOY"

    Private Sub Msg_PluNoAutorizadoParaHoy()

        ' Every Msg_ routine follows the same pattern: it sets mMsg1 and mMsg1Aut, zeroes
        ' mintMsgAut, then calls Exhibir_Mensaje to display them.
        mMsg1 = "No autorizado para hoy " & strDw
        mMsg1Aut = "NO  AUTORIZADO  -  " & strPluX & " " & strNomLX
        mintMsgAut = 0

        Exhibir_Mensaje()

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub

#End Region

#Region "MSG_ERR_CDX"

    Private Sub Msg_ErrCdx()
        mMsg1 = "Error de comunicación"
        ' The counter shows intKe over the sum of intKe and intKv. Example: intKe 3 and intKv 2
        ' give "3/5".
        mMsg1Aut = "NO  AUTORIZADO  -  Orden no registrada  -  " & intKe.ToString & "/" & (intKe + intKv).ToString & " PluErr"
        mintMsgAut = 0
        Exhibir_Mensaje()

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub
#End Region

#Region "MSG_DEBE_COBRAR"

    Private Sub Msg_DebeCobrar()

        mMsg1 = "Debe cobrar cuenta"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()

    End Sub
#End Region

#Region "MSG_DEBE_ENVIAR"

    Private Sub Msg_DebeEnviar()

        mMsg1 = "Debe enviar cuenta"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()

    End Sub
#End Region

#Region "MSG_PLU_AGOTADO"

    Private Sub Msg_PluAgotado()

        mMsg1 = "Plu Agotado"
        mMsg1Aut = "NO  AUTORIZADO  -  " & strPluX & " " & strNomLX
        mintMsgAut = 0
        Exhibir_Mensaje()

        ' The pending quantity and its label are cleared, so the next item does not inherit the
        ' quantity typed for the rejected one.
        strCan = ""
        lblCan.Text = strCan

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub

#End Region

#Region "EVENTOS DE KEYDOWN EN txtCte y txtCve"

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        ' Enter and Down arrow both call Boton_Enter.
        Select Case e.KeyCode
            Case Keys.Enter
                Boton_Enter()
            Case Keys.Down
                Boton_Enter()
        End Select

    End Sub
#End Region

#Region "EVENTO DE KEYPRESS"

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        'NOTA: El punto decimal por si acaso

        If (e.KeyChar = Chr(13)) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then
            ' Carriage return, tab and escape are swallowed here and never reach the Select below.
            e.Handled = True
            Exit Sub
        End If

        ' Only digits, control characters and the decimal point get past this check. Letters and
        ' other symbols are dropped.
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And e.KeyChar <> "." Then
            e.Handled = True
            Exit Sub
        End If

        If e.Handled = False Then
            ' e.Handled is always False at this point, because both checks above exit after
            ' setting it. Setting it to True stops the TextBox from inserting the key, and the
            ' text is rebuilt from strCve instead. strCve is therefore the real value, and
            ' changing txtCve.Text by other means does not update it.
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(Keys.Enter)
                    Proceso_Enter()
                    Exit Sub
                ' Backspace removes the last character of strCve. On an empty string it does
                ' nothing.
                Case Chr(8)
                    If Len(strCve) = 0 Then
                        Exit Select
                    Else
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        Me.txtCve.Text = strCve
                        ' The caret is moved to the end after every rebuild, so typing always
                        ' appends.
                        Me.txtCve.Select(Me.txtCve.Text.Length, 0)
                    End If
                Case Else
                    ' Any control character other than those handled above passed the filter and
                    ' is appended as is.
                    strCve = strCve + e.KeyChar.ToString
                    Me.txtCve.Text = strCve
                    Me.txtCve.Select(Me.txtCve.Text.Length, 0)
            End Select
        End If
    End Sub
#End Region

#Region "INICIALIZAR VARIABLES"

    ''' <summary>
    ''' Resets the per-account flags, amounts and identifiers, and refreshes the header labels from
    ''' mEmp, mPos, mLoc, mPer, mNot and mCta.
    ''' </summary>
    Private Sub Inicializar_Variables()

        mbolMsgImp = False
        mbolImp = False
        mPropEfe = False
        BolBtnCash = False

        intCan = CStr(1)
        decTc = mdecTc
        mTelTieAir = ""
        mbolTieAir = False
        mbolES = False
        ' Assigning Nothing gives a field its type's default value, so numeric fields reset this
        ' way become zero.
        mdecIva = Nothing
        mNomCxc = ""
        bolExhCta = False

        strCanA = ""
        mdecTotCta = Nothing
        strNumGte = ""

        mCodBar = ""
        mCodBarW = ""
        bolCmbMacCan = False
        bolCan929 = False
        bolCob = False

        decDsc = Nothing
        strMsgLog = ""
        bolErrCdx = False
        intRegCmd = 0

        bolCrea929 = False
        bolExcCubPro = False
        mTerBan = ""

        bolPluAgotado = False

        mdecCmbCub = Nothing

        bolCmbCubFin = False
        bolCmbCub = False
        bolCmbCubPro = False
        bolCmbMac = False
        bolCmbMacAut = False
        strPlu929 = ""
        bolMacPaq = False
        lblTotPro.Text = "0.00"
        mSilla = CInt(0)
        mTiempo = CInt(0)
        mEnUnaNota = 0
        mdecPro = Nothing
        bolCta = False

        mNumCert = ""
        mTarjPun = ""
        mNumTc = ""
        ' mTarjPun is cleared before this call, and mNumCert and mNumTc are cleared a few lines
        ' above it. So the email is cleared here only when mCli is also empty.
        Verificar_Email()
        mPro = ""
        mMsg = ""
        mMsgCam = ""
        mAct = CInt(0)

        lblNom.Text = mEmp & "  " & mAut & "  " & mNomEmpL
        lblPos.Text = mPos
        lblloc.Text = mLoc
        lblPer.Text = mPer & "p"
        lblNot.Text = mNot & "n"
        lblCta.Text = mCta

        txtSku.Text = ""

        ' Asignar_mNomTip must run first, because lblTipo shows mNomTip.
        Asignar_mNomTip()
        lblTipo.Text = mNomTip
        mExhPre = 0

        bolNoImpCodBar = False
        mBolCancCta = False
        intSta97 = 0  'ESTATUS DE PLU 97
        intStaEs = 0  'ESTATUS DEL PLU ESPECIAL
        bol943 = False
        bol929 = False
        bol94 = False

        strNumVen = ""
        decBono = Nothing
        decPagCer = Nothing
        mdecSalPunt = Nothing
        decPunPorAcu = Nothing

        bolStaCert = False

        ' Only indexes 1 through 9 of bolStaAcuPun are cleared. Index 0, if the array has one,
        ' keeps its value.
        intI = 1
        Do While intI <= 9
            bolStaAcuPun(intI) = False
            intI = intI + 1
        Loop

        intCertPago = CInt(0)
        mCertificado = ""
        mPuntos = ""
        mBasMan = CInt(0)

        lblSubTot.Text = ""
        lblIva.Text = ""
        lblTotal.Text = ""

        decIvaX = Nothing
        strCveSku = ""
        strCveSkuOri = ""
        bolTabPre = False

        bolMod = False
        strNomMod = ""

        ' Table 1 is the starting value. Grabar_AudCambioDeTabla later writes intTabPre as the
        ' second table value.
        intTabPre = 1
        bolCamTab = False
        bolCmbMac = False
        bolCmbMacAut = False
        mstrEnv = ""
        mstrEnvCta = ""
        mMsgKon = ""
        bolMacPluMod = False
        strCmbDes = ""
        bolDlls = False  'No recargar dll de Verificar al dar clik

        mMasOpc = CInt(0)
        mBolNotAsig = False

        bolExi = False

        mPluAp = ""

    End Sub
#End Region

    ''' <summary>
    ''' mEmail is cleared only when all four of mTarjPun, mNumCert, mNumTc and mCli are empty. If
    ''' any one is set, the address is kept.
    ''' </summary>
    Private Sub Verificar_Email()
        If mTarjPun = "" Then
            If mNumCert = "" Then
                If mNumTc = "" Then
                    If mCli = "" Then
                        mEmail = ""
                    End If
                End If
            End If
        End If
    End Sub

#Region "INICIALIZAR VARIABLES 2"

    Private Sub Inicializar_Variables2()

        ' The Mid statement changes mVecEmp in place. When character 5 is "1", character 95 is
        ' forced to "1". Nothing here ever sets it back.
        If Mid(mVecEmp, 5, 1) = "1" Then
            Mid(mVecEmp, 95, 1) = "1"
        End If

        intPluCub = 0
        intMaxCub = 0

        strPluPro = ""
        strPluPro2 = ""
        strPluPro3 = ""

        decTot = Nothing

        intCan = CStr(1)
        strCan = ""
        lblCan.Text = strCan
        mNota = "1"
        mMotCanc = "."
        bolNvoCdx = True
        mbolDupCob = False
        mbolDupDeb = False
        mBolDupVel = False
        mBtnSalir = CInt(0)
        mBtnImpTod = CInt(0)
        mBolStaNR = False

        strCveSku = ""
        bolCmb = False

        bolPluOrd = False

        mCuarto = Nothing
        intM = CInt(0)

    End Sub

#End Region

#Region "CARGAR DATA VIEW DE TIPOS"

    ''' <summary>
    ''' Always adds exactly five items, taken from rows 0 through 4 of davTip. A missing row or
    ''' unreadable value adds "" instead, so item positions stay aligned with row positions.
    ''' Existing items are not cleared, so a second call appends five more.
    ''' </summary>
    Private Sub Cargar_VistaTipos()

        intI = CInt(0)

        intI = 1
        Do While intI <= 5

            Try
                cmbTipo.Items.Add(davTip(intI - 1).Item("aDes"))
            Catch exc As Exception
                cmbTipo.Items.Add("")
            End Try

            intI = intI + 1
        Loop

    End Sub

#End Region

#Region "CARGAR DATA VIEW DE IVA 2 "

    Private Sub Carga_VistaIva()

        Try

            ' Clearing the dataset first stops rows from piling up across repeated fills.
            dasIva2.Clear()

            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            cnnBDIva2.Open()

            ' The filter uses the literal "xxx", so the view gets vwProSug's columns and only the
            ' rows whose aDes equals that text.
            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")

            dapIva2.SelectCommand = New SqlCommand(strIva2, cnnBDIva2)
            dapIva2.Fill(dasIva2, "tabIva2")
            davIva2 = New DataView
            davIva2 = dasIva2.Tables("tabIva2").DefaultView

        Catch exc As Exception

        Finally
            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()


        End Try

    End Sub
#End Region

#Region "CARGAR DATA VIEW DE TBT"

    Private Sub Cargar_VistaTbt()

        Try

            cnnBDTbt.ConnectionString = modstrcnnBDPdv
            cnnBDTbt.Open()
            strTbt = "SELECT * FROM vwTbt  ORDER BY aCve"  'ESTA LINEA ES DIFERENTE SOLO POR QUE LEE DICCIONARIO

            dapTbt.SelectCommand = New SqlCommand(strTbt, cnnBDTbt)
            dasTbt = New DataSet

            dapTbt.Fill(dasTbt, "TabTbt")
            datTbt = dasTbt.Tables("TabTbt")
            If Not dasTbt Is Nothing Then
                davTbt = New DataView
                davTbt = dasTbt.Tables("tabTbt").DefaultView
            End If


        Catch exc As Exception
            ' Exit Sub inside the Catch still runs the Finally block, so the connection is closed
            ' either way.
            Exit Sub
        Finally
            dapTbt.Dispose()
            dasTbt.Dispose()
            cnnBDTbt.Close()
            cnnBDTbt.Dispose()
        End Try

    End Sub

#End Region

#Region "INICIALIZAR VISTA DE NOTAS"

    Private Sub Inicializar_VistaNota()
        ' strCdx must be set before Exhibir_Nota is called, because it reads that query. The key
        ' is the literal "sierr".
        strCveNot = "sierr"
        strCdx = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Nota()
    End Sub

#End Region

#Region "INICIALIZAR VISTA DE NOTAS QUE PAGARON "

    Private Sub Inicializar_VistaPagos()
        strCveNot = "sierr"
        ' Exhibir_Pagos runs strCdx2, so the query string has to be assigned first.
        strCdx2 = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_Pagos()
    End Sub

#End Region

#Region "INICIALIZAR VISTA DE NOTAS DE DESCUENTOS"

    Private Sub Inicializar_VistaDsc()
        strCveNot = "sierr"
        ' Exhibir_NotaDsc runs strDsc and binds the result to grdDsc. bol943 is cleared only after
        ' that display.
        strDsc = "SELECT * FROM vwNot2 WHERE aPlu = " & PreparaStr(strCveNot)
        Exhibir_NotaDsc()
        bol943 = False
    End Sub

#End Region

#Region "Exhibir la tabla de tipos de pago"

    Private Sub Exhibe_Tpo()

        Try

            dasTpo.Clear()

            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            strTpo = "SELECT * from vwTpo"

            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)

            dapTpo.Fill(dasTpo, "tabTpo")

            If Not dasTpo Is Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If

        Catch exc As Exception
            ' Failures here are shown to the user, unlike the silent loaders. davTpo then keeps
            ' its previous view.
            MessageBox.Show(exc.Message)
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()


        End Try
    End Sub

#End Region

#Region "Exhibir la escritura de la NOTA de DESCUENTOS"

    Private Sub Exhibir_NotaDsc()

        Try

            dasDsc.Clear()

            cnnBDDsc.ConnectionString = modstrcnnBDPdv

            cnnBDDsc.Open()

            dapDsc.SelectCommand = New SqlCommand(strDsc, cnnBDDsc)

            dapDsc.Fill(dasDsc, "tabDsc")

            davDsc = New DataView
            davDsc = dasDsc.Tables("tabDsc").DefaultView
            grdDsc.DataSource = davDsc

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapDsc.Dispose()
            cnnBDDsc.Close()
            cnnBDDsc.Dispose()


        End Try

    End Sub
#End Region

#Region "Exhibir lA clasificacion de  PROPINAS"

    Private Sub Exhibir_Propina()

        Try

            dasPro.Clear()

            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()

            ' strPro must already hold the query, because this method does not build one.
            dapPro.SelectCommand = New SqlCommand(strPro, cnnBDPro)
            dapPro.Fill(dasPro, "tabPro")

            davPro = New DataView
            davPro = dasPro.Tables("tabPro").DefaultView

        Catch exc As Exception

        Finally
            dapPro.Dispose()
            cnnBDPro.Close()
            cnnBDPro.Dispose()

        End Try

    End Sub
#End Region

#Region "Exhibir la vista de TABLA de PUNTOS"

    Private Sub Exhibir_TablaPuntos()

        Try

            dasPun.Clear()

            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()

            ' This and Exhibir_TablaPuntosPor fill the same dasPun table and davPun view.
            ' Whichever ran last decides whether davPun holds vwPun or vwPunPor rows, both sorted
            ' by aPun descending.
            strPun = "SELECT * FROM vwPun  ORDER BY aPun DESC"

            dapPun.SelectCommand = New SqlCommand(strPun, cnnBDPun)
            dapPun.Fill(dasPun, "tabPun")

            davPun = New DataView
            davPun = dasPun.Tables("tabPun").DefaultView

        Catch exc As Exception

        Finally
            dapPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()


        End Try

    End Sub
#End Region

#Region "Exhibir la vista de TABLA de PUNTOS POR"  'Puntos por consumo

    Private Sub Exhibir_TablaPuntosPor()

        Try

            dasPun.Clear()

            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()

            strPun = "SELECT * FROM vwPunPor  ORDER BY aPun DESC"

            dapPun.SelectCommand = New SqlCommand(strPun, cnnBDPun)
            dapPun.Fill(dasPun, "tabPun")

            davPun = New DataView
            davPun = dasPun.Tables("tabPun").DefaultView

        Catch exc As Exception

        Finally
            dapPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()


        End Try

    End Sub
#End Region

#Region "Exhibir la vista de Pagos"

    Private Sub Exhibir_Pagos()

        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            ' strCdx2 must be set beforehand, for example by Inicializar_VistaPagos.
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()

        End Try

        Try
            ' Rows whose aPlu starts with "95" have aNomL replaced in memory only, and the bound
            ' grid shows the new text. The tail of aNomC starts at Max(1, trimmed length - 3).
            ' Example: "1234567890" has length 10, so the tail starts at position 7 and the result
            ' is "Cer xxxx7890". For values of four characters or fewer, the whole aNomC is kept.
            ' If the first load failed and left no view, the loop throws and the error is ignored.
            For intI = 0 To davCdx2.Count - 1
                If Mid(davCdx2(intI).Item("aPlu"), 1, 2) = "95" Then
                    davCdx2(intI).Item("aNomL") = "Cer xxxx" + Mid(davCdx2(intI).Item("aNomC"), Max(1, Len(davCdx2(intI).Item("aNomC").Trim) - 3))
                End If
            Next
        Catch exc As Exception
        End Try


    End Sub
#End Region

#Region "Exhibir la vista de PLU CONSOLIDADO"

    Private Sub Exhibir_PluConsolidado()

        Try
            dasCdx3.Clear()
            cnnBDCdx3.ConnectionString = modstrcnnBDPdv
            cnnBDCdx3.Open()
            ' strCdx3 must be set before this call. The result is bound to grdCdx3, and errors are
            ' silent.
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDCdx3)
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            davCdx3 = New DataView
            davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
            grdCdx3.DataSource = davCdx3

        Catch exc As Exception

        Finally
            dapCdx3.Dispose()
            cnnBDCdx3.Close()
            cnnBDCdx3.Dispose()

        End Try


    End Sub

#End Region

#Region "leer NOTA"

    Private Sub Leer_Nota()

        Try

            dasNot.Clear()

            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            ' strNot must already hold the query.
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dapNot.Fill(dasNot, "tabNot")
            davNot = New DataView
            davNot = dasNot.Tables("tabNot").DefaultView

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally

            dapNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()

        End Try

    End Sub
#End Region

#Region "Leer Clasificacion"

    Private Sub Leer_Clasificacion()

        ' CREAR DATA TABLE
        Dim dtCla As DataTable = New DataTable("TabCla")
        Dim dtCol As DataColumn

        ' CREAR COLUMNAS PARA ESA TABLA Y AGREGARLA A SU DECLARACION
        ' COL1 ES EL NUMERO 
        dtCol = New DataColumn("aDes", Type.GetType("System.String"))
        dtCla.Columns.Add(dtCol)

        ' TOTAL
        dtCol = New DataColumn("aTot", Type.GetType("System.String"))
        dtCla.Columns.Add(dtCol)

        ' PORCENTAJE
        dtCol = New DataColumn("aPor", Type.GetType("System.String"))
        dtCla.Columns.Add(dtCol)


        ' Only the column layout is built. mdatCla receives an empty copy, and each call replaces
        ' it with a fresh one with no rows.
        mdatCla = dtCla.Copy()

    End Sub

#End Region

#Region "LEER LA TARJETA DE CREDITO"

    Private Sub Leer_TarjetaDeCredito()

        Try
            ' CREAR DATA TABLE
            Dim dtTcr As DataTable = New DataTable("TabTcr")
            Dim dtCol As DataColumn

            ' CREAR COLUMNAS PARA ESA TABLA Y AGREGARLA A SU DECLARACION
            ' COL1 ES EL NUMERO 
            dtCol = New DataColumn("aDes", Type.GetType("System.String"))
            dtTcr.Columns.Add(dtCol)
            ' mdatTcr receives a one-column empty copy.
            mdatTcr = dtTcr.Copy()

        Catch exc As Exception

        End Try

    End Sub

#End Region

#Region "leer saldo de CERTIFICADOS"

    Private Sub Leer_SaldoCert()

        ' CREAR DATA TABLE
        Dim dtSalCer As DataTable = New DataTable("TabSalCer")
        Dim dtColSalCer As DataColumn

        dtColSalCer = New DataColumn("aDes", Type.GetType("System.String"))
        dtSalCer.Columns.Add(dtColSalCer)

        ' CANTIDAD
        dtColSalCer = New DataColumn("aImp", Type.GetType("System.Decimal"))
        dtSalCer.Columns.Add(dtColSalCer)
        mdatSalCer = dtSalCer.Copy()

    End Sub

#End Region

#Region "leer saldo de PUNTOS"

    Private Sub Leer_SaldoPuntos()

        ' CREAR DATA TABLE
        Dim dtSalPun As DataTable = New DataTable("TabSalPun")
        Dim dtColSalPun As DataColumn

        dtColSalPun = New DataColumn("aDes", Type.GetType("System.String"))
        dtSalPun.Columns.Add(dtColSalPun)

        ' CANTIDAD
        dtColSalPun = New DataColumn("aImp", Type.GetType("System.String"))
        dtSalPun.Columns.Add(dtColSalPun)
        ' mdatSalPun receives an empty two-column copy whose aImp column holds text.
        mdatSalPun = dtSalPun.Copy()

    End Sub

#End Region

#Region "leer UNO"

    Private Sub Leer_Uno()

        Try

            dasUno.Clear()
            strUno = "SELECT * FROM vwUno WHERE aNomL = " & PreparaStr("xxx")
            ' cnnBDUno is never opened here. DataAdapter.Fill opens a closed connection and closes
            ' it again, but its ConnectionString must already be set.
            dapUno.SelectCommand = New SqlCommand(strUno, cnnBDUno)
            dapUno.Fill(dasUno, "tabUno")
            davUno = New DataView
            davUno = dasUno.Tables("tabUno").DefaultView

        Catch exc As Exception

        Finally

            dapUno.Dispose()
        End Try

    End Sub
#End Region

#Region "leer PROPIEDAD SUGERIDA"

    Private Sub Leer_PropSugerida()

        Try

            ' CREAR DATA TABLE
            Dim dtProSug As DataTable = New DataTable("TabProSug")
            Dim dtColProSug As DataColumn

            ' CREAR COLUMNAS PARA ESA TABLA Y AGREGARLA A SU DECLARACION
            ' COL1 ES EL NUMERO 
            dtColProSug = New DataColumn("aDes", Type.GetType("System.String"))
            dtProSug.Columns.Add(dtColProSug)

            ' TOTAL
            dtColProSug = New DataColumn("aTot", Type.GetType("System.String"))
            dtProSug.Columns.Add(dtColProSug)
            ' mdatProSug receives an empty two-column copy, aDes and aTot, both String.
            mdatProSug = dtProSug.Copy()

        Catch exc As Exception

        End Try

    End Sub
#End Region


End Class
