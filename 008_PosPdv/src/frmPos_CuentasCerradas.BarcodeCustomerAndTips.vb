' Builds the data behind a closed-account receipt. It totals sold items into classes, builds a
' barcode or QR code for the ticket, and reads customer and POS settings from SQL Server. It also
' fills the data views for card, certificate, points, tip and tax lines, and turns the total into
' words. Single characters of the settings strings mVecPos and mVecPdv, read with Mid, switch
' features on: for example position 5 for classes, 8 for barcodes, 66 for English labels and 62
' for tax-included prices. Leer_Pos must run first because it loads mVecPos, and
' Calcular_TotalesClasif must run before Asignar_Clasificacion because it fills the totals that
' method reads.
Imports System.Data.SqlClient

Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    Private Sub Asignar_Clasificacion()

        ' Position 5 of mVecPos turns on the class summary, which reads decTotSup and decTotCla as
        ' left by Calcular_TotalesClasif.
        If Mid(mVecPos, 5, 1) = "1" Then 'Hay Clasificacion 
            decTotClasif = 0 : intS = 1

            ' Sums the eight group totals into decTotClasif, which is the denominator for every
            ' class percentage below.
            Do
                Try
                    intPSup = CInt(Mid(mVecSup, intS, 1))
                Catch ex As Exception
                    intPSup = 4
                End Try
                intK = intPSup + 1

                decTotClasif = decTotClasif + decTotSup(intS)
                intS = intS + 1
            Loop Until intS > 8

            intK = 1
            ' Walks classes 1 to 5 and selects entry intK-1 of cmbTipo so its text labels the row,
            ' so the combo must list the classes in that order.
            Do
                cmbTipo.SelectedIndex = intK - 1
                Try
                    ' Share of this class in the overall total, e.g. 25.00 of 100.00 gives 0.25,
                    ' shown as 25.0%; if the division fails the share is set to 0.
                    decPor = decTotCla(intK) / decTotClasif
                Catch ex As Exception
                    decPor = 0
                End Try
                strPor = Format(decPor, "#0.0%").ToString
                strTot = Format(decTotCla(intK), "##0.00").ToString

                ' Only classes with sales get a row, so classes with no sales never appear in the
                ' summary.
                If decTotCla(intK) > 0 Then
                    Try
                        With davCla.AddNew
                            .BeginEdit()
                            .Item("aDes") = cmbTipo.SelectedItem
                            .Item("aTot") = strTot
                            .Item("aPor") = strPor
                            .EndEdit()
                        End With
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If
                intK = intK + 1
            Loop Until intK > 5
        End If

    End Sub

    Private Sub Calcular_TotalesClasif()

        ' Group and class accumulators are zeroed first because they are form-level and would
        ' otherwise add to the previous call.
        For intI = 1 To 8
            decTotSup(intI) = 0
        Next intI
        For intI = 1 To 5
            decTotCla(intI) = 0
        Next intI
        ' Each detail line not marked "V" in aVod adds its aExt2 amount to the group given by the
        ' first character of its aPlu code, e.g. PLU "305" with 12.50 adds 12.50 to decTotSup(3);
        ' missing fields read as not voided, empty code and zero amount.
        For intI = 0 To davCdx.Count - 1
            Try
                strVodX = davCdx.Item(intI).Item("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            If strVodX <> "V" Then
                Try
                    strPluS = davCdx.Item(intI).Item("aPlu")
                Catch ex As Exception
                    strPluS = ""
                End Try

                Try
                    decExtS = davCdx.Item(intI).Item("aExt2")
                Catch ex As Exception
                    decExtS = 0
                End Try

                Try
                    ' An empty or non-numeric first character makes the conversion fail, and the
                    ' line is then booked to group 8.
                    intS = Mid(strPluS, 1, 1)
                Catch ex As Exception
                    intS = 8
                End Try

                decTotSup(intS) = decTotSup(intS) + decExtS

            End If
        Next intI

        ' mVecSup maps the eight groups to classes: digit d at position s sends group s to class
        ' d+1, and a bad character sends it to class 5. E.g. "01200000" puts group 2 in class 2,
        ' group 3 in class 3 and the rest in class 1. Digits from 0 to 4 keep the class within 1
        ' to 5.
        For intS = 1 To 8
            Try
                intPSup = CInt(Mid(mVecSup, intS, 1))
            Catch ex As Exception
                intPSup = 4
            End Try
            intK = intPSup + 1
            decTotCla(intK) = decTotCla(intK) + decTotSup(intS)
        Next intS

    End Sub

    Private Sub Crear_CodigoBarra()

        'Proceso para leer el Codigo de Barras
        If Mid(mVecPos, 8, 1) = "1" Then
            ' The code is branch mSuc, then folio, then the sale date as six MMddyy digits, then
            ' the check digit intDig. Folio and date are set before Calcular_DigVer is called.
            strFoln = mstrFolio
            strFecn = Format(datFec, "MMddyy").ToString
            Calcular_DigVer()
            strCodBar = mSuc & strFoln & strFecn & intDig.ToString
            mCodBar = strCodBar
            Leer_CodBar()

            ' Position 75 chooses a QR image over a linear barcode, and in both cases
            ' Cargar_Imagen then loads the generated picture.
            If Mid(mVecPos, 75, 1) = "1" Then
                Crear_QrImage(mCodBar)
            Else
                Crear_CodigoDeBarra()
            End If

            Cargar_Imagen()

        Else
            ' With barcodes off, mCodBar is emptied before Leer_CodBar, so a code from an earlier
            ' ticket is not carried over.
            mCodBar = ""
            Leer_CodBar()
        End If

    End Sub


    Private Sub Leer_CliGrl()

        Try

            ' The dataset is cleared first so that Fill does not add rows to those of an earlier
            ' call, and the view is then rebound to the refilled table.
            dasCli.Clear()
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * " & _
                     "FROM vwCliGrl " & _
                     "WHERE aDes = " & PreparaStr("xxx")
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)

            dapCli.Fill(dasCli, "tabCli")
            davCli = New DataView
            davCli = dasCli.Tables("tabCli").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Finally closes and disposes the connection and adapter whether or not the fill
            ' worked. Errors only show a message box, so callers go on with whatever the view
            ' holds.
            dapCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

#Region "Lectura de Cliente"
    Private Sub Leer_Cliente()
        'lee registro de tabla Cli
        Try
            ' Defaults are set before the query, so a missing customer leaves blank lines, 100 "0"
            ' flags in mVecCli and bolExiste False.
            bolExiste = False
            strNomCli = "" : strDomCli = "" : strColCli = "" : strCiuCli = "" : strCpCli = ""
            mVecCli = StrDup(100, "0")
            strLin1Cli = "" : strLin2Cli = "" : strLIn3Cli = "" : strLin4Cli = ""
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            strCli = "SELECT * " & _
                     "FROM PdvCli " & _
                     "WHERE PdvCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            ' The customer key mCli is passed as a parameter, and concatenating "" turns Nothing
            ' into an empty string.
            cmdCli.Parameters.AddWithValue("@Cve", mCli & "")
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", mCli & "")
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    'Mover datos del reader al registro de trabajo 
                    Try
                        ' Columns are read by position (1 to 5, 9 and 11 to 14). A column that
                        ' GetString cannot read gives an empty value instead of stopping the read.
                        strNomCli = darCli.GetString(1).Trim
                    Catch ex As Exception
                        strNomCli = ""
                    End Try

                    Try
                        strDomCli = darCli.GetString(2).Trim
                    Catch ex As Exception
                        strDomCli = ""
                    End Try

                    Try
                        strColCli = darCli.GetString(3).Trim
                    Catch ex As Exception
                        strColCli = ""
                    End Try

                    Try
                        strCiuCli = darCli.GetString(4).Trim
                    Catch ex As Exception
                        strCiuCli = ""
                    End Try
                    Try
                        strCpCli = darCli.GetString(5).Trim
                    Catch ex As Exception
                        strCpCli = ""
                    End Try

                    ' The postal code is added to the city line, e.g. "Puebla" and "72000" give
                    ' "Puebla   CP 72000".
                    If strCpCli <> "" Then
                        strCiuCli = strCiuCli & "   CP " & strCpCli
                    End If

                    Try
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try

                    Try
                        strLin1Cli = darCli.GetString(11).Trim
                    Catch ex As Exception
                        strLin1Cli = ""
                    End Try
                    Try
                        strLin2Cli = darCli.GetString(12).Trim
                    Catch ex As Exception
                        strLin2Cli = ""
                    End Try
                    Try
                        strLIn3Cli = darCli.GetString(13).Trim
                    Catch ex As Exception
                        strLIn3Cli = ""
                    End Try
                    Try
                        strLin4Cli = darCli.GetString(14).Trim
                    Catch ex As Exception
                        strLin4Cli = ""
                    End Try

                    bolExiste = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Command, adapter, reader and connection are released in Finally, so the connection
            ' is closed even when the read fails.
            If cmdCli IsNot Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
#End Region

#Region "Cargar Datos de Cliente"
    Private Sub Cargar_DatosCliente()

        ' For cash sales (mCre 0) only deliveries (mTel above 0) ask for address data. Credit
        ' sales (mCre 1) without delivery load the general customer data, using one line if
        ' mVecPdv position 8 is "1" and four lines otherwise. Any other mCre value does nothing.
        Select Case mCre
            Case 0  'contado 
                If mTel > 0 Then
                    'Pide datos de entrega al domicilio
                    Asignar_DatosTel()
                End If

            Case 1  'Credito a socio
                If mTel > 0 Then
                    'Pide datos de entrega al domicilio
                    Asignar_DatosTel()
                Else
                    If Mid(mVecPdv, 8, 1) = "1" Then
                        intMax = 1  'solo nombre de credito contado 
                    Else
                        intMax = 4
                    End If
                    Asignar_CliGrl()  'asigna datos generales del cliente a la dataview 
                End If

        End Select

    End Sub
#End Region

#Region "OBTENER TOTAL DE TARJETAS DE CREDITO"
    Private Sub Exhibir_davTcr()

        Try
            ' Same reload pattern as the customer view; the card-total rows are added to davTcr
            ' later.
            dasTcr.Clear()
            cnnBDTcr.ConnectionString = modstrcnnBDPdv
            cnnBDTcr.Open()
            strTcr = "SELECT * " & _
                     "FROM vwTarjCre " & _
                     "WHERE aDes = " & PreparaStr("xxx")
            dapTcr.SelectCommand = New SqlCommand(strTcr, cnnBDTcr)

            dapTcr.Fill(dasTcr, "tabTcr")
            davTcr = New DataView
            davTcr = dasTcr.Tables("tabTcr").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTcr.Dispose()
            cnnBDTcr.Close()
            cnnBDTcr.Dispose()
        End Try

    End Sub
#End Region

#Region "OBTENER TOTAL DE SALIDA PARA CERRAR"
    Private Sub Exhibir_davSalCer()

        Try
            ' Reloads the certificate view, and Asignar_SalCert then appends rows to it.
            dasSalcer.Clear()
            cnnBDSalCer.ConnectionString = modstrcnnBDPdv
            cnnBDSalCer.Open()
            strSalcer = "SELECT * " & _
                        "FROM vwSalCert " & _
                        "WHERE aDes = " & PreparaStr("xxx")
            dapSalcer.SelectCommand = New SqlCommand(strSalcer, cnnBDSalCer)

            dapSalcer.Fill(dasSalcer, "tabSalCer")
            davSalcer = New DataView
            davSalcer = dasSalcer.Tables("tabSalCer").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapSalcer.Dispose()
            cnnBDSalCer.Close()
            cnnBDSalCer.Dispose()
        End Try

    End Sub
#End Region

#Region "OBTENER TOTAL DE SALIDA DE PUNTOS"
    Private Sub Exhibir_davSalPun()
        Try
            ' Reloads the points view, and Asignar_SalPun then appends rows to it.
            dasSalPun.Clear()
            cnnBDPun.ConnectionString = modstrcnnBDPdv
            cnnBDPun.Open()
            strSalPun = "SELECT * " & _
                        "FROM vwSalPun " & _
                        "WHERE aDes = " & PreparaStr("xxx")
            dapSalPun.SelectCommand = New SqlCommand(strSalPun, cnnBDPun)

            dapSalPun.Fill(dasSalPun, "tabSalPun")
            davSalPun = New DataView
            davSalPun = dasSalPun.Tables("tabSalPun").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapSalPun.Dispose()
            cnnBDPun.Close()
            cnnBDPun.Dispose()
        End Try

    End Sub
#End Region

#Region "ASIGNAR EL VALOR DE LA PROPINA"
    Private Sub Exhibir_Propina()

        Try
            dasPro.Clear()
            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()

            ' The query text strPro is not built here and must be set before this call.
            dapPro.SelectCommand = New SqlCommand(strPro, cnnBDPro)

            dapPro.Fill(dasPro, "tabPro")
            davPro = New DataView
            davPro = dasPro.Tables("tabPro").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPro.Dispose()
            cnnBDPro.Close()
            cnnBDPro.Dispose()
        End Try

    End Sub

    Private Sub Asigna_propina()

        ' A tip row is added only when mdecPro is positive; mVecPos position 66 labels it "Tip"
        ' instead of "Propina".
        If mdecPro > 0 Then
            Try
                With davPro.AddNew
                    .BeginEdit()
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            .Item("aNomL") = "Tip"
                        Case Else
                            .Item("aNomL") = "Propina"
                    End Select

                    .Item("aPro") = mdecPro
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Appends one certificate row from strDes and decImp, both set by the caller; any error is
    ''' ignored and no row is added.
    ''' </summary>
    Private Sub Asignar_SalCert()

        Try
            With davSalcer.AddNew
                .BeginEdit()
                .Item("aDes") = strDes
                .Item("aImp") = decImp
                .EndEdit()
            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same as the certificate row, but the amount comes as the text in strImpY.
    ''' </summary>
    Private Sub Asignar_SalPunt()

        Try
            With davSalPun.AddNew
                .BeginEdit()
                .Item("aDes") = strDes
                .Item("aImp") = strImpY
                .EndEdit()
            End With
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cargar_Iva()

        ' The tax view is loaded before its label is chosen: "TAX" when position 66 is "1", "IVA"
        ' otherwise.
        Carga_VistaIva()
        Select Case Mid(mVecPos, 66, 1)
            Case "1"
                strDes = "TAX"
            Case Else
                strDes = "IVA"
        End Select
        ' With no tax amount, position 62 treats the total as tax-included: 116.00 at a rate of 16
        ' gives a subtotal of 100.00 and tax of 16.00. Otherwise mVecPdv position 38 takes the tax
        ' from decIva, and with neither flag the tax text stays empty.
        If mdecIva = 0 Then
            strTot = ""

            If Mid(mVecPos, 62, 1) = "1" Then
                'SE ANADE AVERIGUACION DE EXENTOS
                decSub62 = mdecTot / (1 + (mPorIva / 100))
                decSub62 = Math.Round(decSub62, 2)
                mdecSub = decSub62
                decIva62 = mdecTot - decSub62
                strTot = Format(decIva62, "##0.00").ToString
            ElseIf Mid(mVecPdv, 38, 1) = "1" Then
                mdecIva = decIva
                strTot = Format(mdecIva, "##0.00").ToString

            End If
        Else
            ' When tax exists, the subtotal is rebuilt as the sum of aExt over the detail lines.
            mdecSub = 0
            For intI = 0 To modDataView.Count - 1
                Try
                    mdecSub = mdecSub + davCdx.Item(intI).Item("aExt")
                Catch ex As Exception
                End Try
            Next intI
            strTot = Format(mdecIva, "##0.00").ToString
        End If
        ' Asignar_GridIva fills davIva2, which is then exposed as modDataViewIva.
        Asignar_GridIva()
        modDataViewIva = davIva2

    End Sub

#Region "Lectura de tabla de POS"
    Private Sub Leer_Pos()

        Try
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * " & _
                    "FROM PdvPos " & _
                    "WHERE PdvPos_Cve = @Cve"
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            cmdPos.Parameters.AddWithValue("@Cve", mPos & "")
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand.Parameters.AddWithValue("@Cve", mPos & "")
            darPos = cmdPos.ExecuteReader
            ' If no POS row is found, mVecPos keeps its earlier value. An unreadable column 4
            ' gives 200 "0" characters, which turns every flag off.
            If darPos.HasRows Then
                If darPos.Read Then
                    'Mover datos del reader al registro de trabajo 
                    Try
                        mVecPos = darPos.GetString(4)
                    Catch ex As Exception
                        mVecPos = StrDup(200, "0")
                    End Try

                    Try
                        strNomComPos = darPos.GetString(6).Trim
                    Catch ex As Exception
                        strNomComPos = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPos IsNot Nothing Then cmdPos.Dispose()
            dapPos.Dispose()
            If darPos IsNot Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub
#End Region

    Private Sub Convertir_ImporteAtexto()

        ' decTotTot is written out in words with currency "P", and the converter's result then
        ' gets " M.N.)" appended.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImpTxt = claImpTxt.Clase_StrImporte
        modImpTxt = modImpTxt & " M.N.)"

    End Sub

End Class
