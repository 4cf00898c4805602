' Handles the payment side of the order screen: redeeming loyalty points, adding a percentage
' surcharge as a payment line, working out a class-based discount, totalling net cash from the
' database, routing a payment by its PLU prefix, and summing the points a ticket earns. The
' routines share form-level fields rather than taking arguments. Callers set inputs such as
' decTotDeb, decPunDisp, strPluX and mVecPlu first, and read the results afterwards from fields
' such as decPag, decPunUtil and decPunPorAcu. Many routines read single characters of the flag
' strings mVecPlu and mVecPdv to switch behaviour on or off.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub MetCanje_1()
        ' Turns the available points into money using the percentage in decPorTab. For example,
        ' 500 points at 10 gives decImpDisp = 50.
        decImpDisp = decPunDisp * decPorTab / 100
        ' If the debt is more than the points are worth, every point is spent and the unpaid rest
        ' goes to decPunPorAcu. With 500 points at 10 and a debt of 80, this pays 50 and leaves
        ' 30.
        If decTotDeb > decImpDisp Then
            decPunUtil = decPunDisp
            decPunDisp = 0
            decPag = decImpDisp
            decPunPorAcu = decTotDeb - decImpDisp
        Else
            ' Otherwise only the points needed to cover the debt are used. A debt of 20 at 10 uses
            ' 20 / 0.1 = 200 points and leaves 300. If the division fails, no points are used.
            Try
                decPunUtil = decTotDeb / (decPorTab / 100)
            Catch ex As Exception
                decPunUtil = 0
            End Try
            decPunDisp = decPunDisp - decPunUtil
            decPag = decTotDeb
            decPunPorAcu = 0
        End If
    End Sub

    Private Sub MetCanje_3()
        ' Picks the percentage tier before doing the same redemption as MetCanje_1.
        ' Exhibir_TablaPuntosPor is called first so that davPun holds the tier table.
        Exhibir_TablaPuntosPor()
        decPorTab = 0
        Try
            ' Takes the first row whose aPun threshold the balance reaches, so the order of davPun
            ' rows decides which tier wins.
            For intK = 0 To davPun.Count - 1
                If decPunDisp >= davPun(intK).Item("aPun") Then
                    decPorTab = davPun(intK).Item("aPor")
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        ' When no row matched, or the matched row's aPor is 0, falls back to the last row's
        ' percentage. With an empty table the percentage stays 0.
        If decPorTab = 0 Then
            Try
                decPorTab = davPun(davPun.Count - 1).Item("aPor")
            Catch ex As Exception
                decPorTab = 0
            End Try
        End If
        decImpDisp = decPunDisp * decPorTab / 100
        If decTotDeb > decImpDisp Then
            decPunUtil = decPunDisp
            decPunDisp = 0
            decPag = decImpDisp
            decPunPorAcu = decTotDeb - decImpDisp
        Else
            Try
                decPunUtil = decTotDeb / (decPorTab / 100)
            Catch ex As Exception
                decPunUtil = 0
            End Try
            decPunDisp = decPunDisp - decPunUtil
            decPag = decTotDeb
            decPunPorAcu = 0
        End If
    End Sub

    Private Sub Calcular_EfeTot()
        ' Net cash for the cashier mEmp is the sum of "91" payments, plus aCam, minus aPro, taken
        ' over open accounts in vwCta.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("91") & " AND " &
            "aOrd = @Emp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", mEmp)
        ' SUM returns NULL when no rows match, and assigning that DBNull to the field throws. The
        ' catch turns that case, and any query failure, into 0.
        Try
            decEfeNet = cmdSum.ExecuteScalar
        Catch ex As Exception
            decEfeNet = 0
        End Try
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND " &
            "aCaj = @Emp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", mEmp)
        Try
            mdecCam = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecCam = 0
        End Try
        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " AND " &
            "aCaj = @Emp"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", mEmp)
        Try
            mdecPro = cmdSum.ExecuteScalar
        Catch ex As Exception
            mdecPro = 0
        End Try
        ' Negated so that the amount in aPro is subtracted in the total below.
        mdecPro = (-1) * mdecPro
        decEfeNet = decEfeNet + mdecCam + mdecPro
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    Private Sub Registrar_PropInc()
        Try
            ' Characters 4–5 of the PLU give the percentage. For example, "10" in those positions
            ' gives 0.10.
            decPorPro = CDec(Mid(strPluX, 4, 2)) / 100
        Catch ex As Exception
            decPorPro = 0
        End Try

        decTotDeb = decTotCta + decTotPag
        ' This second assignment is the one that takes effect, so the base is decTotCta + dec94.
        decTotDeb = decTotCta + dec94
        decPag = decTotDeb * decPorPro
        ' mdecPro keeps the amount before rounding.
        mdecPro = decPag
        ' Flag 9 of mVecPlu asks for whole-unit amounts. Math.Round defaults to banker's rounding,
        ' so 2.5 becomes 2.
        If Mid(mVecPlu, 9, 1) = "1" Then
            decPag = Round(decPag, 0)
        End If
        ' A base of 200 at 0.10 gives decPag 20, decUniX -20 and strPago "20.00". Any failure in
        ' this block is swallowed, and bol929 is then left unchanged.
        Try
            decUniX = (-1) * decPag
            decPro = decPag
            strPago = Format(decPag, "##0.00").ToString
            strHor = Format(Now, "HH:mm").ToString
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            ' Registra_Pago runs while cnnBDCta is open and sPtr is set. The Finally block closes
            ' the connection even if registration throws.
            Try
                sPtr = mPtr
                Registra_Pago()
            Finally
                cnnBDCta.Close()
                cnnBDCta.Dispose()
            End Try

            Exhibe_Pagos()
            ' After the payment is shown, every positive aExt in davCdx2 is made negative. Rows
            ' with no PLU are left alone.
            For intJ = 0 To davCdx2.Count - 1
                Try
                    strPluX = davCdx2(intJ).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                If strPluX <> "" Then
                    If davCdx2(intJ).Item("aExt") > 0 Then
                        davCdx2(intJ).Item("aExt") = (-1) * davCdx2(intJ).Item("aExt")
                    End If
                End If
            Next
            Calcular_decPro()
            Exhibir_Totales()
            bol929 = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Asignar_Msg1()
        ' Values of mWeb other than 1–3 leave mMsg1 as it was.
        Select Case mWeb
            Case 1
                mMsg1 = "Pagar con órdenes Web"
            Case 2
                mMsg1 = "Pagar con App Certificado"
            Case 3
                mMsg1 = "Pagar con App Puntos"
        End Select
    End Sub

    Private Sub Exhibe_Msg1()
        ' Shows whatever mMsg1 currently holds as a refusal, then returns the cursor to the SKU
        ' box.
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub Calcular_Descuento()
        ' The totals are zeroed on every call because the loops below only add to them.
        For intI = 1 To 8
            decTotSup(intI) = 0
        Next
        For intI = 1 To 5
            decTotCla(intI) = 0
        Next
        ' Loops over the count of davCdx but reads cells from the grid rows, so each index is
        ' expected to line up with the same ticket line in both.
        For intI = 0 To davCdx.Count - 1
            Try
                strVodX = grdCdx.Rows(intI).Cells.Item("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            ' Voided lines ("V") are left out. The first digit of the PLU picks the super-class
            ' total, and a PLU with no digit goes to super-class 8.
            If strVodX <> "V" Then
                Try
                    strPluS = grdCdx.Rows(intI).Cells.Item("Plu").Value
                Catch ex As Exception
                    strPluS = ""
                End Try
                Try
                    decExtS = grdCdx.Rows(intI).Cells.Item("Ext2").Value
                Catch ex As Exception
                    decExtS = 0
                End Try
                Try
                    intS = Mid(strPluS, 1, 1)
                Catch ex As Exception
                    intS = 8
                End Try
                decTotSup(intS) = decTotSup(intS) + decExtS
            End If
        Next

        ' Character n of mVecSup maps super-class n to class 0–4, stored at index +1. An
        ' unreadable entry falls into class 5.
        For intS = 1 To 8
            Try
                intPSup = Mid(mVecSup, intS, 1)
            Catch ex As Exception
                intPSup = 4
            End Try
            intK = intPSup + 1
            decTotCla(intK) = decTotCla(intK) + decTotSup(intS)
        Next

        ' Characters 35–39 of mVecPlu choose which classes take the discount. "00000" applies it
        ' to the whole decTotCta, while "10100" applies it only to classes 1 and 3.
        strVecPlu = Mid(mVecPlu, 35, 5)
        If strVecPlu = "00000" Then
            decPag = decTotCta * decPorDsc
        Else
            decSubTot = 0
            For intS = 1 To 5
                If Mid(strVecPlu, intS, 1) = "1" Then
                    decSubTot = decSubTot + decTotCla(intS)
                End If
            Next
            decPag = decSubTot * decPorDsc
        End If
        If Mid(mVecPlu, 9, 1) = "1" Then
            decPag = Round(decPag, 0)
        End If
    End Sub

    Private Sub Calcular_Dia()
        ' DayOfWeek counts from Sunday = 0, and the result in strDw is a Spanish day name.
        intDw = Today.DayOfWeek
        strDw = ""
        Select Case intDw
            Case 0
                strDw = "Domingo"
            Case 1
                strDw = "Lunes"
            Case 2
                strDw = "Martes"
            Case 3
                strDw = "Miércoles"
            Case 4
                strDw = "Jueves"
            Case 5
                strDw = "Viernes"
            Case 6
                strDw = "Sabado"
        End Select
    End Sub

    Private Sub Proceso_Pago()
        Dim frmAsignarCajero As frmPos_AsignarCajero

        ' Both are reset so that values from an earlier payment do not carry into this one.
        decDlsX = 0
        mdecPro = 0
        ' Flag 33 of mVecPlu sends every payment through the balance checks, whatever its PLU.
        If CBool(Mid(mVecPlu, 33, 1)) Then
            Validar_Pago()
            If decPag > 0 Then
                ' Flag 6 rejects any payment above the outstanding debt.
                If Mid(mVecPlu, 6, 1) = "1" Then
                    If decPag > decTotDeb Then
                        Exhibir_MsgPagoMayorSaldo()
                        txtCve.Focus()
                    Else
                        ' A non-zero mdecCobExc is the allowed overpayment. With a debt of 100 and
                        ' 50 allowed, 160 is refused and 140 is registered.
                        Select Case mdecCobExc
                            Case 0
                                Registrar_Pago()
                                bolDlls = False
                            Case Else
                                If decPag > decTotDeb + mdecCobExc Then
                                    Exhibir_MsgCobroExcesivo()
                                    txtCve.Focus()
                                Else
                                    Registrar_Pago()
                                    bolDlls = False
                                End If
                        End Select
                    End If
                Else
                    Select Case mdecCobExc
                        Case 0
                            Registrar_Pago()
                            bolDlls = False
                        Case Else
                            If decPag > decTotDeb + mdecCobExc Then
                                Exhibir_MsgCobroExcesivo()
                                txtCve.Focus()
                            Else
                                Registrar_Pago()
                                bolDlls = False
                            End If
                    End Select
                End If
            End If
        Else
            ' Without flag 33, the first two PLU digits choose the rule. Only 91102 gets the
            ' balance checks, 94 only accepts 941, and 95–97 and unknown prefixes register
            ' nothing.
            Select Case Mid(strPluX, 1, 2)
                Case "91"
                    Select Case strPluX
                        Case "91101"
                            Validar_Pago()
                            If decPag > 0 Then
                                Registrar_Pago()
                            End If
                        Case "91102"
                            Validar_Pago()
                            If decPag > 0 Then
                                If Mid(mVecPlu, 6, 1) = "1" Then
                                    If decPag > decTotDeb Then
                                        Exhibir_MsgPagoMayorSaldo()
                                        txtCve.Focus()
                                    Else
                                        Select Case mdecCobExc
                                            Case 0
                                                Registrar_Pago()
                                                bolDlls = False
                                            Case Else
                                                If decPag > decTotDeb + mdecCobExc Then
                                                    Exhibir_MsgCobroExcesivo()
                                                    txtCve.Focus()
                                                Else
                                                    Registrar_Pago()
                                                    bolDlls = False
                                                End If
                                        End Select
                                    End If
                                Else
                                    Select Case mdecCobExc
                                        Case 0
                                            Registrar_Pago()
                                            bolDlls = False
                                        Case Else
                                            If decPag > decTotDeb + mdecCobExc Then
                                                Exhibir_MsgCobroExcesivo()
                                                txtCve.Focus()
                                            Else
                                                Registrar_Pago()
                                                bolDlls = False
                                            End If
                                    End Select
                                End If
                            End If
                        Case Else
                            Validar_Pago()
                            If decPag > 0 Then
                                Registrar_Pago()
                            End If
                    End Select
                Case "92"
                    Validar_Pago()
                    If decPag > 0 Then
                        Registrar_Pago()
                    End If
                Case "93"
                    Validar_Pago()
                    If decPag > 0 Then
                        Registrar_Pago()
                    End If
                Case "94"
                    If Mid(strPluX, 1, 3) = "941" Then
                        Validar_Pago()
                        If decPag > 0 Then
                            Registrar_Pago()
                        End If
                    End If
                Case "95"
                Case "96"
                Case "97"
                Case "98"
                    Validar_Pago()
                    If decPag > 0 Then
                        ' Keeps reopening the cashier dialog until mCaj gives a non-zero number,
                        ' and shows a room-number warning on each miss.
                        Do
                            mSta = 7
                            frmAsignarCajero = New frmPos_AsignarCajero()
                            frmAsignarCajero.ShowDialog()
                            frmAsignarCajero.Dispose()
                            Try
                                mCuarto = Val(mCaj)
                            Catch ex As Exception
                                mCuarto = 0
                            End Try
                            If mCuarto <> 0 Then
                                Exit Do
                            End If
                            mMsg1 = "Debe asignar un número de cuarto"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                        Loop
                        ' "9999" ends the loop but skips registering the payment.
                        If mCaj <> "9999" Then
                            If decPag > 0 Then
                                Registrar_Pago()
                            End If
                        End If
                    End If
                Case "99"
                    Validar_Pago()
                    If decPag > 0 Then
                        Registrar_Pago()
                    End If
            End Select
        End If
    End Sub

    Private Sub Exhibir_Precio()
        Dim frmExhibePrecio As frmPos_ExhibePrecio

        Cursor.Current = Cursors.WaitCursor
        frmExhibePrecio = New frmPos_ExhibePrecio()
        frmExhibePrecio.ShowDialog()
        frmExhibePrecio.Dispose()
        Cursor.Current = Cursors.Default
        ' Clearing mExhPre and resetting the label puts the screen back into PLU-selection mode
        ' after the price dialog closes.
        mExhPre = 0
        Inicializar_SelPlu()
    End Sub

    Private Sub Inicializar_SelPlu()
        lblSelPlu.Text = "SELECCIONAR PLU"
        lblSelPlu.BackColor = Color.Blue
        lblSelPlu.ForeColor = Color.White
    End Sub

    Private Sub Asignar_Efectivo()
    End Sub

    Private Sub Exhibir_CatalogoPlus()
        Dim frmConsultarPlu As frmPos_ConsultarPlu

        Cursor.Current = Cursors.WaitCursor
        ' The dialog returns its choice in mPlu, and an empty value means nothing was picked.
        mCatPlu = 0
        frmConsultarPlu = New frmPos_ConsultarPlu()
        frmConsultarPlu.ShowDialog()
        frmConsultarPlu.Dispose()
        Cursor.Current = Cursors.Default
        strPluX = mPlu
        If mPlu <> "" Then
            bolTodCat = True
            Leer_Plu()
            Leer_Enrutamiento()
            If bolCmbCub = True Then
                Try
                    ' The quantity comes from lblCan, defaults to 1 if it is not an integer, and
                    ' is then multiplied by intCanCmbCub.
                    intCan = CInt(lblCan.Text)
                Catch ex As Exception
                    intCan = 1
                End Try
                intCan = intCan * intCanCmbCub
                If bolCmbCubPro = True Then
                    ' The running count intPluCub may not pass intMaxCub. With 4 used, 3 more and
                    ' a cap of 6, the message reads "Excede 1 de los 6". The quantity is then
                    ' cleared and nothing is added.
                    If intPluCub + intCan > intMaxCub Then
                        mMsg1 = "Excede " & (intPluCub + intCan - intMaxCub).ToString & " de los " & intMaxCub.ToString & " plus autorizados"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        strCan = ""
                        lblCan.Text = strCan
                        txtSku.Focus()
                        bolExcCubPro = True
                        Exit Sub
                    Else
                        bolExcCubPro = False
                    End If
                End If
                intPluCub = intPluCub + intCan
            End If
        End If
    End Sub

    Private Sub Calcular_Puntos_0()
        ' Adds Extx over the lines of the current note mNota. A line whose Nota cannot be read
        ' counts as note "1".
        decPunAcum = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strPluX = grdCdx.Rows(intI).Cells.Item("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strVodX = grdCdx.Rows(intI).Cells.Item("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                strNotX = grdCdx.Rows(intI).Cells.Item("Nota").Value
            Catch ex As Exception
                strNotX = "1"
            End Try
            Try
                strHorX = grdCdx.Rows(intI).Cells.Item("Hor").Value
            Catch ex As Exception
                strHorX = ""
            End Try
            If mNota = strNotX Then
                Try
                    decCanPun = grdCdx.Rows(intI).Cells.Item("Extx").Value
                Catch ex As Exception
                    decCanPun = 0
                End Try
                Try
                    strVecPlu = grdCdx.Rows(intI).Cells.Item("Vec").Value
                Catch ex As Exception
                    ' With no vector, a string of 200 zeros is used, so flag 21 is off and the
                    ' line can earn points.
                    strVecPlu = StrDup(200, "0")
                End Try
                ' PLU 88994, voided lines, lines of zero or less, and lines with flag 21 set earn
                ' nothing.
                If strPluX <> "88994" Then
                    If strVodX <> "V" Then
                        If decCanPun > 0 Then
                            If Mid(strVecPlu, 21, 1) <> "1" Then
                                ' When flag 58 of mVecPdv is set, a line whose hour falls inside
                                ' any mdavEpu window earns 0. The check compares strings, so it
                                ' relies on hours written in the same fixed format.
                                If Mid(mVecPdv, 58, 1) = "1" Then
                                    For intK = 0 To mdavEpu.Count - 1
                                        If strHorX >= mdavEpu(intK).Item("aHor1") And strHorX <= mdavEpu(intK).Item("aHor2") Then
                                            decCanPun = 0
                                            Exit For
                                        End If
                                    Next
                                End If
                                decPunAcum = decPunAcum + decCanPun
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
