' Records certificate and points movements as INSERT statements, builds text rows for printed
' slips in data tables, and totals the order grid and the payment grid. The pieces share
' form-level fields rather than parameters. Calcular_TotalNota and Calcular_TotalPagos reset and
' refill decTot, decTotPag, dec91 to dec99 and the related sums. Exhibir_Totales then combines
' those with decTotCta and the note fields, so the totals routines must run first. The write
' routines expect decCar, decAbo, mNumCert and strFechaG to be set, and hand their SQL text over
' through strDatos and dapCer.InsertCommand.
Imports System.Data.SqlClient
Imports Utilidades.DecodificaEan128
Imports System.Math

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a CerCer header row when bolExisteCert is False, then one or more CerCdx movement
    ''' rows. The single-row branch uses decPagCer and mNumCert as they already stand when this is
    ''' called.
    ''' </summary>
    Private Sub Actualizar_Certificado()
        ' Computed once, so the header and every CerCdx row written in this call carry the same
        ' timestamp.
        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()
        If bolExisteCert = False Then
            ' The header is keyed by mNumCert and stores a string of 100 zeros. It goes to
            ' Actualiza_DatosCer through the adapter's InsertCommand and strDatos.
            strCer = "INSERT INTO CerCer VALUES (" & PreparaStr(mNumCert) & "," & PreparaStr("Certificado") & _
            "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & _
            PreparaStr("") & "," & PreparaStr(StrDup(100, "0")) & _
            "," & PreparaStr(0) & "," & PreparaStr("") & ")"

            dapCer.InsertCommand = New SqlCommand(strCer, cnnBDCer)
            strDatos = strCer
            Actualiza_DatosCer()
        End If

        ' With more than one 95 payment, each 95 payment row is written as a credit of its
        ' absolute amount plus its own aPro amount. When the flag at position 124 of mVecPos is
        ' "1", an email is sent for every such row.
        If int95 > 1 Then
            ' Opened once for the whole loop, because Grabar_Certificado does not open the
            ' connection itself.
            cnnBDCer.ConnectionString = modstrcnnBDCer
            cnnBDCer.Open()

            ' Each column read falls back to "" or 0 on failure, so a missing or null value does
            ' not stop the loop.
            For intI = 0 To davCdx2.Count - 1
                Dim strPluCer As String
                Dim decProCer As Decimal
                Try
                    strPluCer = davCdx2(intI).Item("aPlu")
                Catch ex As Exception
                    strPluCer = ""
                End Try
                Try
                    decProCer = davCdx2(intI).Item("aPro")
                Catch ex As Exception
                    decProCer = 0
                End Try
                ' Rows without the 95 prefix are skipped. mNumCert is overwritten on each matching
                ' row, so afterwards it holds the last one.
                If Mid(strPluCer, 1, 2) = "95" Then
                Try
                    mNumCert = davCdx2(intI).Item("aNomC").Trim()
                Catch ex As Exception
                    mNumCert = ""
                End Try
                Try
                    decPagCer = Math.Abs(davCdx2(intI).Item("aExt"))
                Catch ex As Exception
                    decPagCer = 0
                End Try

                ' Example: aExt = -150 and aPro = 10 give decCar 0 and decAbo 160.
                decCar = 0
                decAbo = decPagCer + decProCer

                Grabar_Certificado()

                If Mid(mVecPos, 124, 1) = "1" Then
                    intEnv = 2
                    Enviar_Email()
                End If
                End If

            Next
            cnnBDCer.Close()
            cnnBDCer.Dispose()

        Else
            ' With mWeb 0, intCertPago 0 puts decPagCer in decCar and intCertPago 1 puts it in
            ' decAbo. mWeb 2 always uses decAbo. For any other values, decCar and decAbo keep what
            ' they held before.
            Select Case mWeb
                Case 0
                    Select Case intCertPago
                        Case 0
                            decCar = decPagCer
                            decAbo = 0
                        Case 1
                            decCar = 0
                            decAbo = decPagCer
                    End Select
                Case 2
                    decCar = 0
                    decAbo = decPagCer
            End Select

            cnnBDCer.ConnectionString = modstrcnnBDCer
            cnnBDCer.Open()

            Grabar_Certificado()

            cnnBDCer.Close()
            cnnBDCer.Dispose()
            ' mEmail is filled through Leer_Certificado only when empty, and the mail is sent only
            ' if an address exists afterwards.
            If Mid(mVecPos, 124, 1) = "1" Then
                If mEmail = "" Then
                    Leer_Certificado()
                End If
                If mEmail <> "" Then
                    intEnv = 2
                    Enviar_Email()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one CerCdx row from mNumCert, strFechaG, mSuc, mCta, mEmp, mstrFolio, decCar and
    ''' decAbo, so all of these must be set first. The caller owns opening and closing cnnBDCer.
    ''' </summary>
    Private Sub Grabar_Certificado()
        strCer = "INSERT INTO CerCdx VALUES (" & PreparaStr(mNumCert) & "," & PreparaStr(strFechaG) & _
        "," & PreparaStr(mSuc) & "," & _
        PreparaStr(mCta) & "," & PreparaStr(mEmp) & _
        "," & PreparaStr(mstrFolio) & "," & PreparaStr(decCar) & _
        "," & PreparaStr(decAbo) & "," & PreparaStr("0") & ")"

        dapCer.InsertCommand = New SqlCommand(strCer, cnnBDCer)

        strDatos = strCer
        Actualiza_DatosCer2()
    End Sub

    ''' <summary>
    ''' Writes decPunPorAcu and decPunUtil as separate Actualizar_BDPuntos rows. When both are
    ''' positive, it writes twice: once with only decCar set and once with only decAbo set.
    ''' </summary>
    Private Sub Actualizar_Puntos()
        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString()
        Try
            decCar = decPunPorAcu
        Catch ex As Exception
            decCar = 0
        End Try
        Try
            ' Convert.ToInt32 rounds half to even, so 12.5 becomes 12 and 13.5 becomes 14.
            decAbo = Convert.ToInt32(decPunUtil)
        Catch ex As Exception
            decAbo = 0
        End Try
        If decCar > 0 Then

            ' Applies only when position 38 of mVecPdv is "0" and position 119 is "1". With
            ' mPorIva 16, 116 becomes 100.00; if the division fails, decCar keeps its value.
            If Mid(mVecPdv, 38, 1) = "0" Then
                If Mid(mVecPdv, 119, 1) = "1" Then
                    Try
                        decCar = decCar / (1 + (mPorIva / 100))
                        decCar = Round(decCar, 2)
                    Catch ex As Exception

                    End Try
                End If
            End If

            ' decAbo is parked and zeroed so the first row carries only decCar, then restored for
            ' the check below.
            decAboA = decAbo
            decAbo = 0
            Actualizar_BDPuntos()
            decAbo = decAboA
        End If
        If decAbo > 0 Then
            ' The same swap in reverse, so the second row carries only decAbo.
            decCarA = decCar
            decCar = 0
            Actualizar_BDPuntos()
            decCar = decCarA
        End If
        ' intEnv 1 selects the points mail, where the certificate path uses 2.
        If Mid(mVecPos, 118, 1) = "1" Then
            If mEmail = "" Then
                Leer_TarjetaPuntos()
            End If
            If mEmail <> "" Then
                intEnv = 1
                Enviar_Email()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Appends seven fixed lines to mdatTcr in order: "." spacers, the agreement text, a signature
    ''' rule and "FIRMA" indented by 32 spaces. The loop and Select only fix that order.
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
                    strDes = StrDup(32, " "c) + "FIRMA"
                    Asignar_Tcr()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Appends strDes as a new aDes row. Any failure is swallowed, and the line is silently
    ''' dropped.
    ''' </summary>
    Private Sub Asignar_Tcr()
        Try
            Dim drngraba As DataRow = mdatTcr.NewRow
            drngraba.Item("aDes") = strDes
            mdatTcr.Rows.Add(drngraba)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as Asignar_Tcr, but also stores decImp in aImp.
    ''' </summary>
    Private Sub Asignar_SalCert()
        Try
            Dim drngraba As DataRow = mdatSalCer.NewRow
            drngraba.Item("aDes") = strDes
            drngraba.Item("aImp") = decImp
            mdatSalCer.Rows.Add(drngraba)
            mdatSalCer = mdatSalCer
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Here aImp takes the string strImpY rather than a number.
    ''' </summary>
    Private Sub Asignar_SalPunt()
        Try
            Dim drngraba As DataRow = mdatSalPun.NewRow
            drngraba.Item("aDes") = strDes
            drngraba.Item("aImp") = strImpY
            mdatSalPun.Rows.Add(drngraba)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Skips rows whose Vod is "V". For the rest, Can2 counts into mdecPlus only when Modx is "0",
    ''' and Ext2 is added to the decTotSup slot picked by the first character of Plu.
    ''' </summary>
    Private Sub Calcular_Plus()
        ' mdecPlus is reset on every pass, so an empty view gives zero.
        mdecPlus = 0

        For intS = 1 To 8
            decTotSup(intS) = 0
        Next
        For intS = 1 To 5
            decTotCla(intS) = 0
        Next
        For intI = 0 To davCdx.Count - 1
            Try
                ' Rows are read from grdCdx by index while the loop is bounded by davCdx.Count, so
                ' the grid and view must list the same rows in the same order.
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try

            If Not strVodX = "V" Then
                Try
                    decCan = grdCdx.Rows(intI).Cells("Can2").Value
                Catch ex As Exception
                    ' A missing quantity counts as one item.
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
                    mdecPlus = mdecPlus + decCan
                End If

                Try
                    ' intS is reused as the slot index. A Plu of "3..." adds to slot 3, while an
                    ' empty or non-numeric first character goes to slot 8.
                    intS = CInt(Mid(strPluS, 1, 1))
                Catch ex As Exception
                    intS = 8
                End Try

                decTotSup(intS) = decTotSup(intS) + decExtS


            End If

        Next
    End Sub

    ''' <summary>
    ''' Runs whatever query strFol holds and stores the scalar in intFolio. On any failure intFolio
    ''' is left unchanged, and the connection is still closed and disposed.
    ''' </summary>
    Private Sub Genera_Folio()
        Try

            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            cmdFol = New SqlCommand(strFol, cnnBDFol)
            intFolio = cmdFol.ExecuteScalar()
        Catch ex As Exception

        Finally
            If Not cmdFol Is Nothing Then cmdFol.Dispose()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the PdvFol row keyed "0001" and takes its second column as an Int32. With no row,
    ''' intFolio is unchanged; a non-Int32 value gives 0. strFol keeps this SELECT afterwards.
    ''' </summary>
    Private Sub Leer_UltFolio()

        Try
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()
            strFol = "SELECT * FROM PdvFol WHERE PdvFol_Cve = " & PreparaStr("0001")
            cmdFol = New SqlCommand(strFol, cnnBDFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(1)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception

        Finally
            ' Cleanup runs even when the open or read fails; the reader is closed only if it was
            ' created.
            If Not cmdFol Is Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sums non-voided rows. Example: rows (Ext2 100, Iva 16, StaEnv "") and (50, 8, "s") give
    ''' decSubTot 150, decTotIva 24, decTot 174 and decTotSinEnv 116.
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

            If Not strVodX = "V" Then

                decTotIva = decTotIva + decIvaX

                decSubTot = decSubTot + decExtX

                decTot = decTot + decExtX + decIvaX

                If Not strStaEnvX = "s" Then
                    decTotSinEnv = decTotSinEnv + decExtX + decIvaX
                End If
            End If
        Next

        lblTot.Text = Format(decTot, "#,##0.00").ToString
        ' The total excluding "s" rows is shown only when position 81 of mVecPos is "1".
        If Mid(mVecPos, 81, 1) = "1" Then
            lblTotSinEnv.Text = Format(decTotSinEnv, "#,##0.00").ToString
        Else
            lblTotSinEnv.Text = ""
        End If
        lblSubTot.Text = Format(decSubTot, "#,##0.00").ToString
        lblIva.Text = Format(decTotIva, "#,##0.00").ToString
        lblTotal.Text = Format(decTot, "#,##0.00").ToString

        ' Later steps read the order total from mdecTotCta.
        mdecTotCta = decTot
    End Sub

    ''' <summary>
    ''' Rebuilds every payment sum from scratch for the non-voided rows of davCdx2.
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
            ' Moves the grid's current row to each index, so the grid ends positioned on the last
            ' row.
            grdCdx2.CurrentRowIndex = intI
            Try
                strVodX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            If Not strVodX = "V" Then
                Try
                    strPluX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPlu")
                Catch ex As Exception
                    strPluX = ""
                End Try
                ' bol929 and bol94 are only ever set here, never cleared.
                If Mid(strPluX, 1, 3) = "929" Then
                    bol929 = True
                    strPlu929 = strPluX
                End If

                Try
                    decExtX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aExt")
                Catch ex As Exception
                    decExtX = 0
                End Try
                ' Rows starting 929 or 94 stay out of decTotPag. The 94 rows are carried in dec94,
                ' which the display adds separately.
                If Not Mid(strPluX, 1, 3) = "929" And Not Mid(strPluX, 1, 2) = "94" Then
                    decTotPag = decTotPag + decExtX
                End If

                Try
                    decProp = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPro")
                Catch ex As Exception
                    decProp = 0
                End Try

                ' aPro goes to decProp929 or decPropTar by prefix, and decTotPro always receives
                ' it.
                If Mid(strPluX, 1, 3) = "929" Then
                    decProp929 = decProp929 + decProp
                Else
                    decPropTar = decPropTar + decProp
                End If
                decTotPro = decTotPro + decProp

                If Mid(strPluX, 1, 3) = "943" Then
                    decTotDsc = decTotDsc + decExtX
                End If

                ' Rows are bucketed by their two-character prefix, except that 929 rows are left
                ' out of dec92. A 941 row also adds to decTotCor, and a 943 row counts in both
                ' decTotDsc and dec94.
                Select Case Mid(strPluX, 1, 2)
                    Case "91"
                        dec91 = dec91 + decExtX
                    Case "92"
                        If Not Mid(strPluX, 1, 3) = "929" Then
                            dec92 = dec92 + decExtX
                        End If
                    Case "93"
                        dec93 = dec93 + decExtX
                    Case "94"
                        dec94 = dec94 + decExtX
                        bol94 = True
                        If Mid(strPluX, 1, 3) = "941" Then
                            decTotCor = decTotCor + decExtX
                        End If
                    Case "95"
                        dec95 = dec95 + decExtX
                    Case "96"
                        dec96 = dec96 + decExtX
                    Case "97"
                        dec97 = dec97 + decExtX
                    Case "98"
                        dec98 = dec98 + decExtX
                    Case "99"
                        dec99 = dec99 + decExtX
                End Select
            End If
        Next

        ' A positive sum is negated, so 250 becomes -250, while a negative sum stays as it is.
        If decTotPag > 0 Then
            decTotPag = -decTotPag
        End If

        mdecTotPag = decTotPag
        mdecPro = decTotPro
    End Sub
    ''' <summary>
    ''' decTotDeb adds the account total, dec94, decPro929, decTotPro and decTotPag. Example: 500 +
    ''' 0 + 0 + 10 - 510 gives 0.
    ''' </summary>
    Private Sub Exhibir_Totales()
        If bolNotSep = False Then
            decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag
            lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
            lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
        End If

        ' When bolNotSep is True, Verificar_IvaNota runs first. If mBtnImpTod is 1 the account
        ' total is used; otherwise mdecTotNota plus mdecIva replaces it.
        If bolNotSep = True Then
            Verificar_IvaNota()
            If mBtnImpTod = 1 Then
                decTotDeb = decTotCta + dec94 + decPro929 + decTotPro + decTotPag
                lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                lblTotCta.Text = Format(decTotCta, "#,##0.00").ToString
            Else
                decTotDeb = mdecTotNota + mdecIva + dec94 + decPro929 + decTotPro + decTotPag
                lblTotPro.Text = Format(mdecPro, "#,##0.00").ToString
                lblTotCta.Text = Format(mdecTotNota + mdecIva, "#,##0.00").ToString
            End If
        End If

        ' The paid label includes dec94, even though decTotPag leaves 94 rows out.
        lblTotPag.Text = Format(decTotPag + dec94, "#,##0.00").ToString
        lblTotDeb.Text = Format(decTotDeb, "#,##0.00").ToString
    End Sub

End Class
