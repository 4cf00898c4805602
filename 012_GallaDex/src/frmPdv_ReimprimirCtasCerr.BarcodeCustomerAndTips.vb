' Helpers for the reprint form that build the parts of a closed ticket: a check digit, a barcode
' or QR image, a tax line, customer lines, classification totals and tip rows. Each loader opens
' its own SqlConnection from modstrcnnBDPdv, fills a DataSet table, exposes its DefaultView in a
' form field and closes the connection in Finally. The Asignar_* methods then append rows to those
' views. All data passes through form fields, including the flag strings mVecPos, mVecPdv and
' mVecSup, so the order of calls matters: load a view before appending to it, compute totals
' before showing them, and write CodBar.jpg before Cargar_Imagen reads it. Most failures are shown
' in a message box or ignored, and processing goes on.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Calcular_DigVer"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Calcular digito verificador</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Calcular_DigVer()

        ' Only the first 12 characters of strCven are weighted; if it is shorter, Mid returns ""
        ' and Val gives 0, so missing positions add nothing.
        strCven = strFoln + strFecn
        ' intK starts at 0 so that the first pass sets it to 1, giving weights 1,3,1,3,... from
        ' the leftmost digit.
        intSum = 0
        intK = 0
        intI = 1
        Do While intI <= 12
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            ' Val of a non-digit character is 0, so letters or spaces add nothing to the sum. The
            ' largest possible sum is 6*9 + 6*27 = 216, so strSuma has at most three digits.
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
            intI = intI + 1
        Loop

        strSuma = intSum.ToString.Trim

        ' intSup is the multiple of ten just above the sum. It is found by dropping the last digit
        ' and adding ten. Example: sum 47 gives 40 + 10 = 50 and digit 3; sum 123 gives 100 + 20 +
        ' 10 = 130 and digit 7; sum 7 gives 10 and digit 3.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = Val(Mid(strSuma, 1, 1)) * 10 + 10
            Case 3
                intSup = Val(Mid(strSuma, 1, 1)) * 100 + Val(Mid(strSuma, 2, 1)) * 10 + 10
        End Select

        ' When the sum is already a multiple of ten (e.g. 40), intSup is ten higher (50) and the
        ' difference is 10, so it is folded to 0 to keep the result a single digit.
        intDig = intSup - intSum
        If intDig = 10 Then
            intDig = 0
        End If

    End Sub
#End Region

#Region "Cargar_Imagen"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Leer imagen de codigo de barra y guardarla en vista</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Cargar_Imagen()

        '''''Carga DataView
        Try
            ' Adds a row with key "1" and an empty image to davCodBar; the image bytes are
            ' attached afterward through dr1.
            Dim drwAgr As DataRowView = davCodBar.AddNew
            drwAgr.BeginEdit()
            drwAgr("aCve") = "1"
            drwAgr("aCodBar") = Nothing

            drwAgr.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ''''Carga Dataview
        Try
            ' dr1 is taken as row 0 of tabCodBar. If the table has no row, the error is ignored
            ' and dr1 keeps whatever it held before.
            dr1 = dasCodBar.Tables("tabCodBar").Rows(0)
        Catch ex As Exception

        End Try

        ' Reads the image produced by Crear_CodigoDeBarra or Crear_QrImage. The path is the drive
        ' of the current directory (the first two characters, e.g. "C:") plus a fixed folder. A
        ' missing file or a failed assignment is ignored, and the image column stays Nothing.
        Try

            fs = New IO.FileStream(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg", IO.FileMode.Open)
            br = New IO.BinaryReader(fs)
            Dim arrImagen(fs.Length) As Byte
            ' ReadBytes returns a new array holding exactly the bytes read, so arrImagen ends up
            ' with the file's length.
            arrImagen = br.ReadBytes(Convert.ToInt32(fs.Length))
            dr1.Item("aCodBar") = arrImagen
        Catch ex As Exception

        Finally
            ' br and fs are form fields, so they are checked for Nothing before closing; this runs
            ' whether the read succeeded or not.
            If Not br Is Nothing Then
                br.Close()
            End If
            If Not fs Is Nothing Then
                fs.Close()
            End If
        End Try

    End Sub

#End Region

#Region "Crear_CodigoDeBarra"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Crear código de barra</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Crear_CodigoDeBarra()

        '-------- Crear codigo de barras -----------
        Dim barcode128 As New iTextSharp.text.pdf.Barcode128
        ' The barcode text comes from mCodBar, which must be set before the call. GenerateChecksum
        ' adds the Code 128 check character to the drawn bars.
        barcode128.BarHeight = 40
        barcode128.Code = mCodBar
        barcode128.GenerateChecksum = True
        barcode128.CodeType = iTextSharp.text.pdf.Barcode128.CODE128

        ' Any error from here on is reported in a message.
        Try

            ' The iTextSharp drawing is a SkiaSharp image. It is encoded to PNG in memory and
            ' reloaded as a System.Drawing Bitmap so that GDI+ can redraw and save it.
            Dim bm As New Bitmap(New IO.MemoryStream(barcode128.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))

            '-------- Salva codigo de barras en jpg -----------
            Dim blackAndWhiteImage As System.Drawing.Image = New Bitmap(bm.Width, bm.Height)
            Dim grph As Graphics

            grph = Graphics.FromImage(blackAndWhiteImage)
            grph.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
            grph.DrawImage(bm, 0, 0)
            grph.Dispose()
            bm.Dispose()
            ' Deleting the earlier file first is best effort; if it does not exist or cannot be
            ' removed, the error is ignored and Save is still attempted.
            Try
                Kill(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg")
            Catch ex As Exception

            End Try
            ' Writes to the same path that Cargar_Imagen reads, so this must run before
            ' Cargar_Imagen for the new barcode to reach the view.
            blackAndWhiteImage.Save(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg", Drawing.Imaging.ImageFormat.Jpeg)
            blackAndWhiteImage.Dispose()

        Catch ex As Exception
            ' While all tickets print (bolTodo), it is shown once, on the first ticket.
            If Not bolTodo OrElse intNot = 0 Then MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

#End Region

#Region "Crear_QrImage"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Crear Codigo QR</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public Sub Crear_QrImage(ByVal str As String)

        ' Clears the shared image file first; any deletion error, such as a missing file, is
        ' ignored.
        Try
            Kill(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg")
        Catch ex As Exception

        End Try

        Dim writer As New ZXing.BarcodeWriter
        ' bitMatrix is declared as Object, so Save and Dispose are resolved at run time on
        ' whatever Write returns.
        Dim bitMatrix As Object
        writer.Format = ZXing.BarcodeFormat.QR_CODE
        ' Fixes the QR image at 150 by 150 pixels; the text in str is encoded unchanged.
        writer.Options.Height = 150
        writer.Options.Width = 150
        bitMatrix = writer.Write(str)

        ' PNG-encoded data is written under the CodBar.jpg name that Cargar_Imagen reads. Because
        ' Cargar_Imagen copies raw bytes, it takes the file as it is.
        bitMatrix.Save(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
        bitMatrix.Dispose()

    End Sub
#End Region

#Region "Cargar_Iva"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Calculo de Iva</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Cargar_Iva()


        ' Reloads davIva2 from the database before the single tax row is appended to it by
        ' Asignar_GridIva.
        Carga_VistaIva()
        Dim strTipIva As String

        ' Position 66 of mVecPos picks the language of the label: "1" gives TAX, anything else
        ' gives IVA. Asigna_propina uses the same position for Tip/Propina.
        strTipIva = Mid(mVecPos, 66, 1)
        If strTipIva = "1" Then
            strDes = "TAX"
        Else
            strDes = "IVA"
        End If

        ' With no stored tax amount, the tax can be backed out of the total, but only when
        ' position 62 of mVecPos is "1". Otherwise strTot stays "" and mdecSub keeps its earlier
        ' value.
        If mdecIva = 0 Then
            strTot = ""
            If Mid(mVecPos, 62, 1) = "1" Then
                ' Removes tax from a tax-inclusive total. Example: total 116 at rate 16 gives 116
                ' / 1.16 = 100.00 as the subtotal and 16.00 as the tax. The subtotal is rounded to
                ' cents before the subtraction, so the two parts always add back to mdecTot.
                decSub62 = mdecTot / (1 + mPorIva / 100)
                decSub62 = CType(decSub62, Decimal)
                decSub62 = Round(decSub62, 2)
                mdecSub = decSub62
                decIva62 = mdecTot - decSub62
                strTot = Format$(decIva62, "##0.00").ToString()
            End If


        Else
            ' With a stored tax amount, the subtotal is rebuilt from the line extensions instead
            ' of from the total.
            mdecSub = 0

            ' The bound comes from modDataView.Count, while the amounts are read from davCdx. Any
            ' row that fails to read or add is skipped, leaving the running sum as it was.
            For intI = 0 To modDataView.Count - 1
                Try
                    mdecSub = mdecSub + davCdx(intI).Item("aExt")

                Catch ex As Exception

                End Try
            Next

            ' "##0.00" always gives two decimals, e.g. 5 becomes "5.00".
            strTot = Format$(mdecIva, "##0.00").ToString()

        End If

        Asignar_GridIva()
        ' The same view is published through modDataViewIva, so later readers see the row just
        ' added.
        modDataViewIva = davIva2


    End Sub

    ''' <summary>
    ''' Fills tabIva2 and points davIva2 at its DefaultView. The query matches only rows whose aDes
    ''' equals xxx, so the view mainly serves as a target for the appended tax row.
    ''' </summary>
    Private Sub Carga_VistaIva()
        Try
            dasIva2.Clear()
            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            cnnBDIva2.Open()
            ' The filter value passes through PreparaStr and is joined into the SQL text rather
            ' than sent as a parameter.
            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapIva2.SelectCommand = New SqlClient.SqlCommand(strIva2, cnnBDIva2)
            dapIva2.Fill(dasIva2, "tabIva2")
            davIva2 = New DataView
            davIva2 = dasIva2.Tables("tabIva2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection string is assigned on every call before Open. The Finally closes and
            ' disposes the adapter and connection whether or not the fill succeeded.
            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()
        End Try
    End Sub

    Private Sub Asignar_GridIva()

        Try
            ' Appends one row holding only a label (TAX/IVA) and the formatted amount; strDes and
            ' strTot must already be set by Cargar_Iva.
            Dim drwAgr As DataRowView = davIva2.AddNew
            drwAgr.BeginEdit()
            drwAgr("aDes") = strDes
            drwAgr("aTot") = strTot
            drwAgr.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

#End Region

#Region "Exhibe_Tpo"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Lectura de tablas sericio Corporativo</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Exhibe_Tpo()
        ' Loads all of vwTpo into davTpo and then publishes it as mdavTpo.
        Try
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlClient.SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")
            If Not dasTpo Is Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()

        End Try

        ' This runs even after a failed load, in which case mdavTpo receives whatever davTpo
        ' already held.
        mdavTpo = davTpo


    End Sub

#End Region

#Region "Cliente"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Lee Cliente </para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Leer_Cliente()
        ' Every output field is reset first, so a missing customer or a failed query leaves
        ' blanks, bolExiste False and a vector of 100 "0" characters.
        Try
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
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = @PdvCli_Cve"
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            ' The key is sent as a parameter; If(CStr(mCli), "") passes "" when the conversion
            ' yields Nothing.
            cmdCli.Parameters.AddWithValue("@PdvCli_Cve", If(CStr(mCli), ""))

            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader()

            ' Only the first matching row is used. Columns are read by position: 1 to 5 for name,
            ' street, neighborhood, city and postal code; 9 for the customer flag vector; 11 to 14
            ' for four extra lines.
            If darCli.HasRows Then
                If darCli.Read Then
                    ' Each column has its own Try, so a NULL or non-string value blanks only that
                    ' field and the rest are still read.
                    Try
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
                    ' The postal code is appended to the city line rather than printed alone.
                    ' Example: city "Centro" with code "12345" becomes "Centro   CP 12345".
                    If strCpCli <> "" Then
                        strCiuCli = strCiuCli + "   CP " + strCpCli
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

                    ' Set only after a row has actually been read, so callers can tell a found
                    ' customer from an empty result.
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' cmdCli and darCli are checked for Nothing because the failure may happen before they
            ' are created.
            If Not cmdCli Is Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub
#End Region

#Region "Cargar_DatosCliente"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Carga datos del cliente</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Cargar_DatosCliente()

        ' Cash sales (mCre 0) get customer lines only when mTel is above zero. Any mCre value
        ' other than 0 or 1 adds no lines.
        Select Case mCre
            Case 0 'Contado 
                '..Si existe telefono 
                If mTel > 0 Then
                    Asignar_DatosTel()
                End If

            Case 1 'Credito

                '..Si existe telefono 
                If mTel > 0 Then
                    Asignar_DatosTel()
                Else

                    ' For credit sales without a phone, position 8 of mVecPdv = "1" limits the
                    ' block to the name line; otherwise up to four address lines are added.
                    If Mid(mVecPdv, 8, 1) = "1" Then
                        intMax = 1
                    Else
                        intMax = 4
                    End If

                    Asignar_CliGrl()

                End If

        End Select


    End Sub

#End Region

#Region "Asignar_DatosTel"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Cargar datos</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Asignar_DatosTel()


        ' Phone-based customers always get all four general lines before the extra lines.
        intMax = 4
        Asignar_CliGrl()

        ' strDesCli is cleared so the next call appends a blank row, which separates the address
        ' from the extra lines.
        strDesCli = ""
        Asignar_GridCli()

        ' The four extra lines from Leer_Cliente follow in order; empty ones are skipped, so the
        ' block can shrink to just the address and the blank row.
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

        Next

    End Sub

#End Region

#Region "Asignar_CliGrl"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Asigna liea a liena datos de cliente</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Asignar_CliGrl()


        ' intMax must be set by the caller (1 or 4 here). Lines are added in the fixed order name,
        ' street, neighborhood, city with postal code, and any that are empty are skipped.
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

        Next


    End Sub

#End Region

#Region "Asignar_GridCli"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Agrega linea de datos del cliente a la vista</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Asignar_GridCli()

        '''''Carga Grid con tel-med

        Try
            ' Needs davCli to be loaded by Leer_CliGrl first; only the aDes column is set on the
            ' new row.
            Dim drwAgr As DataRowView = davCli.AddNew
            drwAgr.BeginEdit()
            drwAgr("aDes") = strDesCli
            drwAgr.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub
#End Region

#Region "Leer_CliGrl"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Lectura de tablas</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Leer_CliGrl()
        ' Reloads tabCli and replaces davCli. Rows that Asignar_GridCli appended earlier are
        ' cleared along with the DataSet.
        Try
            dasCli.Clear()
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM vwCliGrl" & " WHERE aDes = " & PreparaStr("xxx")
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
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

#End Region

#Region "Leer_Clasificacion"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Lee vista de clasificacion</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Leer_Clasificacion()

        '..Lectura de tablas

        Try
            ' Same load pattern as Leer_CliGrl, for the classification view that
            ' Asignar_Clasificacion appends to.
            dasCla.Clear()
            cnnBDCla.ConnectionString = modstrcnnBDPdv
            cnnBDCla.Open()
            strCla = "SELECT * FROM vwCla" & " WHERE aDes = " & PreparaStr("xxx")
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDCla)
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

#End Region

#Region "Asignar_Clasificacion"
    Private Sub Asignar_Clasificacion()


        ' The classification block is built only when position 5 of mVecPos is "1".
        If Mid(mVecPos, 5, 1) = "1" Then

            ' The grand total is the sum of all eight supergroup amounts computed by
            ' Calcular_TotalesClasif; it is the denominator for every percentage below.
            decTotClasif = 0
            For intS = 1 To 8
                Try
                    intPSup = CType(Mid(mVecSup, intS, 1), Integer)
                Catch ex As Exception
                    intPSup = 4
                End Try
                intK = intPSup + 1
                decTotClasif = decTotClasif + decTotSup(intS)
            Next

            For intK = 1 To 5

                ' Selecting index intK-1 uses cmbTipo as the source of the description text. It
                ' needs at least five items, as loaded by Cargar_VistaTipos, and it leaves the
                ' combo's selection changed.
                cmbTipo.SelectedIndex = intK - 1

                Try
                    ' If the division throws, for example on a zero grand total, the percentage is
                    ' shown as 0.
                    decPor = decTotCla(intK) / decTotClasif
                Catch ex As Exception
                    decPor = 0
                End Try
                ' "#0.0%" multiplies by 100 and keeps one decimal, e.g. 0.256 becomes "25.6%".
                strPor = Format$(decPor, "#0.0%").ToString()
                strTot = Format$(decTotCla(intK), "##0.00").ToString()

                ' Classifications with no sales are left out, so the view can get anywhere from
                ' zero to five rows.
                If decTotCla(intK) > 0 Then

                    Try
                        Dim drwAgr As DataRowView = davCla.AddNew
                        drwAgr.BeginEdit()
                        drwAgr("aDes") = cmbTipo.SelectedItem
                        drwAgr("aTot") = strTot
                        drwAgr("aPor") = strPor

                        drwAgr.EndEdit()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If

            Next

        End If


    End Sub

#End Region

#Region "Cargar_VistaTipos"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>lee vista de Tipos</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Cargar_VistaTipos()
        ' The For statement below sets intI again, so this assignment does not affect the loop.
        intI = 0


        ' Exactly five items are added on each call. A missing davTip row adds a blank item, so
        ' the indexes still line up with classifications 1 to 5; a second call appends five more.
        For intI = 1 To 5
            Try
                cmbTipo.Items.Add(davTip(intI - 1).Item("aDes"))
            Catch ex As Exception
                cmbTipo.Items.Add("")

            End Try
        Next

    End Sub

#End Region

#Region "Cargar_Tipos"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Lectura de tablas</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Cargar_Tipos()
        ' Must run before Cargar_VistaTipos, which reads the first five rows of davTip.
        Try
            ''..Tabla de tipos
            dasTip.Clear()
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            strTip = "SELECT * FROM vwTip "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")
            If Not dasTip Is Nothing Then
                davTip = dasTip.Tables("tabTip").DefaultView()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()

        End Try

    End Sub

#End Region

#Region "Calcular_TotalesClasif"
    ''' <summary>
    ''' Fills decTotSup(1..8) with sales per supergroup and decTotCla(1..5) with sales per
    ''' classification. These are the inputs for Asignar_Clasificacion.
    ''' </summary>
    Private Sub Calcular_TotalesClasif()

        ''Totales por supergrupo

        For intI = 1 To 8
            decTotSup(intI) = 0
        Next

        ''Totales por clasificacion

        For intI = 1 To 5
            decTotCla(intI) = 0
        Next

        ''..Captura de importes

        For intI = 0 To davCdx.Count - 1

            ' A missing or unreadable void mark becomes ".", so that line counts as active; only
            ' "V" excludes a line.
            Try
                strVodX = davCdx(intI).Item("aVod")
            Catch ex As Exception
                strVodX = "."
            End Try
            '..Si no esta cancelado
            If strVodX <> "V" Then
                '..Plu

                Try
                    strPluS = davCdx(intI).Item("aPlu")
                Catch ex As Exception
                    strPluS = ""
                End Try
                '..Ext
                Try
                    ' aExt2 is the amount accumulated; if it cannot be read or converted, the line
                    ' adds 0.
                    decExtS = CType(davCdx(intI).Item("aExt2"), Decimal)
                Catch ex As Exception
                    decExtS = 0
                End Try

                '..Super grupo 

                Try
                    ' The supergroup is the first character of the PLU. An empty or non-numeric
                    ' PLU makes the conversion throw, and the amount goes to supergroup 8.
                    intS = CType(Mid(strPluS, 1, 1), Int32)
                Catch ex As Exception
                    intS = 8
                End Try

                '..Acumula Super grupo

                decTotSup(intS) = decTotSup(intS) + decExtS

            End If
        Next

        '..Acumula totales por supergrupo

        For intS = 1 To 8
            ' The character at each supergroup's position in mVecSup is a classification from 0 to
            ' 4, shifted to index 1 to 5. Example: if position 3 holds "2", supergroup 3 adds to
            ' decTotCla(3). An unreadable character means classification 4, which is index 5.
            Try
                intPSup = CType(Mid(mVecSup, intS, 1), Integer)
            Catch ex As Exception
                intPSup = 4
            End Try
            intK = intPSup + 1
            decTotCla(intK) = decTotCla(intK) + decTotSup(intS)
        Next


    End Sub

#End Region

#Region "Exhibir_Propina"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Exhibir propina</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Exhibir_Propina()
        ' Runs whatever query strPro holds, so the caller must set strPro first; davPro is
        ' replaced by the result.
        Try
            '..Tabla de propina
            dasPro.Clear()
            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()
            dapPro.SelectCommand = New SqlClient.SqlCommand(strPro, cnnBDPro)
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

#End Region

#Region "Asigna_propina"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Asigna propina a la vista</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Asigna_propina()

        ' A tip row is added only for a positive amount, so a zero or negative tip prints nothing.
        If mdecPro > 0 Then

            Try
                Dim drwAgr As DataRowView = davPro.AddNew
                drwAgr.BeginEdit()
                Dim strTipProCon As String
                strTipProCon = Mid(mVecPos, 66, 1)
                ' Uses the same position-66 flag as the TAX/IVA label, so the tip label and the
                ' tax label are always in the same language.
                If strTipProCon = "1" Then
                    drwAgr("aNomL") = "Tip"
                Else
                    drwAgr("aNomL") = "Propina"
                End If

                drwAgr("aPro") = mdecPro
                drwAgr.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If


    End Sub

#End Region

#Region "Asignar_Prop_a_Tc"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Asigna los importes de propina a la propina el TC</para>
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Private Sub Asignar_Prop_a_Tc()

        ' Only lines whose PLU begins with "92" are changed: their tip amount aPro is copied into
        ' aDls as text with thousands separators, e.g. 1234.5 becomes "1,234.50". If the
        ' conversion fails, aDls keeps its old value.
        For intJ = 0 To davCdx2.Count - 1
            If Mid(davCdx2(intJ).Item("aPlu"), 1, 2) = "92" Then
                Try
                    davCdx2(intJ).Item("aDls") = Format(CType(davCdx2(intJ).Item("aPro"), Decimal), "#,##0.00").ToString()
                Catch ex As Exception

                End Try

            End If
        Next

    End Sub

#End Region

End Class
