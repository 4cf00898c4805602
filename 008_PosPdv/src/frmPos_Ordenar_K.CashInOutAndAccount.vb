' Records cash entries and exits as their own accounts, and updates or reads account and note data
' for the order form. Every method passes state through shared form fields: SQL text goes in
' strDatos or strCta, account numbers in mCta and mCta2, and results come back in DataViews such
' as davCtaV, davCdxT and davCdxT2. Imprimir_EntSalEfectivo drives the main flow. It gets a new
' account number from Asignar_CtaAutomatica, opens cnnBDCta, and inserts the account through
' Registrar_Cuenta. It then builds the item and payment views and prints the note.
' Registrar_Cuenta and Actualiza_datosCta2 expect cnnBDCta to be open already, while the remaining
' readers and writers open and close their own connections.
#Region " IMPORTAR "

Imports System
Imports System.Drawing.Printing.PrinterSettings
Imports System.Data.SqlClient

#End Region

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region " Crear una instancia a las clases a utilizar "

#End Region

    ''' <summary>
    ''' Requires cnnBDCta to be opened by the caller. Errors are written to the error log.
    ''' </summary>
    Private Sub Actualiza_datosCta2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' The log entry joins the failing SQL text to the full exception text.
            strMsgLog = "Actualiza_datosCta2: " & strDatos
            strMsgLog = strMsgLog & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Opens its own connection from modstrcnnBDPdv, runs strDatos, and always closes and disposes
    ''' it in Finally. A failure is not logged, and the caller gets no signal.
    ''' </summary>
    Private Sub Actualiza_datosPlu()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills davCtaV with the vwCta rows for the current mAbr whose aStaAbi is "0". The dataset is
    ''' cleared first, so repeated calls replace rows instead of adding to them.
    ''' </summary>
    Private Sub Exhibe_CtasAbiEmp()
        Try
            dasCtaV.Clear()

            cnnBDCtaV.ConnectionString = modstrcnnBDPdv
            cnnBDCtaV.Open()

            strCtaV = "SELECT * " & _
            "from vwCta WHERE aAbr = " & PreparaStr(mAbr) & " AND aStaAbi = " & PreparaStr("0")
            dapCtaV.SelectCommand = New SqlCommand(strCtaV, cnnBDCtaV)
            dapCtaV.Fill(dasCtaV, "tabCtaV")
            If Not dasCtaV Is Nothing Then
                davCtaV = dasCtaV.Tables("tabCtaV").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapCtaV.Dispose()
            cnnBDCtaV.Close()
            cnnBDCtaV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Three gates come before the employee dialog: a pending combo, the btn88910 flag, and the
    ''' flag at position 83 of mVecEmp. Once past them, the handler goes on to MasOpciones_18.
    ''' </summary>
    Private Sub btnAsiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiRep.Click
        If bolCmbCub Or bolCmbCubPro Then
            If Not bolCmbCubFin Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                Me.txtSku.Focus()
                Exit Sub
            End If
        End If

        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        ' mAct is cleared here, and MasOpciones_18 reads it together with mSalir after the dialog
        ' closes.
        mAct = 0

        mSelProRep = 1

        If Mid(mVecEmp, 83, 1) = "1" Then
            Verificar_PdvRep()
            ' For example, if Verificar_PdvRep leaves strNumRep as "12" and position 36 of mVecPos
            ' is "1", the message reads "Ya fue asignado al repartidor 12" and the handler stops.
            ' If that position is anything else, reassignment goes ahead.
            If strNumRep <> "" AndAlso Mid(mVecPos, 36, 1) = "1" Then
                mMsg1 = "Ya fue asignado al repartidor " & strNumRep
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If

            mTipAut = "3"
            Cursor.Current = Cursors.WaitCursor
            Dim frmPos_ConsultarEmp As New frmPos_ConsultarEmp
            frmPos_ConsultarEmp.ShowDialog()
            frmPos_ConsultarEmp.Dispose()
            Cursor.Current = Cursors.Default
        Else
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        mMasOpc = 18
        MasOpciones_18()
    End Sub

    ''' <summary>
    ''' Checks that the account has a nonzero total and that every line has been sent, then writes
    ''' mPro as the promoter of the open account mCta.
    ''' </summary>
    Private Sub MasOpciones_18()
        mSelProRep = 1

        Try
            ' Text that CDec cannot parse, such as an empty label, counts as a total of 0 and is
            ' rejected below.
            mdecTotCta = CDec(lblTot.Text)

        Catch ex As Exception
            mdecTotCta = 0
        End Try

        If mdecTotCta = 0 Then
            mMsg1 = "La cuenta no tiene plus"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If

        ' A single line whose aStaEnv is not "s" blocks the whole operation. An empty davCdx
        ' passes the loop.
        For intI = 0 To davCdx.Count - 1
            If Not (davCdx(intI)("aStaEnv") = "s") Then
                mMsg1 = "Debe Enviar los plus"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If
        Next intI

        ' With an empty mPro and mSalir = 1, the method exits. It first writes the empty promoter
        ' only when mAct is 1. With any other mSalir, it falls through to Actualizar_Promotor,
        ' which writes the same empty value.
        If mPro = "" Then
            mTipAut = "3"
            If mSalir = 1 Then
                If mAct = 1 Then
                    cnnBDCta.ConnectionString = modstrcnnBDPdv
                    cnnBDCta.Open()

                    strCta = "UPDATE PdvCta SET PdvCta_NumPro = " & PreparaStr(mPro) & _
                    " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                    " AND PdvCta_StaAbi = " & PreparaStr("0")
                    Actualizar_Cuenta2()

                    cnnBDCta.Close()
                    cnnBDCta.Dispose()
                End If  'If mAct = 1 Then
                Exit Sub
            End If
        End If  'If mPro = "" Then

        Actualizar_Promotor()

        mMasOpc = 18
    End Sub

    ''' <summary>
    ''' Opens cnnBDCta itself and writes mPro only on the row whose status is "0". A closed account
    ''' with the same number is left untouched.
    ''' </summary>
    Private Sub Actualizar_Promotor()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        strCta = "UPDATE PdvCta SET PdvCta_NumPro = " & PreparaStr(mPro) & _
        " WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
        " AND PdvCta_StaAbi = " & PreparaStr("0")
        Actualizar_Cuenta2()

        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub

    Private Sub Imprimir_EntSalEfectivo()
        Verificar_PdvRep()

        ' Nothing is recorded or printed when mdecTotCam is zero or negative.
        If mdecTotCam > 0 Then
            mMsgRep = mMsg1
            Cursor.Current = Cursors.WaitCursor
            Dim frmPos_ExhibeCambio As New frmPos_ExhibeCambio
            frmPos_ExhibeCambio.ShowDialog()
            frmPos_ExhibeCambio.Dispose()
            Cursor.Current = Cursors.Default

            ' A zero mintBtnRes from the change dialog cancels before any account is created.
            If mintBtnRes = 0 Then
                Exit Sub
            End If

            ' mCta2 keeps the current account while Asignar_CtaAutomatica replaces mCta with a new
            ' folio. Both the registration-error exit and the normal end restore mCta from mCta2.
            mCta2 = mCta
            Asignar_CtaAutomatica()
            Leer_vwNot()

            ' intTipEs 0 is an entry and 1 is an exit. Any other value leaves strPluX and the
            ' names from earlier calls in place.
            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    strPluX = "88971"
                    strNomLX = "ENTRADA EFECTIVO"
                    strNomCX = "EntEfe"
                Case 1  'SALIDA DE EFECTIVO
                    strPluX = "88981"
                    strNomLX = "SALIDA DE EFECTIVO"
                    strNomCX = "SalEfe"
            End Select

            Dim r As DataRowView
            Try
                ' Adds one line with quantity 1, unit price and extension both mdecTotCam.
                ' modDataView is then pointed at this view.
                r = davCdxT.AddNew
                r.BeginEdit()
                r("aCan") = 1
                r("aPlu") = strPluX
                r("aNomL") = strNomLX
                r("aUni") = mdecTotCam
                r("aExt") = mdecTotCam
                r.EndEdit()
            Catch ex As Exception
            End Try
            modDataView = davCdxT

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
            strHor = Format(Now(), "HH:mm").ToString

            strAut = mAut
            strLoc = mLoc

            strCdxStaAbi = "1"

            mdecTot = mdecTotCam
            decUniX = mdecTotCam
            decExtX = decUniX
            intDiaX = Now.Day
            decTotCta = mdecTot

            Calcular_CtaSubCalc()

            ' The signs depend on direction. A 500.00 exit stores decSub -500, decTotCam 500, and
            ' negated calculated subtotal and tax. An entry of 500.00 stores decSub 500 and
            ' decTotCam -500.
            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    decSub = mdecTot
                    strNomCX = "EntEfe"
                    decTotCam = -mdecTotCam
                Case 1  'SALIDA DE EFECTIVO
                    decSub = -mdecTot
                    strNomCX = "SalEfe"
                    decTotCam = mdecTotCam
                    decSubCalc = -decSubCalc
                    decIvaCalc = -decIvaCalc
            End Select

            Registrar_Cuenta()
            ' These are reset after the insert so that later account writes do not carry the cash
            ' movement's values.
            decSubCalc = 0
            decIvaCalc = 0

            If bolRegCtaErr Then
                cnnBDCta.Close()
                cnnBDCta.Dispose()
                mCta = mCta2
                Exit Sub
            End If

            ' strNomCX holds the long name only while Registrar_Cardex runs, and goes back to the
            ' short form afterwards.
            Select Case intTipEs
                Case 0  'ENTRADA DE EFECTIVO
                    strNomCX = "ENTRADA EFECTIVO"
                Case 1  'SALIDA DE EFECTIVO
                    strNomCX = "SALIDA DE EFECTIVO"
            End Select

            Registrar_Cardex()

            ' Builds a second view for the payment line. If loading fails, the error is logged and
            ' davCdxT2 becomes an empty copy of davCdxT's table structure, so AddNew below still
            ' has columns.
            Try
                dasCdxT2.Clear()

                cnnBDCdxT.ConnectionString = modstrcnnBDPdv
                cnnBDCdxT.Open()

                strCdxT2 = "SELECT * " & _
                "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
                dapCdxT2.SelectCommand = New SqlCommand(strCdxT2, cnnBDCdxT)
                dapCdxT2.Fill(dasCdxT2, "tabCdxT2")
                davCdxT2 = New DataView
                davCdxT2 = dasCdxT2.Tables("tabCdxT2").DefaultView

            Catch ex As Exception
                strMsgLog = "Imprimir_EntSalEfectivo: " & strCdxT2
                strMsgLog = strMsgLog & " - " & ex.ToString
                Grabar_ErrLog()
                If davCdxT IsNot Nothing AndAlso davCdxT.Table IsNot Nothing Then
                    davCdxT2 = davCdxT.Table.Clone().DefaultView
                End If
            Finally
                dapCdxT2.Dispose()
                cnnBDCdxT.Close()
                cnnBDCdxT.Dispose()
            End Try

            strPluX = "91101"   'Efectivo
            Asignar_Efectivo()

            Select Case intTipEs
                Case 0
                    strNomCX = "EntEfe"
                Case 1
                    strNomCX = "SalEfe"
            End Select

            Dim r2 As DataRowView
            Try
                r2 = davCdxT2.AddNew
                r2.BeginEdit()
                r2("aCan") = 1
                r2("aPlu") = strPluX
                r2("aNomL") = strNomLX
                r2("aUni") = mdecTotCam
                r2("aExt") = mdecTotCam
                r2.EndEdit()
            Catch ex As Exception
                strMsgLog = "Imprimir_EntSalEfectivo: " & strPluX
                strMsgLog = strMsgLog & " - " & ex.ToString
                Grabar_ErrLog()
            End Try
            modDataView2 = davCdxT2

            ' strUni captures the amount before decUniX is replaced by decSub. strPago is the
            ' negated decSub: an entry of 500 gives "-500.00", and an exit gives "500.00".
            strUni = Format((decUniX), "##0.00").ToString
            decUniX = decSub
            strPago = Format(-decUniX, "##0.00").ToString
            sPtr = strPtr
            Registra_Pago() 'Efectivo
            Leer_TarjetaDeCredito()

            ' The connection closes once the payment is recorded. The footer lines below are added
            ' after the close.
            cnnBDCta.Close()
            cnnBDCta.Dispose()

            ' The footer holds spacer lines, a signature line, the promoter number and name
            ' indented 26 spaces, and a reference to the original account mCta2 with mAbr.
            strDes = "."
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "FIRMA             __________________________"
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = Space(26) & mPro & " " & mNomProL
            Asignar_Tcr()

            strDes = "."
            Asignar_Tcr()

            strDes = "CUENTA REF: " & mCta2 & " / " & mAbr
            Asignar_Tcr()

            Select Case intTipEs
                Case 0
                    mstrFolio = "EntEfe"
                Case 1
                    mstrFolio = "SalEfe"
            End Select
            ' mstrFolio and modRep 3 are set before the print form opens, and the first print
            ' carries no copy banner.
            modRep = 3

            mMsgCopCli = ""
            Dim frmEntSal As New frmPos_ImpNotaEntSal
            frmEntSal.ShowDialog()
            frmEntSal.Dispose()

            ' strPluX is swapped to the entry or exit PLU only so that Leer_Plu loads its mVecPlu,
            ' then restored. A "1" at position 3 of mVecPlu prints a second note with the copy
            ' banner.
            strPluXA = strPluX
            Select Case intTipEs
                Case 0
                    strPluX = "88971"
                Case 1
                    strPluX = "88981"
            End Select
            Leer_Plu() 'Obtiene el Status de CopiaCliente activada
            strPluX = strPluXA
            If Mid(mVecPlu, 3, 1) = "1" Then
                mMsgCopCli = "*****    C  O  P  I  A     *****"
                Dim frmEntSalCop As New frmPos_ImpNotaEntSal
                frmEntSalCop.ShowDialog()
                frmEntSalCop.Dispose()
            End If

            mCta = mCta2
        End If  'If mdecTotCam > 0 Then

    End Sub

    ''' <summary>
    ''' Clears dasCdxT and refills it with the vwNot rows whose aPlu matches the given value,
    ''' exposing them through davCdxT. If anything fails, davCdxT keeps its previous view.
    ''' </summary>
    Private Sub Leer_vwNot()
        Try
            dasCdxT.Clear()

            cnnBDCdxT.ConnectionString = modstrcnnBDPdv
            cnnBDCdxT.Open()

            strCdxT = "SELECT * " & _
            "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdxT.SelectCommand = New SqlCommand(strCdxT, cnnBDCdxT)
            dapCdxT.Fill(dasCdxT, "tabCdxT")
            davCdxT = New DataView
            davCdxT = dasCdxT.Tables("tabCdxT").DefaultView

        Catch ex As Exception
        Finally
            dapCdxT.Dispose()
            cnnBDCdxT.Close()
            cnnBDCdxT.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way but with its own connection, dataset and view. davCdxO is therefore
    ''' independent of davCdxT.
    ''' </summary>
    Private Sub Leer_vwNotO()
        Try
            dasCdxO.Clear()
            cnnBDCdxO.ConnectionString = modstrcnnBDPdv
            cnnBDCdxO.Open()

            strCdxO = "SELECT * " & _
            "FROM vwNot WHERE aPlu = " & PreparaStr("xxxxx")
            dapCdxO.SelectCommand = New SqlCommand(strCdxO, cnnBDCdxO)
            dapCdxO.Fill(dasCdxO, "tabCdxO")
            davCdxO = New DataView
            davCdxO = dasCdxO.Tables("tabCdxO").DefaultView

        Catch ex As Exception
        Finally
            dapCdxO.Dispose()
            cnnBDCdxO.Close()
            cnnBDCdxO.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads intFolio after Genera_Folio runs sp_FolioCta. When position 28 of mVecPos is "1", the
    ''' folio is used unpadded, so 42 stays "42".
    ''' </summary>
    Private Sub Asignar_CtaAutomatica()
        strFol = "EXEC dbo.sp_FolioCta"
        Genera_Folio()

        Try
            If Mid(mVecPos, 28, 1) = "1" Then
                mCta = intFolio.ToString.Trim
            Else
                ' Pads the folio to six digits: 42 becomes "000042". A folio longer than six
                ' digits keeps its last six, as PdvCta_Cta holds six.
                mCta = Strings.Right(intFolio.ToString.Trim.PadLeft(6, "0"c), 6)
            End If
        Catch ex As Exception
            ' On any error mCta becomes an empty string, and the caller continues with that value.
            mCta = ""
        End Try
    End Sub

    ''' <summary>
    ''' Set to False at the start of each Registrar_Cuenta call and to True only when it throws.
    ''' Imprimir_EntSalEfectivo checks it to abandon the cash movement.
    ''' </summary>
    Private bolRegCtaErr As Boolean

    ''' <summary>
    ''' The insert has no column list, so the order of values must match the PdvCta column order
    ''' exactly. decSub fills three positions, and mAbr, strHor and strFechaG fill two each.
    ''' </summary>
    Private Sub Registrar_Cuenta()
        decIepsCalc = 0
        decDscCalcCta = 0
        bolRegCtaErr = False
        Try
            strCta = "INSERT INTO PdvCta VALUES (" & PreparaStr(strHor) &
            "," & PreparaStr(strFechaG) &
            "," & PreparaStr(mPos) &
            "," & PreparaStr(mCta) &
            "," & PreparaStr(1) &
            "," & PreparaStr(1) &
            "," & PreparaStr(mAbr) &
            "," & PreparaStr(strAut) &
            "," & PreparaStr(mCli) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(mAbr) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strLoc) &
            "," & PreparaStr(strHor) &
            "," & PreparaStr("0") &
            "," & PreparaStr(1) &
            "," & PreparaStr(mNomCta) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr("1") &
            "," & PreparaStr(0) &
            "," & PreparaStr(decSub) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(decTotCam) &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strNomCX) &
            "," & PreparaStr(intDiaX) &
            "," & PreparaStr(1) &
            "," & PreparaStr(1) &
            "," & PreparaStr("0") &
            "," & PreparaStr(mNumNota) &
            "," & PreparaStr("1") &
            "," & PreparaStr(mPro) &
            "," & PreparaStr(decSubCalc) &
            "," & PreparaStr(decIvaCalc) &
            "," & PreparaStr(0) &
            "," & PreparaStr(strFechaG) &
            "," & PreparaStr("") &
            "," & PreparaStr(0) &
            "," & PreparaStr(0) &
            "," & PreparaStr("") &
            "," & PreparaStr(0) &
            "," & PreparaStr("0") &
            "," & PreparaStr(decIepsCalc) &
            "," & PreparaStr(decDscCalcCta) &
            ")"

            dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)

            ' The insert runs through cmdDatos on cnnBDCta, which the caller must already have
            ' opened.
            strDatos = strCta
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()

            ' strCta is reset to select the open row of the new account before Leer_Ptr. The error
            ' log therefore shows whichever statement strCta held when the failure happened.
            strCta = "SELECT * " & _
                "FROM PdvCta " & _
                "WHERE PdvCta_Cta = " & PreparaStr(mCta) & _
                " AND PdvCta_StaAbi = " & PreparaStr("0")
            Leer_Ptr()

        Catch ex As Exception
            bolRegCtaErr = True
            strMsgLog = "Registrar_Cuenta: " & strCta
            strMsgLog = strMsgLog & " - " & ex.ToString
            Grabar_ErrLog()
        End Try

    End Sub

End Class
