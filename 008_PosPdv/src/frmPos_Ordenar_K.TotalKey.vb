' Manages the order screen's item grids, customer lines, and the start and total buttons. Helpers
' pass values through form fields instead of parameters. Asignar_CliGrl and Asignar_DatosTel set
' strDesCli before each call to Asignar_GridCli, and intMax must be set before Asignar_CliGrl
' runs. Scale items are detected from character 10 of a row's Vec flags, and their quantity is set
' to zero. Both button handlers check flags such as mVecEmp, mVecPos and the bolCmb family in a
' fixed order before any work is done. Any failed step is caught and left silent.
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DPFP
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    ''' <summary>
    ''' Read by Asignar_CliGrl as list entries 2 to 4; nothing in this file assigns them.
    ''' </summary>
    Dim strDomCli As String
    Dim strColCli As String
    Dim strCiuCli As String
    ''' <summary>
    ''' Extra lines that Asignar_DatosTel adds after the blank row, each skipped when empty.
    ''' </summary>
    Dim strLin1Cli, strLin2Cli, strLin3Cli, strLin4Cli As String
    ''' <summary>
    ''' Asignar_GridCli reads this value, so callers set it just before each call.
    ''' </summary>
    Dim strDesCli As String

#End Region

    ''' <summary>
    ''' The zeroing runs before modDataView is assigned, so the chosen view already shows the zeroed
    ''' quantities.
    ''' </summary>
    Private Sub Asignar_modDataView()
        If mImpCons = 1 Then
            Exhibir_CdxConsolidado()
            Asignar_CeroEnKiloCons()
            modDataView = davCdx3
        Else
            Asignar_CeroEnKilo()
            modDataView = davCdx
        End If
    End Sub

    Private Sub Asignar_CeroEnKilo()
        bolBascula = False
        ' The loop is bounded by davCdx.Count but indexes grdCdx.Rows, so it assumes the grid rows
        ' follow the view's order; an out-of-range row falls into the catch blocks.
        For intI = 0 To davCdx.Count - 1
            Try
                strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                ' The fallback string has "0" at position 10, so an unreadable Vec alone never
                ' zeroes a row.
                strVecPlu = StrDup(200, "0")
            End Try
            ' strCveSkuOri is a form field, not a row value. If it starts with "2", every row is
            ' zeroed. For example, with "2001…" all quantities become 0 whatever the rows' Vec
            ' flags say.
            If Mid(strVecPlu, 10, 1) = "1" Or Mid(strCveSkuOri, 1, 1) = "2" Then
                Try
                    grdCdx.Rows(intI).Cells("Canx").Value = 0
                Catch ex As Exception

                End Try
                bolBascula = True
            End If
        Next
        ' The view is taken again from tabCdx only when at least one row was zeroed; otherwise
        ' davCdx is left as it was.
        If bolBascula = True Then
            Try
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Asignar_CeroEnKilo on the consolidated grid, using its a-prefixed columns. It does
    ''' not set bolBascula or refresh davCdx3.
    ''' </summary>
    Private Sub Asignar_CeroEnKiloCons()
        For intI = 0 To davCdx3.Count - 1
            Try
                strNomLX = grdCdx3.Rows(intI).Cells("aNomL").Value
            Catch ex As Exception
                strNomLX = ""
            End Try
            Try
                strVecPlu = grdCdx3.Rows(intI).Cells("aVecPlu").Value
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try
            If Mid(strVecPlu, 10, 1) = "1" Or Mid(strCveSkuOri, 1, 1) = "2" Then
                Try
                    grdCdx3.Rows(intI).Cells("aCan").Value = 0
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    Private Sub Verificar_PluKilo()
        ' Unlike Asignar_CeroEnKilo, this loop ignores strCveSkuOri and tests only the row's own
        ' flag at Vec position 10.
        For intI = 0 To davCdx.Count - 1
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
                ' Each row is tested against its own Vec flags. A row whose Vec cannot be read
                ' keeps its quantity.
                If Mid(grdCdx.Rows(intI).Cells("Vec").Value, 10, 1) = "1" Then
                    grdCdx.Rows(intI).Cells("Canx").Value = 0
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub Exhibir_CdxConsolidado()
        ' With more than one note, the query also groups by aNot and adds an aCan2 column. Without
        ' notes, it merges all lines of the same PLU, unit and flags into one row.
        If Val(mNot) > 1 Then
            Select Case mBolNotAsig
                Case False
                    ' aNomL and aCan2 come back as "-" placeholders that the loop below
                    ' overwrites. aCan and aExt are the summed quantity and subtotal of the
                    ' grouped lines, and only rows with aVod "." are kept.
                    strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu, aNot as aNot, '-' AS aCan2 " & _
                         "FROM  vwCdx " & _
                         "GROUP BY aPtr, aPlu, aVod, aUni, aVecPlu, aNot " & _
                         "HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".")
                Case True
                    ' With notes assigned, the same query is limited to the note in mNumNota.
                    strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu, aNot as aNot, '-' AS aCan2 " & _
                         "FROM  vwCdx " & _
                         "GROUP BY aPtr, aPlu, aVod, aUni, aVecPlu, aNot " & _
                         "HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".") & " AND aNot = " & PreparaStr(mNumNota)
            End Select
        Else
            strCdx3 = "SELECT aPtr AS aPtr, aPlu AS aPlu, '-' AS aNomL, aVod AS aVod, SUM(aCan) AS aCan, SUM(aSub) AS aExt, aUni AS aUni, aVecPlu as aVecPlu " & _
                      "FROM  vwCdx " & _
                      "GROUP BY aPtr, aPlu, aVod,  aUni, aVecPlu " & _
                      "HAVING aPtr = " & PreparaStr(mPtr) & " AND aVod = " & PreparaStr(".")
        End If
        ' strCdx3 is only assembled in this method; the rows read after this call come from
        ' davCdx3.
        Exhibir_PluConsolidado()
        If Val(mNot) > 1 Then
            ' The subtotal is rebuilt only for a single assigned note. For example, rows with aExt
            ' 12.50 and 7.50 give mdecSub = 20.00; an unreadable aExt counts as 0.
            If mBolNotAsig = True Then
                mdecSub = 0
                For intI = 0 To davCdx3.Count - 1
                    Try
                        decSub = davCdx3(intI)("aExt")
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    mdecSub = mdecSub + decSub
                Next
            End If
        End If
        For intI = 0 To davCdx3.Count - 1
            strPluX = davCdx3(intI)("aPlu")
            ' strVecPlu, strNomCX, strNomLX and intZ are read below as they stand after this call.
            Leer_NomPlu()
            Try
                ' The short name strNomCX is used when strVecPlu has a "1" at position 22, 30 or
                ' 40, when the davCat row's aVec has a "1" at position 41, or when the PLU starts
                ' with "888". For example, PLU "888120" always gets the short name. If any test
                ' throws, aNomL stays "-".
                If Mid(strVecPlu, 22, 1) = "1" Or Mid(strVecPlu, 30, 1) = "1" Or Mid(strVecPlu, 40, 1) = "1" Or Mid(davCat(intZ)("aVec"), 41, 1) = "1" Or Mid(strPluX, 1, 3) = "888" Then
                    davCdx3(intI)("aNomL") = strNomCX
                Else
                    davCdx3(intI)("aNomL") = strNomLX
                End If
            Catch ex As Exception

            End Try
            If Val(mNot) > 1 Then
                Try
                    ' Format "##0" shows the summed quantity without decimals, so 12.00 is shown
                    ' as "12".
                    davCdx3(intI)("aCan2") = Format(davCdx3(intI)("aCan"), "##0").ToString
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    Private Sub Cargar_DatosCliente()
        ' Only mCre values 0 and 1 load customer lines; other values leave the lists untouched.
        ' When mCre is 0, lines are added only if mTel is above 0.
        Select Case mCre
            Case 0
                If mTel > 0 Then
                    Asignar_DatosTel()
                End If
            Case 1
                If mTel > 0 Then
                    Asignar_DatosTel()
                Else
                    ' With mVecPdv position 8 set, a credit account without mTel shows only
                    ' strNomCli. Otherwise it shows up to five fields, strNomCli through
                    ' strTelCli.
                    If Mid(mVecPdv, 8, 1) = "1" Then
                        intMax = 1
                    Else
                        intMax = 5
                    End If
                    Asignar_CliGrl()
                End If
        End Select
    End Sub

    Private Sub Asignar_DatosTel()
        intMax = 5
        Asignar_CliGrl()
        ' Asignar_GridCli is called here with an empty strDesCli, so one blank row always sits
        ' between the general fields and the four extra lines.
        strDesCli = ""
        Asignar_GridCli()
        For intC = 1 To 4
            Select Case intC
                Case 1
                    strDesCli = strLin1Cli
                Case 2
                    strDesCli = strLin2Cli
                Case 3
                    strDesCli = strLin3Cli
                Case 4
                    strDesCli = strLin4Cli
            End Select
            If strDesCli <> "" Then
                Asignar_GridCli()
            End If
        Next intC
    End Sub

    Private Sub Asignar_CliGrl()
        ' Blank fields are skipped, so the list can be shorter than intMax. intMax must be 1 to 5,
        ' because a larger value would repeat the last strDesCli.
        For intC = 1 To intMax
            Select Case intC
                Case 1
                    strDesCli = strNomCli
                Case 2
                    strDesCli = strDomCli
                Case 3
                    strDesCli = strColCli
                Case 4
                    strDesCli = strCiuCli
                Case 5
                    strDesCli = strTelCli
            End Select
            If strDesCli <> "" Then
                Asignar_GridCli()
            End If
        Next intC
    End Sub

    ''' <summary>
    ''' Adds one row from strDes and strTot to davIva2; any failure leaves the view without the row.
    ''' </summary>
    Private Sub Asignar_GridIva()
        Try
            'agregar nuevo renglon 
            With davIva2.AddNew
                .BeginEdit()
                .Item("aDes") = strDes
                .Item("aTot") = strTot
                .EndEdit()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds strDesFir as one row of davFir; failures are ignored.
    ''' </summary>
    Private Sub Asignar_GridFirma()
        Try
            'agregar nuevo renglon 
            With davFir.AddNew
                .BeginEdit()
                .Item("aDes") = strDesFir
                .EndEdit()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same text goes to both mdatCli and davCli. The two Try blocks are separate, so a failure
    ''' on one does not stop the other.
    ''' </summary>
    Private Sub Asignar_GridCli()
        Try
            Dim ren As DataRow
            ren = mdatCli.NewRow()
            ren("aDes") = strDesCli
            mdatCli.Rows.Add(ren)
        Catch ex As Exception

        End Try
        Try
            'agregar nuevo renglon 
            With davCli.AddNew
                .BeginEdit()
                .Item("aDes") = strDesCli
                .EndEdit()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The loop count comes from davNot, but the rows are styled in grdCdx. Rows that do not exist
    ''' hit the catch blocks.
    ''' </summary>
    Private Sub Asignar_colorAmarillo()
        grdCdx.ClearSelection()
        For intI = 0 To davNot.Count - 1
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                ' A row whose Vod cannot be read is treated as ".", so it is never painted yellow.
                strVodX = "."
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strNomCX = grdCdx.Rows(intI).Cells("Nomcx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                mVecPlu = StrDup(200, "0")
            End Try
            If strVodX = "V" Then
                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
            Else
                ' MistyRose marks rows with Vec position 25 set whose Nomcx starts with ".". Every
                ' other non-"V" row alternates by index, so row 0 is White, row 1 is WhiteSmoke,
                ' and row 2 is White again.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Select Case Mid(strNomCX, 1, 1)
                        Case "."
                            Try
                                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.MistyRose
                            Catch ex As Exception

                            End Try
                        Case Else
                            Try
                                Select Case intI Mod 2
                                    Case 0
                                        grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.White
                                    Case Else
                                        grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                                End Select
                                grdCdx.ClearSelection()
                            Catch ex As Exception

                            End Try
                    End Select
                Else
                    Try
                        Select Case intI Mod 2
                            Case 0
                                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.White
                            Case Else
                                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                        End Select
                        grdCdx.ClearSelection()
                    Catch ex As Exception

                    End Try
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends strDes and strTot as one row of mdatProSug; errors are ignored.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Try
            Dim ren As DataRow
            ren = mdatProSug.NewRow()
            ren("aDes") = strDes
            ren("aTot") = strTot
            mdatProSug.Rows.Add(ren)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnTabIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabIni.Click
        Beep()
        bolNotSep = False
        ' The order buttons are re-enabled before the checks, so they stay enabled even when a
        ' message blocks the board change.
        ActivarInactivar_BotonesOrd(True)
        ' The checks run in this order, and only the first match shows its message. The home board
        ' loads only when none applies.
        If (bolCmbCub = True Or bolCmbCubPro = True) AndAlso bolCmbCubFin = False Then
            Exhibir_MsgCmbCub()
            Me.ActiveControl = txtSku
            txtSku.Focus()
        ElseIf btn88910 = True Then
            Msg_DebeCobrar()
        ElseIf bolCmb = True Or bolCmbMac = True Then
            Exhibir_MsgTerminarCmb()
        ElseIf intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
        Else
            Boton_Inicial()
        End If
    End Sub

    Private Sub Boton_Inicial()
        Try
            ' A failed connection check is ignored, and the board still reloads.
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        bolPago = False
        ' The current board key is saved in strUltTab and strCveTab is switched to mTabIni before
        ' Cargar_NuevoTablero runs.
        strUltTab = strCveTab
        strCveTab = mTabIni
        Cargar_NuevoTablero()
        fraTeclado.Visible = False
        grdCdx.Visible = True
        grdCdx2.Visible = False
        fraTotPagos.Visible = False
        ' The notes panel appears only when mVecPos position 68 is set and there is more than one
        ' note.
        If Mid(mVecPos, 68, 1) = "1" Then
            If mNot > 1 Then
                fraNotas.Visible = True
            End If
        End If
        lblSelPlu.Text = "SELECCIONAR PLU"
        lblTitTot.Text = "TOTAL"
        lblTitTot.BackColor = Color.White
        lblTot.BackColor = Color.White
        lblTitTot.ForeColor = Color.Black
        lblTot.ForeColor = Color.Black
        Windows.Forms.Cursor.Current = Cursors.Default
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub btnTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTotal.Click
        Leer_CtaAbi()
        ' When Leer_CtaAbi leaves strStaAbi as "1", the account is deactivated and the form closes
        ' without totalling.
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
        Else
            ActivarInactivar_BotonesOrd(False)
            If (bolCmbCub = True Or bolCmbCubPro = True) AndAlso bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
            ElseIf btn88910 = True Then
                Msg_DebeCobrar()
            Else
                ' Btn_Total runs when the second grid is hidden or the keypad is showing;
                ' otherwise the click does nothing beyond the checks.
                If grdCdx2.Visible = False Then
                    Btn_Total()
                ElseIf fraTeclado.Visible = True Then
                    Btn_Total()
                End If
                ' PLU 88910 buttons are hidden unless mVecEmp position 122 is set.
                If Mid(mVecEmp, 122, 1) <> "1" Then
                    Verificar_PluEspecial()
                End If
            End If
        End If
    End Sub

    Private Sub Verificar_PluEspecial()
        ' Scans the 50 board slots 0 to 49 of davTab. Slot i maps to button intB(i + 1), so a PLU
        ' "88910" in davTab(4) hides intB(5). Missing rows read as "" and hide nothing.
        intI = 0
        Do
            Try
                strPluXA = davTab(intI)("aPlu")
            Catch ex As Exception
                strPluXA = ""
            End Try
            If strPluXA = "88910" Then
                intB(intI + 1).Visible = False
            End If
            intI += 1
        Loop Until intI > 49
    End Sub

    Private Sub Btn_Total()
        mMasOpc = 0
        Asignar_Imp2()
        ' Each check that fails shows a "NO AUTORIZADO" message and clears bolPago. The tests are:
        ' a payment board must exist, mVecEmp position 65 must be off, no bolCmb or bolCmbMac may
        ' be active, and mVecEmp position 5 must allow charging.
        If mTabPag = "" Then
            mMsg1 = "No tiene asignado tablero de pagos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
        Else
            If Mid(mVecEmp, 65, 1) = "1" Then
                Exhibir_MsgSoloAutParaOrdenar()
            ElseIf bolCmb = True Or bolCmbMac = True Then
                Exhibir_MsgTerminarCmb()
            Else
                If Mid(mVecEmp, 5, 1) <> "1" Then
                    mMsg1 = "No está autorizado para cobrar"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    bolPago = False
                Else
                    ' With mVecPos position 36 set, any mdecTotPag above 0 from Verificar_PdvRep
                    ' forces exact cash. The Exit Sub also skips the focus reset at the end.
                    If Mid(mVecPos, 36, 1) = "1" Then
                        Verificar_PdvRep()
                        If mdecTotPag > 0 Then
                            mMsg1 = "Debe pagar con Efectivo exacto"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            bolPago = False
                            Exit Sub
                        End If
                    End If
                    ' These three flags are cleared before every attempt to total.
                    bol943 = False
                    bol94 = False
                    bol929 = False
                    If intSta97 = 1 Then
                        Exhibir_MsgEntEfeCobrar()
                    Else
                        ' Val stops at the first character it cannot read, so "1,250.00" gives 1,
                        ' and text starting with a non-digit gives 0: the kiosk's "$120.00" loses its "$" first.
                        If Val(Replace(lblTot.Text, "$", "")) = 0 Then
                            mMsg1 = "Debe registrar plus"
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            bolPago = False
                            ' The buttons disabled by btnTotal_Click are re-enabled only on the
                            ' zero-total path.
                            ActivarInactivar_BotonesOrd(True)
                        Else
                            mBolStaImp = False
                            Boton_Total()
                        End If
                        Me.ActiveControl = txtSku
                        txtSku.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Boton_Total()
        Try
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
        Else
            ' With the keypad hidden, the total is processed directly. A credit account with no
            ' mTel first shows the credit message with mintMsgAut = 1.
            Select Case fraTeclado.Visible
                Case True
                Case Else
                    If mCre = 1 And mTel = 0 Then
                        mMsg1 = "Cuenta asignada a crédito " & " " & mCli
                        mMsg1Aut = "OPERACION  A  CREDITO"
                        mintMsgAut = 1
                        Exhibir_Mensaje()
                    End If
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    Proceso_Total()
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
            End Select
            Try
                ' The labels are converted implicitly; text that cannot be converted gives 0
                ' instead of an error.
                decTotCta = lblTot.Text
            Catch ex As Exception
                decTotCta = 0
            End Try
            Try
                decTotDeb = lblTotDeb.Text
            Catch ex As Exception
                decTotDeb = 0
            End Try

            ' In dollar mode, the debit is divided by the exchange rate. For example, 200 with
            ' mdecTc 20 puts "10.00" in txtCve. If the division throws, the undivided amount is
            ' used.
            Select Case bolDlls
                Case False
                    decTem = decTotDeb
                Case True
                    Try
                        decTem = decTotDeb / mdecTc
                    Catch ex As Exception
                        decTem = decTotDeb
                    End Try
            End Select
            txtCve.Text = Format(decTem, "##0.00").ToString
        End If
    End Sub

#Region " Controles "

#End Region

End Class
