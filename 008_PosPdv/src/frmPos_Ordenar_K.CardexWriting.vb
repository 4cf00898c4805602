' Writes the current order's item lines into PdvCdx and its payment lines into PdvPag, keeps the
' employee's cash-in-drawer figure current, and holds a few form helpers for the touch panel and
' buttons. Grabar_Cdx walks davCdx row by row through Asignar_ValoresNota, the name trimming and
' Asignar_Calc, and inserts each unsent line. If any insert fails, it removes rows by printer and
' minute through Eliminar_plus. Grabar_CdxPagos does the same for davCdx2 through Registra_Pago
' and then adjusts mEfeCaj. The steps pass data through form-level fields such as intI, strHor,
' strPluX and decUniX, so the order of calls inside each loop matters.
Imports System.Drawing.Printing
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub Grabar_Cdx()
        ' strHor is taken once per run at minute resolution, so every row written in this run
        ' shares it, and Eliminar_plus later uses it to find those rows again.
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        ' The connection stays open for the whole loop so each insert reuses it; it is closed and
        ' disposed at the end of the method.
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        ' Actualizar_Reorden runs only when bolPago is False, the same flag that makes
        ' Asignar_Calc write zeros into the calculated columns.
        If bolPago = False Then
            Actualizar_Reorden()
        End If
        mDecIva = 0
        Try
            ' The discount ratio is dec94 over mdecTotCta, rounded to 4 places; for example 15 /
            ' 150 gives 0.1. Any exception from the division leaves the ratio at 0.
            decPorDsc = Math.Round(dec94 / mdecTotCta, 4)
        Catch ex As Exception
            decPorDsc = 0
        End Try
        ' These running totals grow only in the Asignar_Calc branch taken when position 38 of
        ' mVecPdv is "1".
        decTotSubCalc = 0
        decTotIvaCalc = 0
        decTotDscCalc = 0
        ' intKE counts failed inserts and intKv counts successful ones; both appear in the
        ' Eliminar_plus log text.
        intKE = 0
        intKv = 0
        ' intI is a form-level field, and Asignar_ValoresNota and Asignar_Calc read row intI of
        ' davCdx through it.
        For intI = 0 To davCdx.Count - 1
            Asignar_ValoresNota()
            ' The IVA of every row, including rows already sent, is added to mDecIva.
            mDecIva = mDecIva + decIvaX
            If strStaEnvX <> "s" Then
                ' Only status 2 changes anything here: it forces the unit price and extension
                ' negative, so 12.50 becomes -12.50, while values already negative stay as they
                ' are.
                Select Case intSta97
                    Case 0 'No Enviado ni venta al conta
                    Case 1 'Descuento porcentaje
                    Case 3 'Inventario negativo
                    Case 4 'Modificación
                    Case 2 'Venta al contado
                        If decUniX > 0 Then decUniX = decUniX * -1
                        If decExtX > 0 Then decExtX = decExtX * -1
                End Select
                Verificar_strNomCx()
                Asignar_Calc()
                ' For PLU 88990 the short name is replaced by the long name and cut to 40
                ' characters here, because Verificar_strNomCx has already run on the old value.
                If strPluX = "88990" Then
                    strNomCX = strNomLX
                    If Len(strNomCX) > 40 Then strNomCX = Mid(strNomCX, 1, 40)
                End If
                ' When position 51 of strVecPlu is "1", quantity, price and extension are written
                ' as zero. Asignar_Calc has already run at this point, so decSubCalc still holds
                ' the amount computed from the extension before it was zeroed.
                If Mid(strVecPlu, 51, 1) = "1" Then
                    decCanX = 0
                    decUniX = 0
                    decExtX = 0
                End If
                Verificar_BonoEsEfe()
                decIepsCalc = 0
                Try
                    ' The VALUES list has no column names, so its order must match the PdvCdx
                    ' column order. Through PreparaStr, PreparaStr("") is written as NULL.
                    strCta = "INSERT INTO PdvCdx VALUES (" _
                         & PreparaStr(CStr(mPtr)) & "," _
                         & PreparaStr(strHor) & "," _
                         & PreparaStr(strFechaG) & "," _
                         & PreparaStr(mPos) & "," _
                         & PreparaStr(mCta) & "," _
                         & PreparaStr(strNotX) & "," _
                         & PreparaStr("s") & "," _
                         & PreparaStr(CStr(decCanX)) & "," _
                         & PreparaStr(CStr(decUniX)) & "," _
                         & PreparaStr(CStr(decExtX)) & "," _
                         & PreparaStr(".") & "," _
                         & PreparaStr(".") & "," _
                         & PreparaStr(".") & "," _
                         & PreparaStr(strPluX) & "," _
                         & PreparaStr(CStr(decIvaX)) & "," _
                         & PreparaStr(mAbr) & "," _
                         & PreparaStr(mEmp) & "," _
                         & PreparaStr(mLoc) & "," _
                         & PreparaStr(mMotCanc) & "," _
                         & PreparaStr("1") & "," _
                         & PreparaStr(strNomLX) & "," _
                         & PreparaStr(strNomCX) & "," _
                         & PreparaStr("0") & "," _
                         & PreparaStr(strCdxStaAbi) & "," _
                         & PreparaStr("0") & "," _
                         & PreparaStr(strCveSku) & "," _
                         & PreparaStr(strNumVen) & "," _
                         & PreparaStr(CStr(decBono)) & "," _
                         & PreparaStr("0") & "," _
                         & PreparaStr(strTabIva) & "," _
                         & PreparaStr(CStr(decSubCalc)) & "," _
                         & PreparaStr(CStr(decIvaCalc)) & "," _
                         & PreparaStr(CStr(decDscCalc)) & "," _
                         & PreparaStr(CStr(0)) & "," _
                         & PreparaStr("") & "," _
                         & PreparaStr(CStr(decIepsCalc)) & ")"
                    ' The statement text is kept in dapCta.InsertCommand and strDatos, but
                    ' cmdDatos is the command that actually runs it.
                    dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                    strDatos = strCta
                    cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
                    cmdDatos.ExecuteNonQuery()
                    ' A line is counted as written only after ExecuteNonQuery returns without an
                    ' exception.
                    intKv = intKv + 1
                Catch ex As Exception
                    ' Fields that are Nothing become "n" before the diagnostic text is built from
                    ' them.
                    Verifica_Nothing()
                    strMsgString = "Ptr:" & CStr(mPtr) & " Hor:" & strHor & " Fec:" & strFechaG _
                       & " Pos:" & mPos & " Cta:" & mCta & " Not:" & strNotX & " Can:" & decCanX _
                       & " Uni:" & decUniX & " Ext:" & decExtX & " Plu:" & strPluX & " Iva:" & decIvaX _
                       & " Abr:" & mAbr & " Emp:" & mEmp & " Loc:" & mLoc & " Mot:" & mMotCanc _
                       & " Nol:" & strNomLX & " Noc:" & strNomCX & " Abi:" & strCdxStaAbi _
                       & " Sku:" & strCveSku & " Ven:" & strNumVen & " Bon:" & decBono & " Tiv:" & strTabIva _
                       & " Sbc:" & decSubCalc & " Ivc:" & decIvaCalc & " Dsc:" & decDscCalc
                    ' The log keeps both the SQL text and the exception. The loop then goes on to
                    ' the next line instead of stopping.
                    strMsgLog = "Grabar_Cdx: " & strCta & " - " & ex.ToString
                    Grabar_ErrLog()
                    intKE = intKE + 1
                End Try
            ElseIf strStaMod = "1" Then
                ' Lines already sent with strStaMod "1" go to Actualizar_Plu. Other sent lines
                ' only have their calculated amounts recomputed and stored.
                Actualizar_Plu()
            Else
                Asignar_Calc()
                Actualizar_Calc()
            End If
        Next
        ' bolErrCdx is cleared on every run and set only when at least one insert failed. In that
        ' case the written rows are removed and the error message is shown.
        bolErrCdx = False
        If intKE > 0 Then
            bolErrCdx = True
            Eliminar_plus()
            Msg_ErrCdx()
        End If
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub
    Private Sub Eliminar_plus()
        ' The rows are matched by printer, a Reo value of "1" and the run's minute, not by the
        ' individual rows that were inserted.
        strCta = "DELETE PdvCdx WHERE PdvCdx_Ptr = " & PreparaStr(CStr(mPtr)) _
        & " AND PdvCdx_Reo = " & PreparaStr("1") _
        & " AND PdvCdx_Hor = " & PreparaStr(strHor)
        dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        ' With 3 lines written and 2 failed, this text reads "Plus:3/5 Err:2", which is successes
        ' over attempts.
        strMsgLog = "Eliminar_Plus: Delete PdvCdx - Ptr:" & mPtr & " Cta:" & mCta _
           & " Hor:" & strHor & " Plus:" & intKv.ToString & "/" & (intKE + intKv) _
           & " Err:" & intKE.ToString
        ' Actualiza_datos2 receives the statement through strDatos and strMsgLog, both set just
        ' above.
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' For String fields, "= Nothing" in Visual Basic is also True for an empty string, so empty
    ''' values are replaced by "n" as well.
    ''' </summary>
    Private Sub Verifica_Nothing()
        If mPtr = Nothing Then mPtr = "n"
        If strHor = Nothing Then strHor = "n"
        If strFechaG = Nothing Then strFechaG = "n"
        If mPos = Nothing Then mPos = "n"
        If mCta = Nothing Then mCta = "n"
        If strNotaX = Nothing Then strNotaX = "n"
        If strPluX = Nothing Then strPluX = "n"
        If mAbr = Nothing Then mAbr = "n"
        If mEmp = Nothing Then mEmp = "n"
        If mLoc = Nothing Then mLoc = "n"
        If mMotCanc = Nothing Then mMotCanc = "n"
        If strNomLX = Nothing Then strNomLX = "n"
        If strNomCX = Nothing Then strNomCX = "n"
        If strCdxStaAbi = Nothing Then strCdxStaAbi = "n"
        If strCveSku = Nothing Then strCveSku = "n"
        If strNumVen = Nothing Then strNumVen = "n"
    End Sub

    ''' <summary>
    ''' Statuses 1 to 4 all clear decBono. Any other status leaves the value from the previous line
    ''' in place.
    ''' </summary>
    Private Sub Verificar_BonoEsEfe()
        '1 descuento
        '3 Inventario Negativo
        '4 Modificado
        Select Case intSta97
            Case 1, 3, 4
                decBono = 0
            Case 2
                decBono = 0
        End Select
    End Sub

    ''' <summary>
    ''' Outside a payment all three calculated values are zero. In a payment the base is the
    ''' extension, and the IVA comes from column aIva2 of row intI, falling to 0 when that read
    ''' throws.
    ''' </summary>
    Private Sub Asignar_Calc()
        If bolPago = False Then
            decSubCalc = 0
            decIvaCalc = 0
            decDscCalc = 0
        Else
            Try
                decSubCalc = decExtX
            Catch ex As Exception
                decSubCalc = 0
            End Try
            Try
                decIvaCalc = davCdx.Item(intI).Item("aIva2")
            Catch ex As Exception
                decIvaCalc = 0
            End Try
            decDscCalc = 0
            ' Proportional discount: with a ratio of 0.1, extension 100 and IVA 16, the ratio
            ' becomes -0.1, the discount 10, the subtotal 90 and the IVA 14.4, and all three are
            ' added to the run totals.
            If Mid(mVecPdv, 38, 1) = "1" Then
                ' decPorDsc is form-level, so after the first negation it stays negative for the
                ' remaining rows; Math.Abs keeps the discount amount positive.
                If decPorDsc > 0 Then decPorDsc = decPorDsc * -1
                decDscCalc = decSubCalc * Math.Abs(decPorDsc)
                decSubCalc = decSubCalc * (1 + decPorDsc)
                decIvaCalc = decIvaCalc * (1 + decPorDsc)
                decDscCalc = Math.Round(decDscCalc, 4)
                decSubCalc = Math.Round(decSubCalc, 4)
                decIvaCalc = Math.Round(decIvaCalc, 4)
                decTotSubCalc = decTotSubCalc + decSubCalc
                decTotIvaCalc = decTotIvaCalc + decIvaCalc
                decTotDscCalc = decTotDscCalc + decDscCalc
            Else
                ' This branch uses decTotCta rather than mdecTotCta and backs the subtotal out of
                ' a gross amount. With extension 116, ratio 0.1 and mPorIva 16, the discount is
                ' 11.6, the net 104.4, the subtotal 90 and the IVA 14.4.
                If decIvaCalc = 0 Then
                    Try
                        decPorDsc = (dec94 / decTotCta)
                    Catch ex As Exception
                        decPorDsc = 0
                    End Try
                    decDscCalc = decExtX * decPorDsc
                    decTem = decExtX - decDscCalc
                    decSubCalc = Math.Round(decTem / (1 + (mPorIva / 100)), 4)
                    decIvaCalc = Math.Round(decTem - decSubCalc, 4)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The connection is opened only when davCdx2 has rows. The Finally closes it even when a step
    ''' throws, and since there is no Catch, that exception still reaches the caller.
    ''' </summary>
    Private Sub Grabar_CdxPagos()
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        If davCdx2.Count > 0 Then
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            Try
                decTotPro = 0
                For intI = 0 To davCdx2.Count - 1
                    ' The grid's current row is moved to intI before Asignar_ValoresPago loads
                    ' that payment's values.
                    grdCdx2.CurrentRowIndex = intI
                    Asignar_ValoresPago()
                    If strStaEnvX <> "s" Then
                        ' The short name is chosen by intSta97, and status 2 also forces the
                        ' amount negative.
                        Select Case intSta97
                            Case 0 'No Enviado NI
                                strNomCX = strNomLX
                            Case 1 'Entrega de Efectivo
                                strNomCX = strEntEfe
                            Case 2 'Salida de Efectivo
                                strNomCX = strSalEfe
                                If decUniX > 0 Then decUniX = decUniX * -1
                            Case 3 'Certificados
                                strNomCX = strCertific
                            Case 4 'Anticipación
                                strNomCX = strAnticip
                        End Select
                        ' Lines whose PLU starts with 929 keep their sign in strPago, and other
                        ' lines are negated. For example, 50 on PLU 91101 gives "-50.00", and 0.5
                        ' formatted with "##0.00" gives "0.50".
                        If Mid(strPluX, 1, 3) = "929" Then
                            strPago = Format(decUniX, "##0.00").ToString
                            decPro = decUniX                        ''CAMBIOS ALMACENADOR
                        Else
                            strPago = Format(-decUniX, "##0.00").ToString
                        End If
                        ' The sign of 929 lines is flipped for the insert and flipped back
                        ' afterward, so the cash update below sees the original amount: 20 is
                        ' inserted as -20 and is 20 again afterward.
                        If Mid(strPluX, 1, 3) = "929" Then decUniX = decUniX * -1
                        Verificar_strNomCx()
                        decUniX = decUniX 'Revisar el movimiento para despues tomarlo para el recibo
                        strPago = strPago
                        ' Lines with a zero amount write no PdvPag row.
                        If decUniX <> 0 Then
                            sPtr = CStr(mPtr)
                            Registra_Pago()
                        End If
                        If Mid(strPluX, 1, 3) = "929" Then decUniX = decUniX * -1
#Region "Efectivo en Caja"

                        ' CBool on the character at position 33 of mVecPlu maps "1" to True and
                        ' "0" to False; an empty or non-numeric character throws. When it is set,
                        ' every payment line moves the drawer figure; otherwise only PLUs 91101
                        ' and 91102 do. Outside the 8898 prefix, 200 received with 30 change adds
                        ' 170.
                        If CBool(Mid(mVecPlu, 33, 1)) = True Then
                            If mMaxEfe > 0 Then
                                Select Case Mid(mPlu, 1, 4)
                                    Case "8898"
                                        mEfeCaj = mEfeCaj - decPag
                                    Case Else
                                        mEfeCaj = mEfeCaj + decUniX - mDecCamMn
                                End Select
                                ' Each adjustment is written to PdvEmp at once, not once after the
                                ' loop.
                                Actualiza_EfeCaj()
                            End If
                        Else
                            Select Case strPluX
                                Case "91101", "91102"
                                    If mMaxEfe > 0 Then
                                        Select Case Mid(mPlu, 1, 4)
                                            Case "8898"
                                                mEfeCaj = mEfeCaj - decPag
                                            Case Else
                                                mEfeCaj = mEfeCaj + decUniX - mDecCamMn
                                        End Select
                                        Actualiza_EfeCaj()
                                    End If
                            End Select
                        End If

#End Region
                    End If
                Next
            Finally
                cnnBDCta.Close()
                cnnBDCta.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The exchange rate comes from mdecTc for PLUs starting 912. For other PLUs starting 91 it is
    ''' aPre1 of the first mdavCat row whose aCve matches, or 0 if that value does not convert. Any
    ''' other prefix, or no match, keeps the previous decTc.
    ''' </summary>
    Private Sub Registra_Pago()
        If Mid(strPluX, 1, 3) <> "912" Then
            If Mid(strPluX, 1, 2) = "91" Then
                For intJ = 0 To mdavCat.Count - 1
                    If strPluX = mdavCat.Item(intJ).Item("aCve") Then
                        Try
                            decTc = CDec(mdavCat.Item(intJ).Item("aPre1"))
                        Catch ex As Exception
                            decTc = 0
                        End Try
                        Exit For
                    End If
                Next
            End If
        Else
            decTc = mdecTc
        End If

        Try
            ' The 18 values are positional, so their order must follow the PdvPag columns.
            strCta = "INSERT INTO PdvPag VALUES (" _
                 & PreparaStr(sPtr) & "," _
                 & PreparaStr(strHor) & "," _
                 & PreparaStr(strFechaG) & "," _
                 & PreparaStr(mPos) & "," _
                 & PreparaStr(mCta) & "," _
                 & PreparaStr(mNot) & "," _
                 & PreparaStr("s") & "," _
                 & PreparaStr(mAbr) & "," _
                 & PreparaStr(mEmp) & "," _
                 & PreparaStr(mLoc) & "," _
                 & PreparaStr(strPluX) & "," _
                 & PreparaStr(strNomLX) & "," _
                 & PreparaStr(strNomCX) & "," _
                 & PreparaStr(CStr(decUniX)) & "," _
                 & PreparaStr(CStr(decPro)) & "," _
                 & PreparaStr(CStr(decTc)) & "," _
                 & PreparaStr(mNumNota) & "," _
                 & PreparaStr(strPago) & ")"
            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            strDatos = strCta
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' The error is logged and not rethrown, so the caller still goes on to the cash update
            ' and the next payment line.
            strMsgLog = "Registra_Pago: " & strCta & " - " & ex.ToString
            Grabar_ErrLog()
        End Try
    End Sub

    ''' <summary>
    ''' The name is trimmed and cut to 40 characters only when the trimmed text is longer than 40;
    ''' otherwise the untrimmed value stays. If strNomCX is Nothing, Trim throws and the Catch sets
    ''' it to "".
    ''' </summary>
    Private Sub Verificar_strNomCx()
        Try
            If Len(strNomCX.Trim) > 40 Then
                strNomCX = Mid(strNomCX.Trim, 1, 40)
            End If
        Catch ex As Exception
            strNomCX = ""
        End Try
    End Sub

    Private Sub Actualiza_EfeCaj()
        Try
            ' mEfeCaj is handed to PreparaStr, which takes a String, so it is converted to text
            ' and written in quotes.
            strCta = "UPDATE PdvEmp " _
            & "SET PdvEmp_EfeCaj = " & PreparaStr(mEfeCaj) _
            & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
            dapCta.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDCta)
            strDatos = strCta
            strMsgLog = "Actualiza_EfeCaj: " & strCta
            Actualiza_datos2()
        Catch ex As Exception
            strMsgLog = "Actualiza_EfeCaj: " & strCta & " - " & ex.ToString
            Grabar_ErrLog()
        End Try
    End Sub

    Private Sub Cargar_NuevoTablero()
        ' When mRes is 1 and bolRes is set, the form is hidden and reduced before the panel is
        ' rebuilt, then resized and shown again afterward.
        If mRes = 1 AndAlso bolRes Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If
        ' The panel is reset to "1" before the board is read and drawn.
        strPan = "1"
        lblPan.Text = strPan
        Leer_Tablero()
        Exhibir_Tablero()
        Proceso_Tablero()
        Verificar_ExhibeNumerico()
        If mRes = 1 AndAlso bolRes Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the ten numeric buttons Boton0 through Boton9 together.
    ''' </summary>
    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean) '18Jun06
        Boton0.Visible = bolValor
        Boton1.Visible = bolValor
        Boton2.Visible = bolValor
        Boton3.Visible = bolValor
        Boton4.Visible = bolValor
        Boton5.Visible = bolValor
        Boton6.Visible = bolValor
        Boton7.Visible = bolValor
        Boton8.Visible = bolValor
        Boton9.Visible = bolValor
    End Sub

    Private Sub ActivarInactivar_BotonesOrd(ByVal bolValor As Boolean) '18Jun06
        btnReord.Enabled = bolValor
        btnMasOpc.Enabled = bolValor
        btnBorCan.Enabled = bolValor
        ' The visibility of btnEfectivo does not depend on bolValor. It is hidden when Val(mNot)
        ' is above 1, or when position 96 of mVecEmp or position 58 of mVecPos is "1". Val of
        ' non-numeric text gives 0.
        If Val(mNot) > 1 Then
            btnEfectivo.Visible = False
        Else
            If Mid(mVecEmp, 96, 1) = "1" _
            Or Mid(mVecPos, 58, 1) = "1" Then
                btnEfectivo.Visible = False
            Else
                btnEfectivo.Visible = True
            End If
        End If
        btnAsiRep.Enabled = bolValor
        btnAsiNom.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Blank input, or input with only trailing spaces, returns the unquoted word NULL. Otherwise
    ''' single quotes are doubled and the value is wrapped in quotes without trailing spaces, so
    ''' "ab'c " becomes 'ab''c'. A Nothing argument throws at TrimEnd.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.TrimEnd = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.TrimEnd & "'"
        End If
    End Function

#Region "PluNombre"


    ''' <summary>
    ''' Buttons btn01 through btn14 each store their own number, 1 to 14, in intBtn before calling
    ''' Registrar_EnGrid, which reads intBtn.
    ''' </summary>
    Private Sub btn01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn01.Click
        intBtn = 1
        Registrar_EnGrid()
    End Sub

    Private Sub btn02_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn02.Click
        intBtn = 2
        Registrar_EnGrid()
    End Sub

    Private Sub btn03_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn03.Click
        intBtn = 3
        Registrar_EnGrid()
    End Sub

    Private Sub btn04_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn04.Click
        intBtn = 4
        Registrar_EnGrid()
    End Sub

    Private Sub btn05_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn05.Click
        intBtn = 5
        Registrar_EnGrid()
    End Sub

    Private Sub btn06_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn06.Click
        intBtn = 6
        Registrar_EnGrid()
    End Sub

    Private Sub btn07_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn07.Click
        intBtn = 7
        Registrar_EnGrid()
    End Sub

    Private Sub btn08_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn08.Click
        intBtn = 8
        Registrar_EnGrid()
    End Sub

    Private Sub btn09_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn09.Click
        intBtn = 9
        Registrar_EnGrid()
    End Sub

    Private Sub btn10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn10.Click
        intBtn = 10
        Registrar_EnGrid()
    End Sub

    Private Sub btn11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn11.Click
        intBtn = 11
        Registrar_EnGrid()
    End Sub

    Private Sub btn12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn12.Click
        intBtn = 12
        Registrar_EnGrid()
    End Sub

    Private Sub btn13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn13.Click
        intBtn = 13
        Registrar_EnGrid()
    End Sub

    Private Sub btn14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn14.Click
        intBtn = 14
        Registrar_EnGrid()
    End Sub

#End Region

End Class
