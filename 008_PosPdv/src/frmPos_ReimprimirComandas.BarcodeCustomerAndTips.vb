Imports System.IO

Partial Public Class frmPos_ReimprimirComandas
    Inherits System.Windows.Forms.Form

#Region " Funciones, Rutinas = Calculo del digito Verificador "

    ''' <summary>
    ''' Builds the check digit in intDig for the code strFoln + strFecn. Positions past the end of
    ''' the string, and non-digit characters, count as 0 because Val returns 0 for them.
    ''' </summary>
    Private Sub Calcular_DigVer()

        'Servicio para leer el digito verificador para el numero folio estatico + fecha
        ''Componer el codigo venta

        strCven = strFoln + strFecn

        'Calcula la suma del producto de la codificacion
        'Inicializar el acumulador y la variable que se multiplica y alternativamente vale 1 o 3

        intSum = 0 : intK = 0

        'inicia ciclo
        ''Invertir la variable que se multiplica por 3 y alternativamente vale 1 o 3

        For intI = 1 To 12
            ' intK starts at 0, so position 1 is weighted 1, position 2 is weighted 3, and so on
            ' alternately.
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If

            ' With 12 digits the sum runs from 0 to 6*9 + 6*27 = 216, so it has at most three
            ' digits.
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
        Next

        'Calcula el superior
        ''Convierte la suma numerica en suma string como paso previo a calcular el superior

        strSuma = intSum.ToString.Trim

        ' For two- and three-digit sums, intSup is the next multiple of 10 above the sum, built
        ' from its leading digits. Example: sum 47 gives 40 + 10 = 50 and DV 3; sum 123 gives 100
        ' + 20 + 10 = 130 and DV 7. A sum that is already a multiple of 10, such as 50, gives 60
        ' and DV 10, which is then written as 0.
        Select Case Len(strSuma)
            Case 1 : intSup = 10

            Case 2 : intSup = Val(Mid(strSuma, 1, 1)) * 10 + 10

            Case 3 : intSup = Val(Mid(strSuma, 1, 1)) * 100 + Val(Mid(strSuma, 2, 1)) * 10 + 10
        End Select

        'Calcula el DV
        ''El DV es la diferencia entre la suma y el multiplo superior inmediato

        intDig = intSup - intSum

        'Si por casualidad el DV es 10 entonces lo fuerza a 0

        If intDig = 10 Then intDig = 0

    End Sub

#End Region

#Region " Funciones, Rutinas = Imagen de Codigo de Barra - QR  "

    ''' <summary>
    ''' Adds one row to the barcode view and fills its aCodBar column with the bytes of the image
    ''' file, so Crear_CodigoDeBarra or Crear_QrImage must run first.
    ''' </summary>
    Private Sub Cargar_Imagen()

        'Agrega nuevo renglon del dataset

        Try
            Dim drwCodBar As DataRowView = davCodBar.AddNew
            drwCodBar.BeginEdit()
            drwCodBar("aCve") = "1"
            drwCodBar("aCodBar") = Nothing
            drwCodBar.EndEdit()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        End Try

        'Regresar la referencia del dataset

        Try
            ' Takes the first row of tabCodBar, which is the row just added only when the table
            ' was empty before.
            dr1 = dasCodBar.Tables("tabCodBar").Rows(0)
        Catch ex As Exception
        End Try

        ' The path is the drive of the current directory (its first two characters, e.g. "C:")
        ' plus a fixed folder. If the file is missing or cannot be read, the error is swallowed
        ' and aCodBar stays Nothing.
        Try
            'Carga imagenes

            fs = New FileStream(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg", FileMode.Open)
            br = New BinaryReader(fs)
            Dim arrRay((fs.Length)) As Byte
            arrRay = br.ReadBytes(Convert.ToInt32(fs.Length))


            'Procesamiento de archivos

            dr1("aCodBar") = arrRay
            br.Close()
            fs.Close()

        Catch Ex As Exception
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Writes mCodBar as a Code 128 image, 40 units high, to the shared image file. Any failure is
    ''' swallowed and no new file is written.
    ''' </summary>
    Private Sub Crear_CodigoDeBarra()

        Dim newCodBar128 As New iTextSharp.text.pdf.Barcode128

        newCodBar128.BarHeight = 40
        newCodBar128.Code = mCodBar
        newCodBar128.GenerateChecksum = True
        newCodBar128.CodeType = iTextSharp.text.pdf.Barcode128.CODE128

        Try

            'Crear el imagen codigo de Barra

            Dim bit As New Bitmap(New MemoryStream(newCodBar128.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
            Dim Graf As Graphics

            Dim add As Image
            add = New Bitmap(bit.Width, bit.Height)
            Graf = Graphics.FromImage(add)

            Graf.FillRectangle(Brushes.White, 0, 0, bit.Width, bit.Height)
            Graf.DrawImage(bit, 0, 0)
            Graf.Dispose()
            bit.Dispose()

            'Elimino versiones del Codigo de Barra

            Try
                ' The old file is deleted first; the error raised when it does not exist is
                ' ignored.
                Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg")
            Catch ex As Exception
            End Try

            add.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg", Imaging.ImageFormat.Jpeg)
            add.Dispose()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes str as a 150 by 150 QR code to the same file the barcode uses, so whichever of the
    ''' two runs last decides what Cargar_Imagen loads.
    ''' </summary>
    Public Sub Crear_QrImage(ByVal str As String)

        'Eliminar el archivo JPG de QR

        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg")
        Catch ex As Exception
        End Try

        Dim writer As ZXing.BarcodeWriter
        Dim qrCode As Object

        Try

            writer = New ZXing.BarcodeWriter
            writer.Format = ZXing.BarcodeFormat.QR_CODE
            writer.Options.Height = 150
            writer.Options.Width = 150
            qrCode = writer.Write(str)

            ' The data is PNG although the name ends in .jpg; Cargar_Imagen reads it as raw bytes.
            ' qrCode is declared Object, so Save is late bound.
            qrCode.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
            qrCode.Dispose()
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Calculo y exhibicion del IVA, PROFINA ,TPO PPG "

    ''' <summary>
    ''' Fills the tax view with one row labelled "TAX" or "IVA" according to character 66 of
    ''' mVecPos. When mdecIva is zero and neither flag below is set, the row keeps an empty total.
    ''' </summary>
    Private Sub Cargar_Iva()

        'Carga vista Iva

        Carga_VistaIva()

        'Impresión/Desglose del IVA a los articulos

        'Si el campo detalle de IVA es distinto de 1 (IVA al pie), y es distinto de
        'Imprime solamente una linea de IVA. Pero si es la variable global decIva
        '(IVA sumado a los Articulos) es distinto de cero

        'Localizar el Tipo de IVA 

        Select Case Mid(mVecPos, 66, 1)

            Case "1" : strDes = "TAX"
            Case Else : strDes = "IVA"

        End Select

        'Comienza discriminación.  decIva se refiere al IVA al pie. Toma la decisión
        'Si la variable global decIva, que indica el IVA de algun articulo en el pie
        ''IVA al pie, es cero

        If mdecIva = decCero Then

            'Inicializa el Total de Iva

            strTot = ""

            'Descarta si es desglose del IVA (Cero lo Toma por calcular) o si es solo
            'IVA: Cero

            If Mid(mVecPos, 62, 1) = "1" Then 'Si es desglose

                'Calcular el subtotal para la resta del IVA que corresponde a la compra

                decSub62 = mdecTot / (decUno + (mPorIva / decCien))
                ' Rounding the subtotal to cents before subtracting makes subtotal plus tax equal
                ' mdecTot exactly. Example: total 100 at 16% gives 86.2069, rounded to 86.21, and
                ' tax 13.79.
                decSub62 = Math.Round(decSub62, 2)

                'Exhibe el Subtotal como independiente

                mdecSub = decSub62

                'Calcula el IVA

                decIva62 = mdecTot - decSub62

                'Asigna los conceptos al Pie del Votal del PDV, en el formato ##0.00

                strTot = Format(decIva62, "##0.00").ToString

            ElseIf Mid(mVecPdv, 38, 1) = "1" Then

                'Si tiene un tasa impositiva aplicable igual a Cero (Default)

                mdecIva = decIva 'Exhibir decIva y NO el calculado (ver arriba)

                'Asigna el total en formato

                strTot = Format(mdecIva, "##0.00").ToString

            End If

        Else 'Discrimine entre si el cliente quiere IVA Desglosado o SOLO IVA

            'Crea un Subtotal para la suma de los IVAs de los articulos suborinados

            mdecSub = decCero

            'Inicializa el Banco de Articulos 2 y Muestra el Subotal para control

            For intI = 0 To modDataView.Count - 1

                ' Rows whose aExt cannot be read or added are skipped and leave mdecSub unchanged.
                Try
                    'Calcula el IVA incluido en los articulos subordinados al mismo

                    mdecSub = mdecSub + davCdx(intI)("aExt")

                Catch Ex As Exception ' Si hay articulos sin Subordianción

                    'Descarta los elementos de ARTICULO 2

                End Try

            Next

            'Define el total del pie (el IVA al pie prevalece)

            strTot = Format(mdecIva, "##0.00").ToString

        End If

        'Exhibe el Concepto del IVA y el total al pie

        Asignar_GridIva()

        'Carga la vista de IVA

        modDataViewIva = davIva2

    End Sub

    Private Sub Carga_VistaIva()

        Try

            'Borra el Dataset de IVA 2

            dasIva2.Clear()

            'Establece la conexion con el servidor

            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            ' The connection string is set again before each Open because the Finally block
            ' disposes the connection, which clears its connection string.
            cnnBDIva2.Open()

            'Establece el query

            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")

            'Carga el Dataadapter

            dapIva2.SelectCommand = New System.Data.SqlClient.SqlCommand(strIva2, cnnBDIva2)

            'Exhibe los datos en el dataset

            dapIva2.Fill(dasIva2, "tabIva2")

            'Establece la vista como un dataview

            davIva2 = New DataView
            ' Only rows whose aDes is "xxx" are loaded; Asignar_GridIva then appends the tax row
            ' to this view.
            davIva2 = dasIva2.Tables("tabIva2").DefaultView

        Catch Ex As Exception
            ' On failure davIva2 keeps whatever view it held before.
            MessageBox.Show(Ex.Message.ToString)
        Finally

            'Cerrar conexión a la base

            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()

        End Try

    End Sub

    Private Sub Asignar_GridIva()

        Try

            Dim drwIva2 As DataRowView = davIva2.AddNew
            drwIva2.BeginEdit()
            drwIva2("aDes") = strDes
            drwIva2("aTot") = strTot
            drwIva2.EndEdit()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        End Try

    End Sub

    Private Sub Exhibe_Tpo()

        ''Exibe TPO

        'Borrar base tpo

        Try

            dasTpo.Clear()

            'Establecer la conexion con el servidor

            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            'Establece el query

            strTpo = "SELECT * from vwTpo"

            'Carga el Dataadapter

            dapTpo.SelectCommand = New System.Data.SqlClient.SqlCommand(strTpo, cnnBDTpo)

            'Exhibe los datos en el dataset

            dapTpo.Fill(dasTpo, "tabTpo")

            If Not dasTpo Is Nothing Then

                davTpo = dasTpo.Tables("tabTpo").DefaultView

            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally

            'Cerrar conexión a la base

            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()

        End Try

        ' This runs even after a failure, so mdavTpo can receive the previous view or Nothing.
        mdavTpo = davTpo

    End Sub

#End Region

#Region " Lectura del Cliente y su exhibición "

    ''' <summary>
    ''' Looks up mCli in PdvCli and sets bolExiste only when a row is read. All fields are reset
    ''' first, so a missing client or a failed query leaves blanks and an mVecCli of 100 "0"
    ''' characters.
    ''' </summary>
    Private Sub Leer_Cliente()

        'Determina si cliente existe o no es distinguido

        Try

            'Inicialización de los datos de Cliente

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

            'Establece la conexion con el servidor

            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            'Establece el query

            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(mCli)

            'Carga el dataadapter

            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New System.Data.SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader()

            If darCli.HasRows Then

                If darCli.Read Then

                    Try
                        ' Columns are read by position from SELECT *, so these ordinals depend on
                        ' the column order of PdvCli. Each read has its own Try, so a null or
                        ' non-text column yields "" without losing the other fields.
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
                        ' A postal code is appended to the city line, e.g. "City   CP 12345".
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

                    bolExiste = True

                End If

            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            If Not cmdCli Is Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only mCre 0 and 1 add rows. An unknown client gets rows only for a phone order (mTel &gt;
    ''' 0). For a known client, character 8 of mVecPdv set to "1" limits the output to the name
    ''' line.
    ''' </summary>
    Private Sub Cargar_DatosCliente()

        Select Case mCre

            Case 0 ' Cliente Desconocido

                'Si es Telefónico

                If mTel > 0 Then Asignar_DatosTel()

            Case 1 ' Cliente ocnocido

                If mTel > 0 Then

                    'Si es Telefónico

                    Asignar_DatosTel()

                Else

                    'Si es Cliente Conocido, determina el maximim de renglones

                    If Mid(mVecPdv, 8, 1) = "1" Then

                        'Solo Nombre

                        intMax = 1

                    Else

                        'Domicilio: Calle y Número; Colonia; Municipio y Teléfono; y Estado

                        intMax = 4

                    End If

                    'Imprime Los cuatro conceptos máximos

                    Asignar_CliGrl() 'Lectura en Generable para Cliente Conocido

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Writes the name and address lines, then one empty separator row, then the extra lines from
    ''' PdvCli columns 11 to 14, skipping those that are empty.
    ''' </summary>
    Private Sub Asignar_DatosTel()

        'Locales

        intMax = 4

        'Lectura en Generable para Cliente Conocido

        Asignar_CliGrl() 'Lectura en Generable para Cliente Conocido

        'Fuerza a blanco la codificación del renglón grafico de la tabla Dataview

        strDesCli = ""

        ' This row is added even though strDesCli is empty; it separates the address from the
        ' extra lines.
        Asignar_GridCli()

        'Inicia localización del TELEFONO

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

            'Si encuentra desglose del Cliente, agrega una fila al renglon de datos del
            'Concepto y Total

            If strDesCli <> "" Then

                'Asigna Los Datos del Cliente

                Asignar_GridCli()

            End If

        Next

    End Sub

    ''' <summary>
    ''' Uses intMax as set by the caller (1 or 4) and skips empty lines, so fewer than intMax rows
    ''' can be added.
    ''' </summary>
    Private Sub Asignar_CliGrl()

        'Inicia localización del Cliente Generable como predeterminado

        For intC = 1 To intMax 'Teléfono y Cliente Generable y Cliente Conocido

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

            'Si encuentra desglose del Cliente, agrega una fila al renglon de datos del
            'Concepto y Total

            If strDesCli <> "" Then

                'Asigna Los Datos del Cliente

                Asignar_GridCli()

            End If

        Next

    End Sub

    Private Sub Asignar_GridCli()

        Try

            Dim drwCli As DataRowView = davCli.AddNew
            drwCli.BeginEdit()
            drwCli("aDes") = strDesCli
            drwCli.EndEdit()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        End Try

    End Sub

    Private Sub Leer_CliGrl()

        'Carga Cliente Generico en Grid de Totales

        Try

            dasCli.Clear()

            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            strCli = "SELECT * FROM vwCliGrl WHERE aDes = " & PreparaStr("xxx")

            dapCli.SelectCommand = New System.Data.SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.Fill(dasCli, "tabCli")

            davCli = New DataView
            davCli = dasCli.Tables("tabCli").DefaultView

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            dapCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

#End Region

#Region " Leer la Clasificación "

    Private Sub Leer_Clasificacion()

        'Carga Clasificación en Grid de Totales

        Try

            dasCla.Clear()

            cnnBDCla.ConnectionString = modstrcnnBDPdv
            cnnBDCla.Open()

            strCla = "SELECT * FROM vwCla WHERE aDes = " & PreparaStr("xxx")

            dapCla.SelectCommand = New System.Data.SqlClient.SqlCommand(strCla, cnnBDCla)
            dapCla.Fill(dasCla, "tabCla")

            davCla = New DataView
            davCla = dasCla.Tables("tabCla").DefaultView

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            dapCla.Dispose()
            cnnBDCla.Close()
            cnnBDCla.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when character 5 of mVecPos is "1", and needs Calcular_TotalesClasif and
    ''' Cargar_VistaTipos to have run first.
    ''' </summary>
    Private Sub Asignar_Clasificacion()

        If Mid(mVecPos, 5, 1) = "1" Then

            'Calcula los totales por superior

            decTotClasif = 0

            For intS = 1 To 8

                Try
                    intPSup = Mid(mVecSup, intS, 1)
                Catch Ex As Exception
                    intPSup = 4
                End Try

                intK = intPSup + 1

                decTotClasif = decTotClasif + decTotSup(intS)

            Next intS

            'Inicializa el banco del tipo en el combo

            For intK = 1 To 5

                ' The label is taken from the combo, which must hold at least five items in class
                ' order.
                cmbTipo.SelectedIndex = intK - 1

                Try
                    ' Example: a class total of 250 out of 1000 shows "25.0%" and "250.00". If the
                    ' division fails, the share shows as 0.0%.
                    decPor = decTotCla(intK) / decTotClasif
                Catch Ex As Exception
                    decPor = 0
                End Try

                strPor = Format(decPor, "#0.0%").ToString
                strTot = Format(decTotCla(intK), "##0.00").ToString

                ' Classes without a positive total get no row.
                If decTotCla(intK) > decCero Then

                    Try

                        Dim drwCla As DataRowView = davCla.AddNew
                        drwCla.BeginEdit()
                        drwCla("aDes") = cmbTipo.SelectedItem
                        drwCla("aTot") = strTot
                        drwCla("aPor") = strPor
                        drwCla.EndEdit()

                    Catch Ex As Exception
                        MessageBox.Show(Ex.Message.ToString)
                    End Try

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Always adds five items, using "" where davTip has fewer rows, so combo index k-1 matches
    ''' class k. Each call appends five more.
    ''' </summary>
    Private Sub Cargar_VistaTipos()

        intI = 0

        For intI = 1 To 5

            Try

                cmbTipo.Items.Add(davTip(intI - 1)("aDes"))

            Catch Ex As Exception

                cmbTipo.Items.Add("")

            End Try

        Next

    End Sub

    Private Sub Cargar_Tipos()

        Try

            dasTip.Clear()

            'Establece la cadena de conexión

            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()

            'Establece el query

            strTip = "SELECT * FROM vwTip "

            'Carga el dataadapter

            dapTip.SelectCommand = New System.Data.SqlClient.SqlCommand(strTip, cnnBDTip)

            'Exhibe los datos en el dataset

            dapTip.Fill(dasTip, "tabTip")

            'Establece la vista como un dataview

            If Not dasTip Is Nothing Then

                davTip = dasTip.Tables("tabTip").DefaultView

            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally

            dapTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Must run before Asignar_Clasificacion. Sums aExt2 of every non-voucher line into eight
    ''' superior totals, then folds those into five class totals.
    ''' </summary>
    Private Sub Calcular_TotalesClasif()

        'Calcula los Totales por tipo

        'Inicializa los superiores

        For intI = 1 To 8 : decTotSup(intI) = decCero : Next

        For intI = 1 To 5 : decTotCla(intI) = decCero : Next

        'Agrupar los totales

        For intI = 0 To davCdx.Count - 1

            Try

                strVodX = davCdx(intI)("aVod")

            Catch ex As Exception

                ' A line whose aVod cannot be read counts as not a voucher.
                strVodX = "."

            End Try


            'Evaluar si los articulos pueden aceptar descuentos

            If strVodX <> "V" Then

                'Analizar solo si no es vale

                Try
                    strPluS = davCdx(intI)("aPlu")
                Catch Ex As Exception
                    strPluS = ""
                End Try

                Try
                    decExtS = davCdx(intI)("aExt2")
                Catch Ex As Exception
                    decExtS = 0
                End Try

                Try
                    ' The first character of the PLU picks the superior, e.g. PLU "30512" goes to
                    ' superior 3. An empty PLU fails to convert and lands in superior 8.
                    intS = Mid(strPluS, 1, 1)
                Catch Ex As Exception
                    intS = 8
                End Try

                decTotSup(intS) = decTotSup(intS) + decExtS

            End If

        Next intI

        'Calcula los Totales por Clasificaion

        For intS = 1 To 8

            Try
                ' Character s of mVecSup is the class digit 0 to 4 for superior s, stored as class
                ' index 1 to 5. Example: mVecSup "01234444" sends superior 3 to class 3. A missing
                ' character falls back to 4, which is class 5.
                intPSup = Mid(mVecSup, intS, 1)
            Catch Ex As Exception
                intPSup = 4
            End Try

            intK = intPSup + 1

            decTotCla(intK) = decTotCla(intK) + decTotSup(intS)

        Next intS

    End Sub

#Region " Exhibe Propina "

    Private Sub Exhibir_Propina()

        'Exhibe Propina

        Try

            dasPro.Clear()

            cnnBDPro.ConnectionString = modstrcnnBDPdv
            cnnBDPro.Open()

            ' strPro must already hold the query; it is not set here.
            dapPro.SelectCommand = New System.Data.SqlClient.SqlCommand(strPro, cnnBDPro)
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

    ''' <summary>
    ''' Adds a tip row only for a positive mdecPro. Character 66 of mVecPos picks "Tip" over
    ''' "Propina", the same flag that picks "TAX" over "IVA".
    ''' </summary>
    Private Sub Asigna_propina()

        'Agregar propina si es mayor que cero

        If mdecPro > decCero Then

            Dim drwPro As DataRowView

            Try

                drwPro = davPro.AddNew
                drwPro.BeginEdit()

                'Decidir que tipo de leyenda quiere

                Select Case Mid(mVecPos, 66, 1)

                    Case "1" : drwPro("aNomL") = "Tip"
                    Case Else : drwPro("aNomL") = "Propina"

                End Select

                drwPro("aPro") = mdecPro
                drwPro.EndEdit()

            Catch Ex As Exception

                MessageBox.Show(Ex.Message.ToString)

            End Try

        End If

    End Sub

#End Region

End Class
