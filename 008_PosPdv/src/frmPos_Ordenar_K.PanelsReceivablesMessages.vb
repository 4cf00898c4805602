' Writes sale lines and receivables records to SQL Server by building INSERT text from form-level
' fields, reads a pointer value and a customer's previous balance, and sets up the order panel's
' buttons and rejection messages. Almost every method takes its inputs from shared fields set
' elsewhere (strCta, strDatos, intBtnT, strTxt, decPre1, mCli, intFolio) and leaves its results in
' fields, so callers must set those fields before a call and read them afterwards. Exhibir_Botones
' loads rows through Leer_BtnBas and copies each row's values into fields for Asignar_BotonPanOrd;
' Asignar_BotonPan applies such fields to intB2, the array filled by Cargar_BotonesT.
' Grabar_DocCxc and Grabar_CdxCxc each put their statement in strDatos and run it through
' Actualiza_datosCxc on cnnBDCxc. Most failures are caught where they occur, logged through
' Grabar_ErrLog and replaced with default values.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts one PdvCdx row for the current item from shared fields; bolErrCdx tells the caller
    ''' afterwards whether the insert failed.
    ''' </summary>
    Private Sub Registrar_Cardex()
        ' In a single-line If, every statement after Then depends on the test, so the copy and the
        ' cut both apply only to PLU "88990": a 55-character long name becomes a 40-character
        ' short name.
        If strPluX = "88990" Then strNomCX = strNomLX : If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)
        ' A "1" at position 51 of strVecPlu zeroes both quantity and amount before the row is
        ' written; both assignments depend on the test.
        If Mid(strVecPlu, 51, 1) = "1" Then decCanX = 0 : decSub = 0
        Verificar_BonoEsEfe()
        ' The flag is reset on every call, so a failure from an earlier line does not carry over
        ' to this one.
        bolErrCdx = False
        decIepsCalc = 0
        Try
            ' No column list is given, so the value order must match the PdvCdx column order
            ' exactly; decSub fills three of the amount positions, and the IEPS value written is
            ' the zero set above.
            strCta = "INSERT INTO PdvCdx VALUES (" + PreparaStr(strPtr) + "," + PreparaStr(strHor) + "," + PreparaStr(strFechaG) + "," + PreparaStr(mPos) + "," + PreparaStr(mCta) + "," + PreparaStr(strNotX) + "," + PreparaStr("s") + "," + PreparaStr(decCanX) + "," + PreparaStr(decSub) + "," + PreparaStr(decSub) + "," + PreparaStr(".") + "," + PreparaStr(".") + "," + PreparaStr(".") + "," + PreparaStr(strPluX) + "," + PreparaStr(decIvaX) + "," + PreparaStr(mAbr) + "," + PreparaStr(mEmp) + "," + PreparaStr(mLoc) + "," + PreparaStr(mMotCanc) + "," + PreparaStr("1") + "," + PreparaStr(strNomLX) + "," + PreparaStr(strNomCX) + "," + PreparaStr("0") + "," + PreparaStr(strCdxStaAbi) + "," + PreparaStr("0") + "," + PreparaStr(strCveSku) + "," + PreparaStr(strNumVen) + "," + PreparaStr(decBono) + "," + PreparaStr("0") + "," + PreparaStr(strTabIva) + "," + PreparaStr(decSub) + "," + PreparaStr(decIvaCalc) + "," + PreparaStr(decDscCalc) + "," + PreparaStr(0) + "," + PreparaStr("") + "," + PreparaStr(decIepsCalc) + ")"
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            ' The statement runs on cnnBDCta, which this method does not open, so the caller must
            ' leave it open.
            strDatos = strCta
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch eCdx As Exception
            Verifica_Nothing()
            ' Gathers the item's values into strMsgString as labelled pairs, so the failure can be
            ' shown or traced without the SQL text.
            strMsgString = "Ptr:" + CStr(mPtr) + " Hor:" + strHor + " Fec:" + strFechaG + " Pos:" + mPos + " Cta:" + mCta + " Not:" + strNotX + " Can:" + CStr(decCanX) + " Uni:" + CStr(decSub) + " Ext:" + CStr(decSub) + " Plu:" + strPluX + " Iva:" + CStr(decIvaX) + " Abr:" + mAbr + " Emp:" + mEmp + " Loc:" + mLoc + " Mot:" + mMotCanc + " Nol:" + strNomLX + " Noc:" + strNomCX + " Abi:" + strCdxStaAbi + " Sku:" + strCveSku + " Ven:" + strNumVen + " Bon:" + CStr(decBono) + " Tiv:" + strTabIva + " Sbc:" + CStr(decSubCalc) + " Ivc:" + CStr(decIvaCalc) + " Dsc:" + CStr(decDscCalc)
            strMsgLog = "Registrar_Cardex: " + strCta
            ' The flag is set before logging and the error display, so it already holds True if
            ' either of those raises.
            bolErrCdx = True
            strMsgLog = strMsgLog + " - " + eCdx.ToString()
            Grabar_ErrLog()
            Msg_ErrCdx()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query in strCta on cnnBDCta and puts the first column of the first row into strPtr;
    ''' "-1" means no row or an unreadable value, and bolExisteCta is True whenever a row was read.
    ''' </summary>
    Private Sub Leer_Ptr()
        Try
            strPtr = "-1" : bolExisteCta = False
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()
            If darCta.HasRows = True Then
                If darCta.Read = True Then
                    Try
                        ' GetInt32 throws when the column is NULL or is not an integer; strPtr
                        ' then stays "-1" while bolExisteCta still becomes True, so callers can
                        ' tell "row without a usable pointer" from "no row".
                        strPtr = darCta.GetInt32(0)
                    Catch eCta As Exception
                        strPtr = "-1"
                    End Try
                    bolExisteCta = True
                End If
            End If
        Catch eCta As Exception
            strMsgLog = "Leer_Ptr: " + strCta + " - " + eCta.ToString()
            Grabar_ErrLog()
        Finally
            ' The reader is closed here because an open SqlDataReader blocks other commands on the
            ' same connection until it is closed.
            cmdCta.Dispose() : dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only hides buttons, and never shows them again: each "1" among positions 53 to 58 of mVecPos
    ''' hides one button, and any other character leaves that button as it was.
    ''' </summary>
    Private Sub Verificar_Botones()
        'Verifica si hay algún botón deshabilitado:
        If Mid(mVecPos, 53, 1) = "1" Then btnEnviar.Visible = False
        If Mid(mVecPos, 54, 1) = "1" Then btnReord.Visible = False
        If Mid(mVecPos, 55, 1) = "1" Then btnImprimir.Visible = False
        If Mid(mVecPos, 56, 1) = "1" Then btnMasOpc.Visible = False
        If Mid(mVecPos, 57, 1) = "1" Then btnTotal.Visible = False
        If Mid(mVecPos, 58, 1) = "1" Then btnEfectivo.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes every .rpt file in the user's temp folder; each deletion has its own Try, so a file
    ''' that is locked or in use is skipped without stopping the rest.
    ''' </summary>
    Private Sub Borrar_Archivos_Temp()
        Dim Ruta As String
        Ruta = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim diTemp As New IO.DirectoryInfo(Ruta)
        Dim aryFiTemp() As IO.FileInfo
        Dim fiTemp As IO.FileInfo

        aryFiTemp = diTemp.GetFiles("*.rpt")
        For Each fiTemp In aryFiTemp
            Try
                fiTemp.Delete()
            Catch eFiTemp As Exception
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Maps indices 1 to 25 of intB2 to the form's buttons; index 0 is not set here. The aBtn
    ''' numbers read from vwBas select entries of this array, so the two numberings must agree.
    ''' </summary>
    Private Sub Cargar_BotonesT()
        intB2(1) = btnEnviar

        intB2(2) = btnIzq
        intB2(3) = btnDer
        intB2(4) = btnReord

        intB2(5) = btnImprimir
        intB2(6) = btnMasOpc
        intB2(7) = btnOcuTab
        intB2(8) = btnTabIni
        intB2(9) = btnBorCan
        intB2(10) = btnTotal
        intB2(11) = btnEfectivo
        intB2(12) = btnAsiRep
        intB2(13) = btnAsiNom
        intB2(14) = btnSalir

        intB2(15) = Boton0
        intB2(16) = Boton1
        intB2(17) = Boton2
        intB2(18) = Boton3
        intB2(19) = Boton4
        intB2(20) = Boton5
        intB2(21) = Boton6
        intB2(22) = Boton7
        intB2(23) = Boton8
        intB2(24) = Boton9

        intB2(25) = btnExhTab
    End Sub

    ''' <summary>
    ''' Goes through every row loaded by Leer_BtnBas and copies its columns into shared fields, then
    ''' calls Asignar_BotonPanOrd once per row.
    ''' </summary>
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        For intI = 0 To davBas.Count - 1
            Try
                ' Each column is read in its own Try, so a missing column or a NULL that cannot be
                ' converted only replaces that one value with its default: 0 for tab, button and
                ' show-text, empty text and image path, 1 for the colour and weight values, and 4
                ' for size.
                intPan = davBas.Item(intI)("aTab")
            Catch eBas As Exception
                intPan = 0
            End Try
            Try
                intBtnT = davBas.Item(intI)("aBtn")
            Catch eBas As Exception
                intBtnT = 0
            End Try
            Try
                strTxt = davBas.Item(intI)("aTxt").Trim
            Catch eBas As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI)("aImg").Trim
            Catch eBas As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI)("aExhTxt")
            Catch eBas As Exception
                intExhTxt = 0
            End Try
            Try
                intLet = davBas.Item(intI)("aLet")
            Catch eBas As Exception
                intLet = 1
            End Try
            Try
                intTamLet = davBas.Item(intI)("aTamLet")
            Catch eBas As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch eBas As Exception
                intNorNeg = 1
            End Try
            ' This call sees only the fields set above for the current row, so it must stay inside
            ' the loop.
            Asignar_BotonPanOrd()
        Next intI
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows with aTab 2, ordered by aBtn, into davBas; it opens and closes its own
    ''' connection on each call.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * " +
                    "FROM vwBas " +
                    "WHERE aTab = " + PreparaStr(2) + " " +
                    "ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing = False Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch eBas As Exception
            ' After a failure davBas is an empty view, so the loop in Exhibir_Botones runs zero
            ' times.
            davBas = New DataView
            strMsgLog = "Leer_BtnBas: " + strBas + " - " + eBas.ToString()
            Grabar_ErrLog()
        Finally
            dapBas.Dispose()
            If dasBas IsNot Nothing Then dasBas.Dispose()
            cnnBDBas.Close() : cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the look of button intB2(intBtnT) and then sets colour, image and text; each step has
    ''' its own Try, so an index outside 1 to 25 or an unreadable image file only skips the steps it
    ''' affects.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            intB2(intBtnT).BackgroundImage = Nothing
        Catch eBtn As Exception
        End Try
        Try
            ' Nothing here becomes Color.Empty, which makes the button use its default back colour
            ' again.
            intB2(intBtnT).BackColor = Nothing
        Catch eBtn As Exception
        End Try
        Try
            ' intLet 0 gives black text and 1 gives white; any other value keeps the current
            ' colour.
            Select Case intLet
                Case 0
                    intB2(intBtnT).ForeColor = Color.Black
                Case 1
                    intB2(intBtnT).ForeColor = Color.White
            End Select
        Catch eBtn As Exception
        End Try
        Try
            ' strAdj is a file path; an empty or missing path throws, and the button stays without
            ' an image because the image was cleared above.
            intB2(intBtnT).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
        Catch eBtn As Exception
        End Try
        Try
            ' With intExhTxt 0 the caption is the text, a carriage return and the price: "Agua"
            ' with decPre1 1234.5 shows "Agua" above "$1,234.50" under comma-grouping culture
            ' settings. With 1 the caption is empty, and any other value leaves the caption as it
            ' was.
            Select Case intExhTxt
                Case 0
                    intB2(intBtnT).Text = strTxt + Chr(13) + Format(decPre1, "$#,##0.00").ToString
                Case 1
                    intB2(intBtnT).Text = ""
            End Select
        Catch eBtn As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaves mCli's previous balance in mdecSalAnt. mintMc 1 adds up a93 in vwCta; mintMc 2 takes
    ''' debits minus credits from vwCdx; any other value leaves mdecSalAnt unchanged. The Open calls
    ''' sit outside the Try, so a failed connection goes up to the caller.
    ''' </summary>
    Private Sub Calcular_SaldoAnt()
        'Necesita el cliente.
        Select Case mintMc
            Case 1
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                strSum = "SELECT SUM(a93)" +
                         " FROM vwCta" +
                         " WHERE aCli = " + PreparaStr(mCli)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    ' SUM over no matching rows returns NULL rather than 0, so DBNull is turned
                    ' into 0 here.
                    If IsDBNull(objSum) Then
                        'La consulta no devolvió ningún registro.
                        'Aquí se controla esta ocurrencia.
                        mdecSalAnt = 0
                    Else
                        mdecSalAnt = CDec(objSum)
                    End If
                Catch eSum As Exception
                    mdecSalAnt = 0
                End Try
                cnnBDSum.Close() : cnnBDSum.Dispose()
            ' This case also leaves its totals in decCar and decAbo, the same fields Grabar_CdxCxc
            ' writes, so running it between setting those fields and saving the movement changes
            ' what is saved.
            Case 2
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                strSum = "SELECT SUM(aDeb)" +
                         " FROM vwCdx" +
                         " WHERE aCli = " + PreparaStr(mCli)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    If IsDBNull(objSum) Then
                        'La consulta no devolvió ningún registro.
                        'Aquí se controla esta ocurrencia.
                        decCar = 0
                    Else
                        decCar = CDec(objSum)
                    End If
                Catch eSum As Exception
                    decCar = 0
                End Try
                strSum = "SELECT SUM(aHab)" +
                         " FROM vwCdx" +
                         " WHERE aCli = " + PreparaStr(mCli)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    If IsDBNull(objSum) Then
                        decAbo = 0
                    Else
                        decAbo = CDec(objSum)
                    End If
                Catch eSum As Exception
                    decAbo = 0
                End Try
                ' Example: debits 1500 and credits 400 give a previous balance of 1100.
                mdecSalAnt = decCar - decAbo
                cnnBDCxc.Close() : cnnBDCxc.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Inserts the receivables document for mstrFolio with amount decPag on cnnBDCxc, which the
    ''' caller must have open; for mstrFolio "123" the keys are "0012301" and "00123".
    ''' </summary>
    Private Sub Grabar_DocCxc()
        Try
            ' A folio that is not numeric gives intFolio 0. Among these methods only this one sets
            ' intFolio, and Grabar_CdxCxc writes it as its last value, so this method has to run
            ' first.
            intFolio = CInt(mstrFolio)
        Catch eCxc As Exception
            intFolio = 0
        End Try
        Try
            Try
                strCdx = "INSERT INTO CxcDoc VALUES (" + PreparaStr("00" + mstrFolio + "01") + "," +
                                    PreparaStr("00" + mstrFolio) + "," +
                                    PreparaStr("01") + "," +
                                    PreparaStr(mCli) + "," +
                                    PreparaStr(mNomCli) + "," +
                                    PreparaStr(decPag) + "," +
                                    PreparaStr(0) + "," +
                                    PreparaStr(strFechaG) + "," +
                                    PreparaStr(strFechaG) + "," +
                                    PreparaStr(mdecTc) + "," +
                                    PreparaStr(mCar) + "," +
                                    PreparaStr("") + "," +
                                    PreparaStr("PDV") + "," + PreparaStr(0) + ")"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxc)
                strDatos = strCdx
                ' Errors raised while the SQL runs are logged inside Actualiza_datosCxc; the empty
                ' Catch below only catches errors raised while the text is built.
                Actualiza_datosCxc()
            Catch eCxc As Exception
            End Try
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one movement row linked to the document; strFolio, strFolio2, strNat, decCar,
    ''' decAbo, strDes and strTipCA must be set by the caller, and intFolio comes from
    ''' Grabar_DocCxc.
    ''' </summary>
    Private Sub Grabar_CdxCxc()
        Try
            Try
                strCdx = "INSERT INTO CxcCdx VALUES (" + PreparaStr(strFolio) + "," +
                                    PreparaStr(strFolio2) + "," +
                                    PreparaStr("01") + "," +
                                    PreparaStr(mCli) + "," +
                                    PreparaStr(mNomCli) + "," +
                                    PreparaStr(strNat) + "," +
                                    PreparaStr(decCar) + "," +
                                    PreparaStr(decAbo) + "," +
                                    PreparaStr(strFechaG) + "," +
                                    PreparaStr(strFechaG) + "," +
                                    PreparaStr(strDes) + "," +
                                    PreparaStr(mdecTc) + "," +
                                    PreparaStr(strTipCA) + "," +
                                    PreparaStr("") + "," + PreparaStr("") + "," + PreparaStr(intFolio) + ")"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxc)
                strDatos = strCdx
                Actualiza_datosCxc()
            Catch eCxc As Exception
            End Try
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever statement is in strDatos on cnnBDCxc. Exceptions are logged and end here.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        Try
            ' cnnBDCxc must already be open; this method neither opens nor closes it.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch eCxc As Exception
            strMsgLog = "Actualiza_datosCxc: " + strDatos + " - " + eCxc.ToString()
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each of these message methods fills mMsg1, mMsg1Aut and mintMsgAut before calling
    ''' Exhibir_Mensaje, which reads those fields.
    ''' </summary>
    Private Sub Exhibir_MsgPrecioCero()
        mMsg1 = "Plu no autorizado  o  Precio 0.00"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
        ' Both statements depend on bolCmbMac: an unfinished combo has its counter reset to zero
        ' and bolExi set.
        If bolCmbMac = True Then intKont = 0 : bolExi = True
        ' Puts focus back in the SKU box so the next code can be typed straight away.
        Me.ActiveControl = txtSku : txtSku.Focus()
    End Sub

    Private Sub Exhibir_MsgEntEfeCobrar()
        mMsg1 = "Entrada de Efectivo  -  Cobrar"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgTerminarCmb()
        mMsg1 = "Debe terminar combo"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgNoAutPromo()
        mMsg1 = "Es combo promoción"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgExcCan()
        ' The limit comes from intMaxDig: with 6 the text reads "La cantidad excede 6 dígitos".
        mMsg1 = "La cantidad excede " + intMaxDig.ToString + " dígitos"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgCmbCub()
        mMsg1 = "Debe terminar el combo cubeta"
        mMsg1Aut = "NO  AUTORIZADO"
        ' Also clears the quantity typed so far and its label, so the rejected quantity is not
        ' applied to the next item.
        mintMsgAut = 0 : Exhibir_Mensaje() : strCan = "" : lblCan.Text = strCan
    End Sub

    Private Sub Exhibir_CtaCobrada()
        mMsg1 = "Esta cuenta está cobrada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje() : strCan = "" : lblCan.Text = strCan
    End Sub

    Private Sub Exhibir_Msg_YaFueAsigRepartidor()
        mMsg1 = "Ya tiene asignado repartidor " + strNumRep
        mMsg1Aut = "NO AUTORIZADO"
        mintMsgAut = 0 : Beep() : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgSoloAutParaOrdenar()
        mMsg1 = "Sólo está autorizado para ordenar"
        mMsg1Aut = "SOLO  PRACTICAS"
        mintMsgAut = 0 : Exhibir_Mensaje()
        ' Clears bolPago after the practice-only notice.
        bolPago = False
    End Sub

    Private Sub Exhibir_MsgEstaOpcReqLicencia()
        mMsg1 = "Esta opción requiere licencia"
        mMsg1Aut = "NO AUTORIZADO"
        mintMsgAut = 0 : Beep() : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgOpcNoAutorizada()
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0 : Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_MsgEsCodUpc()
        mMsg1 = "Es código Upc / Sku"
        mMsg1Aut = "NO  AUTORIZADO"
        ' Clears the selection in grdCdx after the message.
        mintMsgAut = 0 : Exhibir_Mensaje() : grdCdx.ClearSelection()
    End Sub
End Class
