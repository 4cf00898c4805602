' Computes the current note's totals, tax, discount share and payment breakdowns, and writes
' consumption, certificate, points and folio records to the database. Results travel through
' shared form fields rather than return values: Calcular_TotalNota leaves mdecTotCta,
' Calcular_TotalPagos leaves dec94 and the other per-prefix totals, and Calcular_TotalesCalc
' divides one by the other. Line loops read grdCdx rows by the same index used for davCdx, so the
' grid and the view are expected to stay aligned row for row. Mid(mVecPdv, 38, 1) chooses per-line
' tax ("1") or tax backed out of a gross total ("0").
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ZXing
Imports System.Drawing.Imaging
Imports m3rcurio
Partial Public Class frmPos_Ordenar_K

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only in per-line tax mode and adds up tax for non-voided lines of note mNumNota. For
    ''' example, Ext2 of 100 with decPorDsc -0.1 becomes 90, and table "1" gives 90 × 0.16 = 14.4.
    ''' </summary>
    Private Sub Calcular_IvaNota()
        If Mid(mVecPdv, 38, 1) = "1" Then
            mdecIva = 0
            For intI = 0 To davCdx.Count - 1
                If (mNumNota = davCdx(intI)("aNot") And davCdx(intI)("aVod") <> "V") Then
                    Try
                        ' A line without a readable aTabIva is treated as table "0", meaning no
                        ' tax.
                        strTabIva = davCdx(intI)("aTabIva")
                    Catch ex As Exception
                        strTabIva = "0"
                    End Try
                    ' Any other table code leaves decPorIva as it was for the previous line or
                    ' call.
                    Select Case strTabIva
                        Case "0"
                            decPorIva = 0
                        Case "1"
                            decPorIva = 16
                    End Select
                    Try
                        decSubX = grdCdx.Rows(intI).Cells("Ext2").Value
                    Catch ex As Exception
                        decSubX = 0
                    End Try
                    ' decPorDsc is stored negative by Calcular_TotalesCalc, so this scales the
                    ' line down by its share of the discount.
                    decSubX = decSubX * (1 + decPorDsc)
                    Try
                        decIva = decSubX * (decPorIva / 100)
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    ' Each line's tax is rounded to 4 decimals before it is summed, so the total
                    ' is a sum of rounded values.
                    decIva = Math.Round(decIva, 4)
                    mdecIva += decIva
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opens and disposes its own connection around the insert. The ticket is the folio zero-padded
    ''' to 8 characters, for example 123 becomes "00000123".
    ''' </summary>
    Private Sub Registrar_Consumo()
        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()
        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
        Try
            ' A folio longer than 8 digits gives StrDup a negative count, which throws, so strTkt
            ' is left empty.
            strTkt = StrDup(8 - Len(intFolTkt.ToString.Trim), "0") & intFolTkt.ToString.Trim
        Catch ex As Exception
            strTkt = ""
        End Try
        ' The positional VALUES list must follow the table's column order: client, folio,
        ' timestamp, amount, padded ticket.
        strCta = "INSERT INTO PdvCon VALUES (" & PreparaStr(mCli) & "," & PreparaStr(intFolTkt) & "," & PreparaStr(strFechaG) & "," & PreparaStr(decImpCon) & "," & PreparaStr(strTkt) & ")"
        dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        strMsgLog = "Registrar_Consumo: " & strCta
        Actualiza_datos2()
        cnnBDCta.Close()
        cnnBDCta.Dispose()
    End Sub
    ''' <summary>
    ''' Removes every consumption row stamped at or before datFecCon. The yyyyMMdd HH:mm:ss text
    ''' sorts in time order, so the string comparison works as a date comparison. Unlike
    ''' Registrar_Consumo, it does not open cnnBDCta here.
    ''' </summary>
    Private Sub Borrar_Consumo()
        strFechaG = Format(datFecCon, "yyyyMMdd HH:mm:ss").ToString
        strCta = "DELETE PdvCon WHERE PdvCon_Fec <= " & PreparaStr(strFechaG)
        dapCta.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' In mode "0" the payment total includes tax. For example, decTotCta 126, dec94 -10 and
    ''' mPorIva 16 give 116, a subtotal of 100 and tax of 16. Mode "1" takes the totals accumulated
    ''' line by line instead.
    ''' </summary>
    Private Sub Calcular_CtaSubCalc()
        Select Case Mid(mVecPdv, 38, 1)
            Case "0"
                decDscCalc = Math.Abs(dec94)
                decTem = decTotCta - decDscCalc
                decSubCalc = Math.Round(decTem / (1 + (mPorIva / 100)), 4)
                decIvaCalc = Math.Round(decTem - decSubCalc, 4)
            Case "1"
                ' Calcular_TotalesCalc resets decTotSubCalc, decTotIvaCalc and decTotDscCalc
                ' before filling them, so repeated calls do not double count.
                Calcular_TotalesCalc()
                decDscCalc = decTotDscCalc
                decSubCalc = decTotSubCalc
                decIvaCalc = decTotIvaCalc
                decIva = decIvaCalc
        End Select
    End Sub
    ''' <summary>
    ''' Turns the "94" payments into a fraction of the note total and then walks the note's
    ''' non-voided lines.
    ''' </summary>
    Private Sub Calcular_TotalesCalc()
        mdecIva = 0
        Try
            ' Decimal division by zero throws when mdecTotCta is 0, which yields no discount.
            decPorDsc = Math.Round(dec94 / mdecTotCta, 4)
        Catch ex As Exception
            decPorDsc = 0
        End Try
        ' Negating the share lets later code multiply by (1 + decPorDsc). For example, dec94 10
        ' over a total of 200 gives 0.05, which becomes -0.05.
        If decPorDsc <> 0 Then
            decPorDsc = -1 * decPorDsc
        End If
        decTotSubCalc = 0
        decTotIvaCalc = 0
        decTotDscCalc = 0
        For intI = 0 To davCdx.Count - 1
            If (mNumNota = davCdx(intI)("aNot") And davCdx(intI)("aVod") <> "V") Then
                Asignar_ValoresNota()
                mdecIva += decIvaX
                ' Lines with strStaMod "1" still add their tax to mdecIva but are left out of the
                ' calculated subtotal, tax and discount totals.
                If strStaMod <> "1" Then
                    Asignar_Calc()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates the certificate header in CerCer only when bolExisteCert is False, then always adds
    ''' one movement to CerCdx with the same timestamp.
    ''' </summary>
    Private Sub Actualizar_Certificado()
        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
        If bolExisteCert = False Then
            strCer = "INSERT INTO CerCer VALUES (" & PreparaStr(mNumCert) & "," & PreparaStr("Certificado") & "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr(0) & "," & PreparaStr("") & ")"
            dapCer.InsertCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
            strDatos = strCer
            Actualiza_DatosCer()
        End If
        ' intCertPago 0 records a charge and 1 records a credit; any other value keeps whatever
        ' decCar and decAbo held before.
        Select Case intCertPago
            Case 0
                decCar = decPagCer
                decAbo = 0
            Case 1
                decCar = 0
                decAbo = decPagCer
        End Select
        strCer = "INSERT INTO CerCdx VALUES (" & PreparaStr(mNumCert) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mSuc) & "," & PreparaStr(mCta) & "," & PreparaStr(mEmp) & "," & PreparaStr(mstrFolio) & "," & PreparaStr(decCar) & "," & PreparaStr(decAbo) & "," & PreparaStr("0") & ")"
        dapCer.InsertCommand = New SqlClient.SqlCommand(strCer, cnnBDCer)
        strDatos = strCer
        Actualiza_DatosCer()
    End Sub
    ''' <summary>
    ''' Posts earned and used points as two separate calls to Actualizar_BDPuntos, each with the
    ''' other amount set to zero, and skips a call whose amount is zero.
    ''' </summary>
    Private Sub Actualizar_Puntos()
        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
        Try
            decCar = decPunPorAcu
        Catch ex As Exception
            decCar = 0
        End Try
        decAbo = 0
        If decCar > 0 Then
            Actualizar_BDPuntos()
        End If
        decCar = 0
        Try
            ' Convert.ToInt32 rounds to the nearest integer and sends halves to the even number,
            ' so 2.5 becomes 2.
            decAbo = Convert.ToInt32(decPunUtil)
        Catch ex As Exception
            decAbo = 0
        End Try
        If decAbo > 0 Then
            Actualizar_BDPuntos()
        End If
        ' A points mail goes out only when flag 118 of mVecPos is "1" and an address is present.
        If Mid(mVecPos, 118, 1) = "1" Then
            If mEmail <> "" Then
                ' The mail reports both movements, so the earned points go back into decCar.
                decCar = decPunPorAcu
                Enviar_EmailPun()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends seven fixed lines to mdatTcr in order: a spacer, two agreement lines, two spacers, a
    ''' signature rule, and a label.
    ''' </summary>
    Private Sub Asignar_EstoyDeAcuerdo()
        For intK = 1 To 7
            Select Case intK
                Case 1
                    strDes = "."
                    Asignar_Tcr()
                Case 2
                    strDes = "     Estoy de acuerdo en pagar el importe"
                    Asignar_Tcr()
                Case 3
                    strDes = "     indicado de acuerdo al contrato."
                    Asignar_Tcr()
                Case 4
                    strDes = "."
                    Asignar_Tcr()
                Case 5
                    strDes = "."
                    Asignar_Tcr()
                Case 6
                    strDes = "_______________________________________"
                    Asignar_Tcr()
                Case 7
                    ' 32 leading spaces place the label under the signature rule.
                    strDes = StrDup(32, " "c) & "FIRMA"
                    Asignar_Tcr()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Appends strDes as one row, and any failure drops the row without notice.
    ''' </summary>
    Private Sub Asignar_Tcr()
        Try
            Dim dr As DataRow = mdatTcr.NewRow
            dr("aDes") = strDes
            mdatTcr.Rows.Add(dr)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds the strDes / decImp pair to mdatSalCer, and a failure drops the row without notice.
    ''' </summary>
    Private Sub Asignar_SalCert()
        Try
            Dim dr As DataRow = mdatSalCer.NewRow
            dr("aDes") = strDes
            dr("aImp") = decImp
            mdatSalCer.Rows.Add(dr)
            mdatSalCer = mdatSalCer
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The amount column gets the text in strImpY, not a number.
    ''' </summary>
    Private Sub Asignar_SalPunt()
        Try
            Dim dr As DataRow = mdatSalPun.NewRow
            dr("aDes") = strDes
            dr("aImp") = strImpY
            mdatSalPun.Rows.Add(dr)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Counts the quantities of non-voided lines whose Modx is "0", and sums Ext2 into decTotSup by
    ''' the first character of Plu. decTotCla is only reset here.
    ''' </summary>
    Private Sub Calcular_Plus()
        ' mdecPlus starts from zero on every call, including when there are no rows.
        mdecPlus = 0
        For intS = 1 To 8
            decTotSup(intS) = 0
        Next
        For intS = 1 To 5
            decTotCla(intS) = 0
        Next
        For intI = 0 To davCdx.Count - 1
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX <> "V" Then
                Try
                    decCan = grdCdx.Rows(intI).Cells("Can2").Value
                Catch ex As Exception
                    ' A missing quantity counts as 1, not 0.
                    decCan = 1
                End Try
                Try
                    strPluS = grdCdx.Rows(intI).Cells("Plu").Value
                Catch ex As Exception
                    strPluS = ""
                End Try
                Try
                    decExtS = grdCdx.Rows(intI).Cells("Ext2").Value
                Catch ex As Exception
                    decExtS = 0
                End Try
                Try
                    strModX = grdCdx.Rows(intI).Cells("Modx").Value
                Catch ex As Exception
                    strModX = "0"
                End Try
                If strModX = "0" Then
                    mdecPlus += decCan
                End If
                Try
                    ' intS is reused as the bucket index. Plu "3..." adds to decTotSup(3), while
                    ' an empty or non-numeric first character fails the conversion and falls back
                    ' to bucket 8.
                    intS = Mid(strPluS, 1, 1)
                Catch ex As Exception
                    intS = 8
                End Try
                decTotSup(intS) += decExtS
            End If
        Next
    End Sub
    ''' <summary>
    ''' The caller must put a single-value query in strFol before calling. The connection is opened
    ''' and disposed here.
    ''' </summary>
    Private Sub Genera_Folio()
        Try
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDFol)
            ' This runs whatever query is in strFol. On failure intFolio is 0, never the previous
            ' folio, and the error is logged.
            intFolio = cmdFol.ExecuteScalar
        Catch ex As Exception
            intFolio = 0
            strMsgLog = "Genera_Folio: " & strFol & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdFol.Dispose()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the folio row with key "0001" and takes its second column as Int32. When no row comes
    ''' back, intFolio keeps its previous value.
    ''' </summary>
    Private Sub Leer_UltFolio()
        Try
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            strFol = "SELECT * FROM PdvFol WHERE PdvFol_Cve = " & PreparaStr("0001")
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(1)
                    Catch ex As Exception
                        ' A non-integer or null second column gives 0.
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            intFolio = 0
            strMsgLog = "Leer_UltFolio: " & strFol & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Totals non-voided grid lines into subtotal, tax and gross, and stores the gross in
    ''' mdecTotCta for later discount calculations.
    ''' </summary>
    Private Sub Calcular_TotalNota()
        decTot = 0
        decSubTot = 0
        decTotIva = 0
        decTotSinEnv = 0
        For intN = 0 To davCdx.Count - 1
            Try
                decExtX = grdCdx.Rows(intN).Cells("Ext2").Value
            Catch ex As Exception
                decExtX = 0
            End Try
            Try
                strVodX = grdCdx.Rows(intN).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                decIvaX = grdCdx.Rows(intN).Cells("Iva").Value
            Catch ex As Exception
                decIvaX = 0
            End Try
            Try
                strStaEnvX = grdCdx.Rows(intN).Cells("StaEnv").Value
            Catch ex As Exception
                strStaEnvX = ""
            End Try
            If strVodX <> "V" Then
                decTotIva += decIvaX
                decSubTot += decExtX
                decTot += decExtX + decIvaX
                ' Lines with StaEnv "s" are left out of decTotSinEnv. For example, lines of 100+16
                ' and 50+8 where the second is "s" give a total of 174 and 116 without it.
                If strStaEnvX <> "s" Then
                    decTotSinEnv += decExtX + decIvaX
                End If
            End If
        Next
        lblTot.Text = Format(decTot, "$#,##0.00").ToString
        ' The total without those lines is shown only when flag 81 of mVecPos is "1".
        If Mid(mVecPos, 81, 1) = "1" Then
            lblTotSinEnv.Text = Format(decTotSinEnv, "#,##0.00").ToString
        Else
            lblTotSinEnv.Text = ""
        End If
        lblSubTot.Text = Format(decSubTot, "#,##0.00").ToString
        lblIva.Text = Format(decTotIva, "#,##0.00").ToString
        lblTotal.Text = Format(decTot, "#,##0.00").ToString
        mdecTotCta = decTot
    End Sub
    ''' <summary>
    ''' Groups the non-voided payment lines in davCdx2 by Plu prefix. Setting CurrentRowIndex on
    ''' each pass leaves the grid on the last row.
    ''' </summary>
    Private Sub Calcular_TotalPagos()
        decTotPag = 0
        decTotDsc = 0
        decTotPro = 0
        decPro929 = 0
        decTotCor = 0
        dec91 = 0
        dec92 = 0
        dec93 = 0
        dec94 = 0
        dec95 = 0
        dec96 = 0
        dec97 = 0
        dec98 = 0
        dec99 = 0
        decProp929 = 0
        decPropTar = 0
        For intI = 0 To davCdx2.Count - 1
            grdCdx2.CurrentRowIndex = intI
            Try
                strVodX = davCdx2(grdCdx2.CurrentRowIndex)("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX <> "V" Then
                Try
                    strPluX = davCdx2(grdCdx2.CurrentRowIndex)("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                ' bol929 and bol94 are only ever set True here, never cleared, and strPlu929 keeps
                ' the last matching code.
                If Mid(strPluX, 1, 3) = "929" Then
                    bol929 = True
                    strPlu929 = strPluX
                End If
                Try
                    decExtX = davCdx2(grdCdx2.CurrentRowIndex)("aExt")
                Catch ex As Exception
                    decExtX = 0
                End Try
                ' "929" and "94" lines do not count as tender. "929" is also kept out of dec92,
                ' and "94" lines also feed dec94, with "941" going into decTotCor and "943" into
                ' decTotDsc.
                If Mid(strPluX, 1, 3) <> "929" And Mid(strPluX, 1, 2) <> "94" Then
                    decTotPag += decExtX
                End If
                Try
                    decProp = davCdx2(grdCdx2.CurrentRowIndex)("aPro")
                Catch ex As Exception
                    decProp = 0
                End Try
                ' The aPro value goes to decProp929 for "929" lines and to decPropTar for all
                ' others, while decTotPro gets both.
                If Mid(strPluX, 1, 3) = "929" Then
                    decProp929 += decProp
                Else
                    decPropTar += decProp
                End If
                decTotPro += decProp
                If Mid(strPluX, 1, 3) = "943" Then
                    decTotDsc += decExtX
                End If
                Select Case Mid(strPluX, 1, 2)
                    Case "91"
                        dec91 += decExtX
                    Case "92"
                        If Mid(strPluX, 1, 3) <> "929" Then
                            dec92 += decExtX
                        End If
                    Case "93"
                        dec93 += decExtX
                    Case "94"
                        dec94 += decExtX
                        bol94 = True
                        If Mid(strPluX, 1, 3) = "941" Then
                            decTotCor += decExtX
                        End If
                    Case "95"
                        dec95 += decExtX
                    Case "96"
                        dec96 += decExtX
                    Case "97"
                        dec97 += decExtX
                    Case "98"
                        dec98 += decExtX
                    Case "99"
                        dec99 += decExtX
                End Select
            End If
        Next
        ' A positive tender total is stored negative, for example 150 becomes -150. A total
        ' already zero or below is left as is.
        If decTotPag > 0 Then
            decTotPag = decTotPag * -1
        End If
        mdecTotPag = decTotPag
        mdecPro = decTotPro
    End Sub
End Class
