' Holds part of the order-entry form's support routines: it loads button layouts from the vwBas
' view into a 1-based array of form buttons, reads account and receivables balances, and writes
' receivables documents and charges through parameterized positional INSERTs. Most routines talk
' through form-level fields rather than arguments, so callers must set values such as strDatos,
' intBtnT or mCli before calling. Cargar_BotonesT must fill intB2 before any routine indexes it
' with a button number. Nearly every database and UI step swallows its exceptions and falls back
' to a default, so failures surface only as defaults or as entries from Grabar_ErrLog. The many
' Exhibir_Msg routines fill the two message lines, clear mintMsgAut and hand off to
' Exhibir_Mensaje, some also resetting input state.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form
#Region " Procedimientos "

    Private Sub Leer_Ptr()
        Try
            ' -1 is a sentinel meaning "no pointer read"; it survives when the query fails or
            ' returns no rows.
            strPtr = -1 'teoricamente no deben haber negativos
            bolExisteCta = False 'checar si existe la cta para saber si está se actualiza o se agrega
            ' Requires strCta to be set and cnnBDCta to be open already, since this routine never
            ' opens the connection.
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        ' A NULL or non-integer first column throws here and leaves -1, yet
                        ' bolExisteCta still becomes True because a row did exist.
                        strPtr = darCta.GetInt32(0)
                    Catch ex As Exception
                        strPtr = -1
                    End Try
                    bolExisteCta = True
                End If
            End If

        Catch ex As Exception

        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader stays Nothing when ExecuteReader is never reached, hence the check before
            ' closing.
            If Not darCta Is Nothing Then darCta.Close()

        End Try
    End Sub
    Private Sub Verificar_Botones()
        ' Characters 53 to 58 of mVecPos each hide one button when set to "1"; Mid returns an
        ' empty string past the end, so a short string leaves the buttons visible, and nothing
        ' here ever makes a button visible again.
        If Mid(mVecPos, 53, 1) = "1" Then btnEnviar.Visible = False
        If Mid(mVecPos, 54, 1) = "1" Then btnReord.Visible = False
        If Mid(mVecPos, 55, 1) = "1" Then btnImprimir.Visible = False
        If Mid(mVecPos, 56, 1) = "1" Then btnMasOpc.Visible = False
        If Mid(mVecPos, 57, 1) = "1" Then btnTotal.Visible = False
        If Mid(mVecPos, 58, 1) = "1" Then btnEfectivo.Visible = False
    End Sub
    Private Sub Borrar_Archivos_Temp()
        Dim direcTemp As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim archivoTemp As New System.IO.DirectoryInfo(direcTemp)
        ' Only *.rpt files in the user's temp folder are touched; each delete has its own Try so a
        ' locked file is skipped and the rest are still removed.
        For Each archivo As System.IO.FileInfo In archivoTemp.GetFiles("*.rpt")
            Try
                archivo.Delete()
            Catch ex As Exception

            End Try
        Next archivo

    End Sub
    Private Sub Cargar_BotonesT()

        ' Index 0 is left unused, so button numbers from the aBtn column (1 to 25) index intB2
        ' directly; changing this order changes which control each stored layout row styles.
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
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        ' intI is a form-level counter, also reused by Verificar_CargoTc, not a local loop
        ' variable.
        For intI = 0 To davBas.Count - 1
            Try
                ' Each column is read in its own Try so a missing column or DBNull falls back to a
                ' default (aLet 1, aTamLet 4, aNorNeg 1, others 0 or empty) instead of dropping
                ' the row.
                intPan = davBas.Item(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtnT = davBas.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtnT = 0
            End Try
            Try
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intLet = davBas.Item(intI).Item("aLet")
            Catch ex As Exception
                intLet = 1
            End Try
            Try
                intTamLet = davBas.Item(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            ' The values just read stay in form-level fields, which the styling routine reads
            ' instead of taking arguments.
            Call Asignar_BotonPanOrd()
        Next
    End Sub
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            ' Rows come back in aBtn order, so buttons are styled in ascending button number.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(2) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex As Exception
        Finally
            ' If Open or Fill throws, davBas keeps whatever view it held before, so
            ' Exhibir_Botones may walk an older layout.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPan()

        '1a.propiedad(colocar)
        '---------------------
        Try

            ' The previous image is disposed before being replaced so repeated loads do not keep
            ' old bitmaps and their file handles alive.
            If intB2(intBtnT).BackgroundImage IsNot Nothing Then intB2(intBtnT).BackgroundImage.Dispose()
            intB2(intBtnT).BackgroundImage = Nothing

        Catch ex As Exception

        End Try


        '2a.propiedad(color de fondo del botón)
        Try
            ' coloracept is never assigned, so the button receives the default Color structure
            ' value.
            Dim coloracept As Color
            intB2(intBtnT).BackColor = coloracept
        Catch ex As Exception

        End Try

        '3a.propiedad(letra normal o negrita)
        '-----------------------------------
        Try
            ' Only 0 (black) and 1 (white) are handled; any other aLet value leaves the current
            ' text colour unchanged.
            Select Case intLet 'aLet
                Case 0
                    intB2(intBtnT).ForeColor = Color.Black
                Case 1
                    intB2(intBtnT).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try


        '4a.propiedad(adjuntar imágen de fondo)
        '-------------------------------------
        Try
            ' An empty or missing path makes FromFile throw; the catch leaves the button with no
            ' background image, because the old one was already cleared above.
            intB2(intBtnT).BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception

        End Try

        '5a.propiedad(exhibir texto)
        '--------------------------
        Try
            ' 0 shows the stored caption and 1 blanks it; other values leave the caption
            ' untouched.
            Select Case intExhTxt 'aExhTxt
                Case 0
                    intB2(intBtnT).Text = strTxt
                Case 1
                    intB2(intBtnT).Text = ""
            End Select
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Calcular_SaldoAnt()

        ' 1 sums column a93 from vwCta in the point-of-sale database, 2 computes charges minus
        ' payments from vwCdx in the receivables database; any other value leaves mdecSalAnt as it
        ' was.
        Select Case mintMc
            Case 1
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                strSum = "SELECT SUM(a93) FROM vwCta WHERE aCli = @aCli"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@aCli", mCli)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar()
                    ' SUM over no matching rows yields NULL, which ExecuteScalar returns as
                    ' DBNull, so a client without movements gets 0.
                    If IsDBNull(objSum) Then
                        mdecSalAnt = 0
                    Else
                        mdecSalAnt = CDec(objSum)
                    End If
                Catch ex As Exception
                    mdecSalAnt = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()

            Case 2
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                'Cargos
                '------
                strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aCli = @aCli"
                cmdSum = New SqlCommand(strSum, cnnBDCxc)
                cmdSum.Parameters.AddWithValue("@aCli", mCli)
                Try
                    ' Charges and payments are summed separately; a failure in either query counts
                    ' that side as 0 rather than aborting.
                    Dim objSum As Object = cmdSum.ExecuteScalar
                    If IsDBNull(objSum) = True Then
                        decCar = 0
                    Else
                        decCar = CDec(objSum)
                    End If
                Catch ex As Exception
                    decCar = 0
                End Try
                'Abonos
                '------
                strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aCli = @aCli"
                cmdSum = New SqlCommand(strSum, cnnBDCxc)
                cmdSum.Parameters.AddWithValue("@aCli", mCli)
                Try
                    Dim objSum As Object = cmdSum.ExecuteScalar
                    If IsDBNull(objSum) = True Then
                        decAbo = 0
                    Else
                        decAbo = CDec(objSum)
                    End If
                Catch ex As Exception
                    decAbo = 0
                End Try
                ' For example, charges 1,500.00 and payments 400.00 give a previous balance of
                ' 1,100.00.
                mdecSalAnt = decCar - decAbo
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
        End Select

    End Sub
    Private Sub Grabar_DocCxc() 'Desglose de documento

        Try
            ' mstrFolio is converted implicitly; a value that is not numeric leaves intFolio at 0.
            intFolio = mstrFolio
        Catch ex As Exception
            intFolio = 0
        End Try

        Try
            ' The due date is today plus mintDiasCred days, written as yyyyMMdd; if the addition
            ' overflows, today's date is used.
            strFechaG2 = Format(Date.Today.Date.AddDays(mintDiasCred), "yyyyMMdd")
        Catch ex As Exception
            strFechaG2 = Format(Date.Today.Date, "yyyyMMdd")
        End Try

        Try
            ' Drops the first character of mSuc, so the branch part of the keys begins at its
            ' second character.
            strSuc = Mid(mSuc, 2)
        Catch ex As Exception
            strSuc = "00"
        End Try

        Try

            ' The INSERT lists no column names, so the 14 values below must match CxcDoc's column
            ' order exactly; value n binds to @pn.
            strCdx = "INSERT INTO CxcDoc VALUES (" & _
            "@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13)"

            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx
            ' The first key is branch + folio + "01" and the second is branch + folio; the CxcDoc
            ' insert is executed on cnnBDCxc, which must already be open.
            Call Actualiza_datosCxc(New Object() { _
            strSuc & mstrFolio & "01", _
            strSuc & mstrFolio, _
            "01", _
            mCli, _
            mNomCli, _
            decPag, _
            0, _
            strFechaG, _
            strFechaG2, _
            mdecTc, _
            mCar, _
            "", _
            "PDV", _
            0}) 'Actualiza tablas sql
        Catch ex As Exception

        Finally
            dapCdx.Dispose()

        End Try

    End Sub
    Private Sub Grabar_CdxCxc() 'Cargos por venta


        Try
            strFechaG2 = Format(Date.Today.Date.AddDays(mintDiasCred), "yyyyMMdd")
        Catch ex As Exception
            strFechaG2 = Format(Date.Today.Date, "yyyyMMdd")
        End Try

        Try
            ' Also positional: the 16 values below are bound to @p0 through @p15 in array order
            ' and must follow CxcCdx's column order.
            strCdx = "INSERT INTO CxcCdx VALUES (" & _
"@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15)"

            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx
            ' Keys, nature, amounts, description and type come from form fields (strFolio, strNat,
            ' decCar, decAbo, strDes, strTipCA and others) that must be set before this call.
            Call Actualiza_datosCxc(New Object() { _
strFolio, _
strFolio2, _
"01", _
mCli, _
mNomCli, _
strNat, _
decCar, _
decAbo, _
strFechaG, _
strFechaG2, _
strDes, _
mdecTc, _
strTipCA, _
"", _
"", _
intFolio}) 'Actualiza tablas sql
        Catch ex As Exception

        Finally
            dapCdx.Dispose()

        End Try

    End Sub
    Private Sub Actualiza_datosCxc()
        'Actualiza tablas sql
        '---------------------------------
        Try
            ' Runs strDatos as-is with no parameters, on the caller's already open cnnBDCxc
            ' connection.
            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors are not rethrown; the failing SQL text and exception details go to
            ' Grabar_ErrLog instead.
            strMsgLog = "Actualiza_datosCxc: " & strDatos & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()

        End Try
    End Sub
    Private Sub Actualiza_datosCxc(ByVal valores As Object())
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            For intP As Integer = 0 To valores.Length - 1
                ' Parameter names are built from the array index, so valores(0) binds @p0 and so
                ' on; Nothing entries become DBNull so they insert as SQL NULL.
                cmdDatos.Parameters.AddWithValue("@p" & intP.ToString, If(valores(intP), DBNull.Value))
            Next
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datosCxc: " & strDatos & " - " & ex.ToString
            ' A failed insert is only logged, so callers cannot tell the row was not written.
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()

        End Try
    End Sub
    Private Sub Exhibir_MsgPrecioCero()
        ' Each message routine fills the main line and the authorisation line, sets mintMsgAut to
        ' 0 and lets Exhibir_Mensaje display them.
        mMsg1 = "Plu no autorizado  o  Precio 0.00"
        mMsg1Aut = "NO  AUTORIZADO  -  " & strPluX & "  " & strNomLX  'exhibir nombre de la etiqueta
        mintMsgAut = 0
        Call Exhibir_Mensaje()

        ' When bolCmbMac is set, intKont is reset to 0 and bolExi set to True after the rejected
        ' item.
        If bolCmbMac = True Then
            intKont = 0
            bolExi = True
        End If
        ' Focus returns to the SKU box so the cashier can key the next item straight away.
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    Private Sub Exhibir_MsgEntEfeCobrar()
        mMsg1 = "Entrada de Efectivo  -  Cobrar"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Exhibir_MsgTerminarCmb()
        mMsg1 = "Debe terminar combo"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Exhibir_MsgNoAutPromo()
        mMsg1 = "Es combo promoción"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Exhibir_MsgExcCan()
        ' For example, with intMaxDig 4 the line reads "La cantidad excede 4 dígitos"; the typed
        ' quantity is then discarded.
        mMsg1 = "La cantidad excede " & intMaxDig.ToString & " dígitos"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        strCan = ""
        lblCan.Text = strCan
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    Private Sub Exhibir_MsgRegPlus()
        mMsg1 = "Debe registrar plus"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        ' Clearing bolPago cancels the pending payment state along with the message.
        bolPago = False
    End Sub
    Private Sub Exhibir_MsgCmbCub()
        mMsg1 = "Debe terminar el combo cubeta"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        ' The pending quantity is cleared both in strCan and on its label so they stay in step.
        strCan = ""
        lblCan.Text = strCan
    End Sub
    Private Sub Exhibir_CtaCobrada()
        mMsg1 = "Esta cuenta está cobrada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        strCan = ""
        lblCan.Text = strCan
    End Sub
    Private Sub Exhibir_ErrorComun()
        mMsg1 = "Error de comunicación."
        mMsg1Aut = "NO  AUTORIZADO" & "  -  " & "Vuelva a enviar los Plus."
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        strCan = ""
        lblCan.Text = strCan
    End Sub
    Private Sub Exhibir_Msg_YaFueAsigRepartidor()
        mMsg1 = "Ya tiene asignado repartidor " & strNumRep
        mMsg1Aut = "NO AUTORIZADO"
        mintMsgAut = 0
        Beep()
        Call Exhibir_Mensaje()
    End Sub

    Private Sub Exhibir_EnviarPlus()
        mMsg1 = "Debe enviar los plus"
        mMsg1Aut = "NO  AUTORIZADO  -  Enviar Plus de venta o pago"
        mintMsgAut = 0
        Call Exhibir_Mensaje()

    End Sub
    Private Sub Exhibir_MsgSoloAutParaOrdenar()
        mMsg1 = "Sólo está autorizado para ordenar"
        mMsg1Aut = "SOLO  PRACTICAS"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        ' Like Exhibir_MsgRegPlus, this also clears bolPago so no payment continues.
        bolPago = False
    End Sub
    Private Sub Exhibir_MsgEstaOpcReqLicencia()
        mMsg1 = "Esta opción requiere licencia"
        mMsg1Aut = "NO AUTORIZADO"
        mintMsgAut = 0
        Beep()
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Exhibir_MsgOpcNoAutorizada()
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Exhibir_MsgEsCodUpc()
        mMsg1 = "Opción no autorizada"
        mMsg1Aut = "NO  AUTORIZADO  -  Llame al Gerente."
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        ' Clearing the grid selection stops the rejected row from staying highlighted.
        grdCdx.ClearSelection()
    End Sub
    Private Sub Exhibir_MsgCobroExcesivo()
        mMsg1 = "Cobro excesivo"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()

        ' The typed key is cleared in both the text box and strCve so the next entry starts empty.
        txtCve.Text = ""
        strCve = ""

    End Sub
    Private Sub Exhibir_MsgPagoMayorSaldo()

        mMsg1 = "El pago es mayor que el saldo"
        ' For example, decPag 1250 and decTotDeb 1000 produce "NO  AUTORIZADO  -  1,250.00  >
        ' 1,000.00".
        mMsg1Aut = "NO  AUTORIZADO" & "  -  " & Format(decPag, "#,##0.00").ToString & _
        "  >  " & Format(decTotDeb, "#,##0.00").ToString
        mintMsgAut = 0
        Call Exhibir_Mensaje()

        txtCve.Text = ""
        strCve = ""
    End Sub
    Private Sub Exhibir_MsgDebSelPlu()
        mMsg1 = "Debe seleccionar un plu"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Call Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    Private Sub Exhibe_MsgLimCre()

        ' The heading depends on mintMc, matching the balance source used by Calcular_SaldoAnt;
        ' other values leave the previous mMsg1.
        Select Case mintMc
            Case 1 'limte crédito diario
                mMsg1 = "Excede límite de crédito diario"
            Case 2 'Límite de crédito normal
                mMsg1 = "Excede límite de crédito"
        End Select

        ' Available credit is mMaxCre minus mdecSalAnt, for example 5000 - 4200 shows 800.00; an
        ' overrun shows a negative figure.
        mMsg1Aut = "NO  AUTORIZADO" & "  -  " & "Crédito disponible  " & _
        Format((mMaxCre - mdecSalAnt), "##0.00").ToString
        mintMsgAut = 0
        Call Exhibir_Mensaje()
    End Sub
    Private Sub Abrir_caja()

        ' The drawer is considered only when character 114 or 115 of mVecEmp is "1".
        If (Mid(mVecEmp, 114, 1) = "1") Or (Mid(mVecEmp, 115, 1) = "1") Then
            ' Reset first so the result from a previous receipt does not carry over.
            bolCarTc = False 'bandra para no abrir cajon de dinero si paga con tarjeta y se anula
            If Mid(mVecPdv, 136, 1) = "1" Then 'alguna parte de cdx es TC
                Call Verificar_CargoTc()
            End If

            If bolCarTc = False Then
                Try
                    Dim Drawer As New Drawer()
                    ' Drawer failures are swallowed so a missing or offline printer does not stop
                    ' the sale.
                    Drawer.KickDrawer(mNomImpNot)


                Catch ex As Exception
                End Try
            End If
        End If

    End Sub
    Private Sub Verificar_CargoTc()

        'SE TOMAN COMO TC PLUS DE TC, VALES, VIS EMP, DESCUENTOS, ETC
        'ver si cualquier parte del cdx del recibo actual es tc(pago de cxc)
        '-------------------------------------------------------------------
        For intI = 0 To davCdx2.Count - 1
            Try
                ' A row whose aPlu is NULL or missing throws here and is skipped without changing
                ' bolCarTc.
                Dim strX As String = Mid(davCdx2.Item(intI).Item("aPlu"), 1, 2)
                Select Case strX
                    Case "92" 'tc1
                        bolCarTc = True
                    Case "91", "93", "95", "96", "97", "98", "99"
                        bolCarTc = False
                        Exit For
                End Select
            Catch ex As Exception
            End Try
        Next

    End Sub
#End Region

End Class
