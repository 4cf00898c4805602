' Supports the reprint of closed accounts through form-level fields that its methods share. It
' computes a check digit from a folio and a date, renders a Code 128 barcode or a QR code to one
' fixed image path, and loads that file's bytes into a data row. It fills DataViews from SQL views
' and appends display rows for tax, client lines, classification totals, tips and types. Call
' order matters: an image writer must run before Cargar_Imagen reads the file. Leer_CliGrl must
' create davCli before client rows are added, and Calcular_TotalesClasif and Cargar_VistaTipos
' must run before Asignar_Clasificacion.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Text
Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    Private Sub Calcular_DigVer()
        ' The result goes to intDig. Only the first 12 characters of the folio and date are
        ' weighed, and a missing or non-digit character counts as 0 because Val returns 0 for it.
        strCven = strFoln + strFecn
        intSum = 0
        intK = 0
        ' intK starts at 0, so the weights run 1,3,1,3 and so on: odd positions weigh 1 and even
        ' positions weigh 3.
        For intI = 1 To 12
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
        Next intI
        strSuma = intSum.ToString.Trim
        ' The sum is at most 6*9*1 + 6*9*3 = 216, so it has at most three digits. Example: 7
        ' gives 10, digit 3. Example: 47 gives 4*10+10 = 50, digit 3. Example: 123 gives 130,
        ' digit 7.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = Val(Mid(strSuma, 1, 1)) * 10 + 10
            Case 3
                intSup = Val(Mid(strSuma, 1, 1)) * 100 + Val(Mid(strSuma, 2, 1)) * 10 + 10
        End Select
        ' intSup is always the multiple of ten just above the sum's tens digit, so intDig ranges
        ' from 1 to 10.
        intDig = intSup - intSum
        ' A sum that is already a multiple of ten yields 10 here and is folded to 0. Example: a
        ' sum of 60 gives intSup 70 and digit 10, which becomes 0; a sum of 0 gives intSup 10,
        ' which also becomes 0.
        If intDig = 10 Then intDig = 0
    End Sub

    Private Sub Cargar_Imagen()
        Dim drvFila As DataRowView

        Try
            ' Appends a row with key "1" and an empty image column to davCodBar before the image
            ' bytes are loaded.
            drvFila = davCodBar.AddNew
            drvFila.BeginEdit()
            drvFila("aCve") = "1"
            drvFila("aCodBar") = Nothing
            drvFila.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Try
            ' Takes the first row of tabCodBar as the target for the image. If that fails, the
            ' error is swallowed and dr1 keeps whatever row it held before.
            dr1 = dasCodBar.Tables("tabCodBar").Rows(0)
        Catch ex As Exception
        End Try

        ' Reads the file that Crear_CodigoDeBarra or Crear_QrImage wrote. If the file is missing
        ' or unreadable, the exception is swallowed and aCodBar stays as it was.
        Try
            fs = New FileStream("C:\SierraDocs\Pdv\CodBar.jpg", FileMode.Open)
            br = New BinaryReader(fs)
            Dim Imagen() As Byte
            ReDim Imagen(CInt(fs.Length))
            ' ReadBytes returns a new array of the file's length, so the array sized by ReDim is
            ' replaced.
            Imagen = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1("aCodBar") = Imagen
            br.Close()
            fs.Close()

        Catch ex As Exception
        Finally
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    Private Sub Crear_CodigoDeBarra()
        Dim br As iTextSharp.text.pdf.Barcode128
        ' The old file is deleted before rendering, so a failure leaves no file rather than a
        ' stale image.
        Try : FileSystem.Kill("C:\SierraDocs\Pdv\CodBar.jpg") : Catch ex As Exception : End Try
        Try
            br = New iTextSharp.text.pdf.Barcode128
            ' Sets a Code 128 symbol for mCodBar with a bar height of 40 and an appended checksum.
            ' Any failure is swallowed and leaves no image file.
            br.BarHeight = 40
            br.Code = mCodBar
            br.GenerateChecksum = True
            br.CodeType = iTextSharp.text.pdf.Barcode.CODE128
            Try
                ' The iTextSharp drawing is encoded to PNG through SkiaSharp and then decoded into
                ' a GDI+ Bitmap so it can be saved with System.Drawing.
                Dim cb As Bitmap = New Bitmap(New MemoryStream(br.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
                Dim oImagen As Image
                Dim oGraphic As Graphics
                oImagen = New Bitmap(cb.Width, cb.Height)
                oGraphic = Graphics.FromImage(oImagen)
                ' Painting a white background first and drawing the barcode over it gives the JPEG
                ' an opaque background, since JPEG stores no transparency.
                oGraphic.FillRectangle(Brushes.White, 0, 0, cb.Width, cb.Height)
                oGraphic.DrawImage(cb, 0, 0)
                oGraphic.Dispose()
                cb.Dispose()
                oImagen.Save("C:\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                oImagen.Dispose()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Crear_QrImage(ByVal str As String)
        ' Uses the same path as the barcode, so whichever image was created last is the one
        ' Cargar_Imagen loads.
        Try : FileSystem.Kill("C:\SierraDocs\Pdv\CodBar.jpg") : Catch ex As Exception : End Try
        Try
            Dim qrWriter As New ZXing.BarcodeWriter()
            qrWriter.Format = ZXing.BarcodeFormat.QR_CODE
            qrWriter.Options.Height = 150
            qrWriter.Options.Width = 150
            ' The result is held as Object, so the Save and Dispose calls below are late-bound.
            ' The saved data is PNG-encoded at 150 by 150 pixels.
            Dim qrMatriz As Object = qrWriter.Write(str)

            qrMatriz.Save("C:\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
            qrMatriz.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cargar_Iva()
        ' Rebuilds davIva2 and then appends exactly one tax row labelled TAX or IVA, depending on
        ' position 66 of mVecPos.
        Carga_VistaIva()
        If Mid(mVecPos, 66, 1) = "1" Then strDes = "TAX" Else strDes = "IVA"
        ' When mdecIva is still zero, the tax comes from the selected account row or from decIva.
        ' Otherwise the existing mdecIva is kept and only the subtotal is recomputed.
        If mdecIva = 0 Then
            strTot = ""
            If Mid(mVecPos, 62, 1) = "1" Then
                Try
                    ' Reads the precomputed columns of the davCta row under the grid's current
                    ' cell. A missing cell, row or value becomes 0.
                    decSub62 = davCta(grdCta.CurrentCell.RowIndex)("aSubCalc")
                Catch ex As Exception
                    decSub62 = 0
                End Try
                decSub62 = Round(decSub62, 2)
                mdecSub = decSub62
                Try
                    decDsc = davCta(grdCta.CurrentCell.RowIndex)("aDscCalc")
                Catch ex As Exception
                    decDsc = 0
                End Try
                decDsc = Round(decDsc, 2)
                ' The subtotal includes the discount column. Example: aSubCalc 100.456 rounds to
                ' 100.46, and with aDscCalc 5 this gives mdecSub 105.46.
                mdecSub = decSub62 + decDsc
                Try
                    decIva62 = davCta(grdCta.CurrentCell.RowIndex)("aIvaCalc")
                Catch ex As Exception
                    decIva62 = 0
                End Try
                Try
                    decIeps = davCta(grdCta.CurrentCell.RowIndex)("aIepsCalc")
                Catch ex As Exception
                    decIeps = 0
                End Try
                ' IEPS is added into the tax figure. Example: aIvaCalc 16 plus aIepsCalc 2 sets
                ' mdecIva to 18 and strTot to "18.00".
                decIva62 = decIva62 + decIeps
                mdecIva = decIva62
                strTot = Format(decIva62, "##0.00").ToString
            Else
                ' When neither flag 62 nor flag 38 is set, strTot stays "" and the row shows an
                ' empty total.
                If Mid(mVecPdv, 38, 1) = "1" Then
                    mdecIva = decIva
                    strTot = Format(mdecIva, "##0.00").ToString
                End If
            End If
        Else
            mdecSub = 0
            ' A row whose aExt cannot be added is skipped.
            For intI = 0 To davCdx.Count - 1
                Try
                    mdecSub = mdecSub + davCdx(intI)("aExt")
                Catch ex As Exception
                End Try
            Next intI
            strTot = Format(mdecIva, "##0.00").ToString
        End If
        Asignar_GridIva()
        ' Exposes the tax view through a module-level field so code outside this form can read it.
        modDataViewIva = davIva2
    End Sub

    Private Sub Carga_VistaIva()

        Try
            dasIva2.Clear()
            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            cnnBDIva2.Open()
            ' Loads vwProSug filtered on a fixed aDes value, giving the structure that
            ' Asignar_GridIva appends rows to.
            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapIva2.SelectCommand = New SqlCommand(strIva2, cnnBDIva2)
            dapIva2.Fill(dasIva2, "tabIva2")
            davIva2 = New DataView
            davIva2 = dasIva2.Tables("tabIva2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()
        End Try
    End Sub
    Private Sub Asignar_GridIva()
        Dim drvFila As DataRowView
        Dim drwFila As DataRow

        Try
            drvFila = davIva2.AddNew
            drvFila.BeginEdit()
            drvFila("aDes") = strDes
            drvFila("aTot") = strTot
            drvFila.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub Exhibe_Tpo()

        Try
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")
            ' After a failed load, davTpo keeps its previous view, and that view is still
            ' published to mdavTpo below.
            If dasTpo IsNot Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
        mdavTpo = davTpo
    End Sub
    Private Sub Leer_Cliente()
        Try
            ' Every output is reset before the query, so an unknown client leaves empty strings,
            ' mVecCli as 100 "0" characters and bolExiste False.
            bolExiste = False
            strNomCli = ""
            strDomCli = ""
            strColCli = ""
            strCiuCli = ""
            strCpCli = ""
            mVecCli = StrDup(100, "0")
            strLin1Cli = ""
            strLin2Cli = ""
            strLin3Cli = ""
            strLin4Cli = ""
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            ' Only the first matching row is read. Columns are taken by position: 1 to 5 for name
            ' and address, 9 for mVecCli, and 11 to 14 for the extra lines.
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(mCli)
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        ' GetString throws on a null or non-string column, and each such field
                        ' falls back to "".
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
                    If strCpCli <> "" Then
                        ' Appends the postal code to the city line. Example: city "X" and CP
                        ' "01000" give "X   CP 01000".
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
                        strLin3Cli = darCli.GetString(13).Trim
                    Catch ex As Exception
                        strLin3Cli = ""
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
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    Private Sub Cargar_DatosCliente()
        ' With mCre 0, lines appear only when a phone is set (mTel > 0). With mCre 1 and no phone,
        ' one line (name only) or four appear, depending on position 8 of mVecPdv. Other mCre
        ' values add nothing.
        Select Case mCre
            Case 0
                If mTel > 0 Then
                    Asignar_DatosTel()
                End If
            Case 1
                If mTel > 0 Then
                    Asignar_DatosTel()
                Else
                    If Mid(mVecPdv, 8, 1) = "1" Then intMax = 1 Else intMax = 4
                    Asignar_CliGrl()
                End If
        End Select
    End Sub
    Private Sub Asignar_DatosTel()
        intMax = 4
        Asignar_CliGrl()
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
        ' Walks name, address, colonia and city up to intMax and skips empty values, so at most
        ' intMax rows are added.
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
            End Select
            If strDesCli <> "" Then
                Asignar_GridCli()
            End If
        Next intC
    End Sub
    Private Sub Asignar_GridCli()
        Dim drvFila As DataRowView
        Dim drwFila As DataRow

        Try
            ' Appends to davCli, so Leer_CliGrl must have created the view first.
            drvFila = davCli.AddNew
            drvFila.BeginEdit()
            drvFila("aDes") = strDesCli
            drvFila.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub Leer_CliGrl()

        Try
            dasCli.Clear()
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            ' Loads vwCliGrl filtered on a fixed aDes value. Client lines are then added locally
            ' through Asignar_GridCli.
            strCli = "SELECT * FROM vwCliGrl WHERE aDes = " & PreparaStr("xxx")
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dapCli.Fill(dasCli, "tabCli")
            davCli = New DataView
            davCli = dasCli.Tables("tabCli").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    Private Sub Leer_Clasificacion()

        Try
            dasCla.Clear()
            cnnBDCla.ConnectionString = modstrcnnBDPdv
            cnnBDCla.Open()
            ' Same pattern for vwCla: the view receives the classification rows built in
            ' Asignar_Clasificacion.
            strCla = "SELECT * FROM vwCla WHERE aDes = " & PreparaStr("xxx")
            dapCla.SelectCommand = New SqlCommand(strCla, cnnBDCla)
            dapCla.Fill(dasCla, "tabCla")
            davCla = New DataView
            davCla = dasCla.Tables("tabCla").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCla.Dispose()
            cnnBDCla.Close()
            cnnBDCla.Dispose()
        End Try
    End Sub
    Private Sub Asignar_Clasificacion()
        ' Runs only when position 5 of mVecPos is "1". It expects decTotSup and decTotCla from
        ' Calcular_TotalesClasif.
        If Mid(mVecPos, 5, 1) = "1" Then
            decTotClasif = 0

            intS = 1
            Do
                Try
                    intPSup = Mid(mVecSup, intS, 1)
                Catch ex As Exception
                    intPSup = 4
                End Try
                intK = intPSup + 1
                ' The grand total is the sum of all eight supergroup totals. It is the denominator
                ' for every class percentage.
                decTotClasif = decTotClasif + decTotSup(intS)
                intS = intS + 1
            Loop While intS <= 8
            intK = 1
            Do
                ' The combo item text serves as the class name, so cmbTipo must already hold at
                ' least five items, as Cargar_VistaTipos adds.
                cmbTipo.SelectedIndex = intK - 1
                Try
                    ' Decimal division by a zero grand total throws, so the percentage falls back
                    ' to 0. Example: a class total of 25 out of 200 gives 0.125, shown as "12.5%".
                    decPor = decTotCla(intK) / decTotClasif
                Catch ex As Exception
                    decPor = 0
                End Try
                strPor = Format(decPor, "#0.0%").ToString
                strTot = Format(decTotCla(intK), "##0.00").ToString
                ' Classes with a zero or negative total get no row.
                If decTotCla(intK) > 0 Then
                    Try
                        Dim drvFila As DataRowView
                        drvFila = davCla.AddNew
                        drvFila.BeginEdit()
                        drvFila("aDes") = cmbTipo.SelectedItem
                        drvFila("aTot") = strTot
                        drvFila("aPor") = strPor
                        drvFila.EndEdit()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If
                intK = intK + 1
            Loop While intK <= 5
        End If
    End Sub
    Private Sub Cargar_VistaTipos()
        intI = 0
        ' Always adds five items. A type row that is missing from davTip becomes "", so combo
        ' indexes 0 to 4 exist for Asignar_Clasificacion.
        For intI = 1 To 5
            Try
                cmbTipo.Items.Add(davTip(intI - 1)("aDes"))
            Catch ex As Exception
                cmbTipo.Items.Add("")
            End Try
        Next intI
    End Sub
    Private Sub Cargar_Tipos()
        Try
            dasTip.Clear()
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            ' Loads all rows of vwTip into davTip, which Cargar_VistaTipos reads by position.
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If dasTip IsNot Nothing Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub
    Private Sub Calcular_TotalesClasif()
        ' Clears the eight supergroup totals and the five class totals before accumulating, so
        ' repeated calls do not add onto old figures.
        For intI = 1 To 8
            decTotSup(intI) = 0
        Next intI

        For intI = 1 To 5
            decTotCla(intI) = 0
        Next intI

        For intI = 0 To davCdx.Count - 1
            Try
                strVodX = davCdx(intI)("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            ' Rows whose aVod is "V" are left out of the totals. A row with an unreadable aVod
            ' counts as ".", so it is included.
            If strVodX <> "V" Then
                Try
                    strPluS = davCdx(intI)("aPlu")
                Catch ex As Exception
                    strPluS = ""
                End Try
                Try
                    decExtS = davCdx(intI)("aExt2")
                Catch ex As Exception
                    decExtS = 0
                End Try
                Try
                    ' The first character of aPlu picks the supergroup. An empty or non-numeric
                    ' code throws on conversion and falls into supergroup 8. Example: aPlu "3021"
                    ' with aExt2 45.50 adds 45.50 to decTotSup(3).
                    intS = Mid(strPluS, 1, 1)
                Catch ex As Exception
                    intS = 8
                End Try
                decTotSup(intS) = decTotSup(intS) + decExtS
            End If
        Next intI
        intS = 1
        Do
            Try
                ' Position s of mVecSup gives supergroup s's class as a digit, stored 1-based
                ' through the +1. Example: with mVecSup "01234000", supergroup 3 reads "2" and
                ' goes to class 3. An unreadable position maps to class 5.
                intPSup = Mid(mVecSup, intS, 1)
            Catch ex As Exception
                intPSup = 4
            End Try
            intK = intPSup + 1
            decTotCla(intK) = decTotCla(intK) + decTotSup(intS)
            intS = intS + 1
        Loop While intS <= 8
    End Sub
    Private Sub Exhibir_Propina()

        Try
            dasPro.Clear()
            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()
            ' Runs the query already held in strPro, so the caller must set it before calling. The
            ' results are exposed through davPro.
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

End Class
