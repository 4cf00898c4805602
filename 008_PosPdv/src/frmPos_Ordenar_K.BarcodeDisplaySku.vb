' Handles the sale-entry side of the POS order form: a scanned or typed code is looked up, priced
' and added as a row of grdCdx, and the last item and running total are echoed to a serial
' customer display. Proceso_Sku decodes a code and dispatches to Registrar_Sku, which works out
' quantity or weight, tier price and extension, then calls Asignar_Grid, Calcular_TotalNota and
' Exhibir_PanPre in that order. The steps talk through form-level fields such as strCveSku,
' decPre, mdecImp and strVecSku rather than through parameters, so the call order matters. Other
' methods write barcode and QR images to files, set up the grid and button table, and check the
' link to the POS server over TCP.
Option Strict Off
Option Explicit On

Imports System.Net.Sockets
Imports iTextSharp.text.pdf

Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets only the on-screen order of grdCdx columns; each name must already exist, because
    ''' Columns(name) gives Nothing for an unknown name and setting DisplayIndex on it throws.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx2()
        With grdCdx
            .Columns("Can2").DisplayIndex = 0
            .Columns("NomL").DisplayIndex = 1
            .Columns("Ext2").DisplayIndex = 2
            .Columns("Nota").DisplayIndex = 3
            .Columns("StaEnv").DisplayIndex = 4
            .Columns("Hor").DisplayIndex = 5
            .Columns("Meo").DisplayIndex = 6
            .Columns("Plu").DisplayIndex = 7
            .Columns("Uni2").DisplayIndex = 8
            .Columns("TabPre").DisplayIndex = 9
            .Columns("Loc").DisplayIndex = 10
            .Columns("Pos").DisplayIndex = 11
            .Columns("TabIva").DisplayIndex = 12
            .Columns("Iva").DisplayIndex = 13
            .Columns("Vod").DisplayIndex = 14
            .Columns("MotCanc").DisplayIndex = 15
            .Columns("GteCanc").DisplayIndex = 16
            .Columns("HorCanc").DisplayIndex = 17
            .Columns("Sku").DisplayIndex = 18
        End With
    End Sub

    ''' <summary>
    ''' Shades alternate rows WhiteSmoke and selects whole rows; turning off AllowUserToAddRows
    ''' removes the blank new-entry row, so the grid holds only the rows the code adds.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim style As New DataGridViewCellStyle()
        style.BackColor = Color.WhiteSmoke
        grdCdx.AlternatingRowsDefaultCellStyle = style
        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.BorderStyle = BorderStyle.Fixed3D

        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single

        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False

        grdCdx.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Fills intB(1) to intB(50) with the fifty form buttons so they can be reached by number; slot
    ''' 0 is not set here.
    ''' </summary>
    Private Sub Cargar_Botones()
        intB(1) = btn01
        intB(2) = btn02
        intB(3) = btn03
        intB(4) = btn04
        intB(5) = btn05
        intB(6) = btn06
        intB(7) = btn07
        intB(8) = btn08
        intB(9) = btn09
        intB(10) = btn10
        intB(11) = btn11
        intB(12) = btn12
        intB(13) = btn13
        intB(14) = btn14
        intB(15) = btn15
        intB(16) = btn16
        intB(17) = btn17
        intB(18) = btn18
        intB(19) = btn19
        intB(20) = btn20
        intB(21) = btn21
        intB(22) = btn22
        intB(23) = btn23
        intB(24) = btn24
        intB(25) = btn25
        intB(26) = btn26
        intB(27) = btn27
        intB(28) = btn28
        intB(29) = btn29
        intB(30) = btn30
        intB(31) = btn31
        intB(32) = btn32
        intB(33) = btn33
        intB(34) = btn34
        intB(35) = btn35
        intB(36) = btn36
        intB(37) = btn37
        intB(38) = btn38
        intB(39) = btn39
        intB(40) = btn40
        intB(41) = btn41
        intB(42) = btn42
        intB(43) = btn43
        intB(44) = btn44
        intB(45) = btn45
        intB(46) = btn46
        intB(47) = btn47
        intB(48) = btn48
        intB(49) = btn49
        intB(50) = btn50
    End Sub

    ''' <summary>
    ''' Builds a Code 128 barcode of mCodBar with its checksum and saves it as a JPEG named
    ''' CodBar.jpg under \SierraDocs\Pdv on the drive of the current directory. Every error is
    ''' swallowed, so a failure leaves either the old file or no file.
    ''' </summary>
    Private Sub Crear_CodigoDeBarra()
        Try
            Dim Code128 As New iTextSharp.text.pdf.Barcode128

            Code128.BarHeight = 40
            Code128.Code = mCodBar

            Code128.GenerateChecksum = True
            Code128.CodeType = Barcode.CODE128

            With Code128
                Try
                    ' The barcode comes out as a drawing image that is encoded to PNG and reloaded
                    ' as a Bitmap, so it can be drawn with System.Drawing.
                    Dim bm As New Bitmap(New MemoryStream(.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
                    Dim Output As System.Drawing.Image = New Bitmap(bm.Width, bm.Height)
                    Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Output)

                    ' Paints a white background first and draws the barcode over it, so the saved
                    ' JPEG has a solid white canvas.
                    g.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
                    g.DrawImage(bm, 0, 0)
                    g.Dispose()
                    bm.Dispose()
                    Try
                        ' Mid(CurDir(), 1, 2) keeps the drive letter and colon, e.g. "C:\Pos\Bin"
                        ' gives "C:". The old file is deleted first and a missing file is ignored.
                        Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg")
                    Catch ex As Exception

                    End Try

                    Output.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                    Output.Dispose()
                Catch ex As Exception

                End Try

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a 150 by 150 QR code of str to the same CodBar.jpg that Crear_CodigoDeBarra uses, so
    ''' whichever method ran last decides what that file holds. The old file is removed first, so if
    ''' encoding fails no image is left.
    ''' </summary>
    Public Sub Crear_QrImage(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg")
        Catch ex As Exception

        End Try

        Try
            ' create new instance and set options
            Dim qr = New ZXing.BarcodeWriter()
            qr.Format = ZXing.BarcodeFormat.QR_CODE
            qr.Options.Height = 150
            qr.Options.Width = 150
            qr.Options.Margin = 1
            ' write string and save image
            Dim img As Object = qr.Write(str)
            img.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as Crear_QrImage except that it writes CodBarQ.jpg, so this image does not replace the
    ''' barcode file.
    ''' </summary>
    Public Sub Crear_QrImageQ(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBarQ.jpg")
        Catch ex As Exception

        End Try

        Try
            ' create new instance and set options
            Dim qr = New ZXing.BarcodeWriter()
            qr.Format = ZXing.BarcodeFormat.QR_CODE
            qr.Options.Height = 150
            qr.Options.Width = 150
            qr.Options.Margin = 1
            ' write string and save image
            Dim img As Object = qr.Write(str)
            img.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBarQ.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as Crear_QrImage except that it writes CodBarW.jpg.
    ''' </summary>
    Public Sub Crear_QrImageW(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBarW.jpg")
        Catch ex As Exception

        End Try

        Try
            ' create new instance and set options
            Dim qr = New ZXing.BarcodeWriter()
            qr.Format = ZXing.BarcodeFormat.QR_CODE
            qr.Options.Height = 150
            qr.Options.Width = 150
            qr.Options.Margin = 1
            ' write string and save image
            Dim img As Object = qr.Write(str)
            img.Save(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\CodBarW.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works out a check digit in intDig for the first 12 characters of the folio plus the date,
    ''' weighting them 1, 3, 1, 3 and so on from the left. For example, a weighted sum of 47 gives
    ''' intSup 50 and digit 3.
    ''' </summary>
    Private Sub Calcular_DigVer()
        strCven = strFoln + strFecn

        intSum = 0
        intK = 0
        For intI = 1 To 12
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            ' intK flips before each use and starts at 0, so the first character is weighted 1 and
            ' the second 3.
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
        Next intI

        strSuma = intSum.ToString.Trim
        ' The highest possible sum is 6*9 + 6*27 = 216, so sums of one to three digits are
        ' handled here.
        Select Case Len(strSuma)
            ' A one-digit sum is rounded up to 10, e.g. a sum of 7 gives digit 3.
            Case 1
                intSup = 10
            Case 2
                ' Two-digit sums round up to the next ten, e.g. 47 gives 50; an exact 40 also
                ' gives 50, which the check below turns into digit 0.
                intSup = (Val(Mid(strSuma, 1, 1)) * 10) + 10
            Case 3
                ' For example, 123 gives 100 + 20 + 10 = 130, so the digit is 7.
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
        End Select

        intDig = intSup - intSum
        ' A difference of 10 means the sum was already a multiple of ten, so the digit wraps to 0.
        If intDig = 10 Then
            intDig = 0
        End If
    End Sub

    ''' <summary>
    ''' Sends line1 and line2 to the customer display, with fixed control sequences before the first
    ''' line and between the two lines.
    ''' </summary>
    Sub ExhibirPanPre(ByVal line1 As String, ByVal line2 As String)
        sendCustDisp(Chr(&HC))
        sendCustDisp(Chr(&HB) + Chr(&H18))

        sendCustDisp(line1)
        sendCustDisp(Chr(&HB) + Chr(&HA) + Chr(&HD) + Chr(&H18))
        sendCustDisp(line2)
    End Sub

    ''' <summary>
    ''' Any write error on mySerialPort is swallowed, so a missing or failed display never stops the
    ''' sale.
    ''' </summary>
    Sub sendCustDisp(ByVal text As Object)
        Try
            mySerialPort.Write(text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSku_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSku.KeyDown
        ' Down arrow submits the code the same way Enter does.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Sku()
        End If
    End Sub
    ''' <summary>
    ''' Reads the code from txtSku, looks it up, and then either shows a price or stock value, or
    ''' registers the item through Registrar_Sku.
    ''' </summary>
    Private Sub Proceso_Sku()
        ' Lee el Sku dado o generado.
        ' Busca el Sku
        ' Si no existe, exhibe un mensaje.
        ' Si existe, invoca la función Registrar_Sku.

        ' Reset controles y bandera de Utilidades
        mdecImp = 0
        strPeso = ""
        ' Formatea el sku
        strCveSku = txtSku.Text
        strCveSkuOri = strCveSku
        Try
            ' A code that starts with "2" carries its weight inside it. For example,
            ' "2012340012503" gives the SKU "01234" from characters 2 to 6 and the weight "01.250"
            ' from characters 8 to 12.
            If Mid(strCveSkuOri, 1, 1) = "2" Then
                strCveSku = Mid(strCveSkuOri, 2, 5)
                strPeso = Mid(strCveSkuOri, 8, 2) & "." & Mid(strCveSkuOri, 10, 3)
            End If
        Catch ex As Exception

        End Try
        ' lee el sku
        Leer_Sku()

        ' If the first lookup left an alternate key in strCveAlt, the lookup runs again with that
        ' key.
        If strCveAlt <> "" Then
            strCveSku = strCveAlt
            Leer_Sku()
        End If
        ' Limpia el scan
        txtSku.Text = ""

        If mMasOpc = 1 Then
            ' Adds tax to the price only when mMasOpc is 1 and character 38 of mVecPdv is "1",
            ' e.g. 100 at decPorcIva 16 becomes 116. mMasOpc is cleared only when tax was added.
            If Mid(mVecPdv, 38, 1) = "1" Then
                Leer_Iva()
                decPre = decPre * (1 + (decPorcIva / 100))
                mMasOpc = 0
            End If
        End If

        If bolExisteSku Then
            ' Puts back the full scanned text, because Registrar_Sku checks its first character
            ' again for an embedded weight.
            strCveSku = strCveSkuOri
            ' Registra el producto
            Select Case mExhPre
                ' Modes 1 and 2 only show the price or stock on screen and return without adding a
                ' row.
                Case 1  ' Precio
                    mNum = strCveSku
                    mDes = strNomLX
                    mPre = decPre
                    Exhibir_Precio()
                    Exit Sub
                Case 2  ' Existencia
                    mNum = strCveSku
                    mDes = strNomLX
                    Calcular_Existencia()
                    mPre = decExi
                    Exhibir_Precio()
                    Exit Sub
                Case Else
                    ' A "1" in character 3 of strVecSku shows the ID warning, and the item is
                    ' still registered afterwards.
                    If Mid(strVecSku, 3, 1) = "1" Then
                        mMsg1 = "Solicitar identificación"
                        mMsg1Aut = "VENTA  RESTRINGIDA"
                        mintMsgAut = 1
                        Exhibir_Mensaje()
                    End If
                    Registrar_Sku()

            End Select
        Else
            mMsg1 = "No existe el código Upc / Sku"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub
    ''' <summary>
    ''' Turns the found item into a grid row: it works out quantity or weight, applies tier pricing,
    ''' computes the extension, writes the row and refreshes totals and the customer display.
    ''' </summary>
    Private Sub Registrar_Sku()
        'Captura el Sku
        If Mid(strVecSku, 2, 1) = "1" Then
            Leer_Enrutamiento()
            decCanX = 1
        Else
            Try
                ' The quantity typed into lblCan is used, or 1 if it is blank or not a number.
                decCanX = CInt(lblCan.Text)
            Catch ex As Exception
                decCanX = 1
            End Try
        End If
        Try
            intCan = Convert.ToInt32(decCanX)
        Catch ex As Exception
            intCan = 0
        End Try

        If Mid(strVecSku, 2, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            mTit = 1
            mdecImp = 0
            strPeso = ""
            ' With mBasMan 0 the scale is read and its weight is put in mdecImp before
            ' frmPos_AsignarImporte opens. With 1 the dialog opens with mdecImp at 0. A scale
            ' status other than "00" leaves mdecImp at 0, and the check below then rejects it.
            Select Case mBasMan
                Case 0
                    getWeight()
                    If Bascula.Status = "00" Then
                        strPeso = Bascula.Weight
                        Try
                            mdecImp = strPeso
                        Catch ex As Exception
                            mdecImp = 0
                        End Try
                        Dim W_Forma As New frmPos_AsignarImporte
                        W_Forma.ShowDialog()
                        W_Forma.Dispose()
                        Cursor.Current = Cursors.Default
                    Else
                        mdecImp = 0
                    End If
                Case 1
                    Dim W_Forma As New frmPos_AsignarImporte
                    W_Forma.ShowDialog()
                    W_Forma.Dispose()
                    Cursor.Current = Cursors.Default
            End Select

            If mdecImp = 0 Then
                mMsg1 = "Debe ingresar un importe"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If
            ' Weights are capped at 99.999, which also keeps the formatted weight within the six
            ' characters padded below.
            If mdecImp > 99.999 Then
                mMsg1 = "Peso máximo permitido 99.999"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Exit Sub
            End If
        End If
        ' Obtiene el precio para los Eps del producto
        If (decCanEp1 = 0 And decCanEp2 = 0 And decCanEp3 = 0) Then
            ' No hacer nada
        Else
            ' Tiers are tested highest first, so the largest tier reached wins. For example, with
            ' tier 2 at 6 and tier 3 at 12, a quantity of 8 takes decPreEp2. A tier whose quantity
            ' is 0 is not set and never applies. If no tier is reached, decPre stays unchanged.
            If decCanEp3 > 0 And intCan >= decCanEp3 Then
                decPre = decPreEp3
            Else
                If decCanEp2 > 0 And intCan >= decCanEp2 Then
                    decPre = decPreEp2
                Else
                    If decCanEp1 > 0 And intCan >= decCanEp1 Then
                        decPre = decPreEp1
                    End If
                End If
            End If
        End If
        ' decUniX holds the unit price after tax and tier changes, and every extension below is
        ' based on it.
        decUniX = decPre
        ' Calcula el total del renglon
        ' Válida si el producto se determina por báscula
        If Mid(strVecSku, 2, 1) = "1" Then
            ' A weighed line is priced by weight and stored with quantity 0. The weight is padded
            ' to six characters and put before both names, e.g. 1.25 becomes " 1.250".
            decExtX = mdecImp * decUniX
            decCanX = 0
            Try
                strPeso = Format(mdecImp, "#0.000").ToString.Trim
            Catch ex As Exception
                strPeso = ""
            End Try
            strPeso = StrDup((6 - Len(strPeso)), " ") + strPeso
            strNomLX = strPeso + " " + strNomLX
            strNomCX = strPeso + " " + strNomCX
        Else
            If Mid(strCveSkuOri, 1, 1) = "2" Then
                Try
                    ' The weight text taken from the barcode in Proceso_Sku, such as "01.250", is
                    ' converted implicitly to a decimal; a text that cannot be converted gives 0.
                    mdecImp = strPeso
                Catch ex As Exception
                    mdecImp = 0
                End Try
                decExtX = mdecImp * decUniX
                decCanX = 0
                Try
                    strPeso = Format(mdecImp, "#0.000").ToString.Trim
                Catch ex As Exception
                    strPeso = ""
                End Try
                strPeso = StrDup((6 - Len(strPeso)), " ") + strPeso
                strNomLX = strPeso + " " + strNomLX
                strNomCX = strPeso + " " + strNomCX
            Else
                decExtX = decCanX * decUniX
            End If
        End If
        ' Asigna los valores de la partida
        Asignar_ValoresString()
        ' Fills in the remaining row fields before Asignar_Grid writes them into the grid.
        strPosX = mPos
        strMeoX = mEmp
        strLocX = mLoc
        strNotX = mNota
        strVodX = "."
        strMotCancX = "."
        strStaEnvX = ""
        strReoX = "1"
        intPtrX = 0
        Asignar_Grid()
        strImpAntX = strImpX
        ' Calcula el total de la nota
        Calcular_TotalNota()
        strCan = ""
        lblCan.Text = strCan
        ' Exhibe la cantidad
        bolNvoCdx = True
        ' Exhibe el precio/nombre del último producto en pantalla auxiliar
        Exhibir_PanPre()
        Inicializar_SelPlu()
    End Sub
    ''' <summary>
    ''' Builds two 20-character lines for the customer display when mPanPre is above 0, and sends
    ''' them only if mBolPanPre is set.
    ''' </summary>
    Private Sub Exhibir_PanPre()
        If mPanPre > 0 Then
            strNomTp = strNomCX
            strPreTp = strExtX
            Try
                strNomTp = strNomTp.Trim
            Catch ex As Exception

            End Try
            Try
                strPreTp = strPreTp.Trim
            Catch ex As Exception

            End Try
            Dim intLen As Integer = Len(strNomTp)
            If intLen > 12 Then
                strNomTp = Mid(strNomTp, 1, 12)
            Else
                ' The name is cut or padded to 12 characters and the price is right-aligned in 7.
                ' For example, "LECHE" and "25.50" give "LECHE" plus 7 spaces, one space, 2 spaces
                ' and "25.50". A longer price is not cut, so the line grows.
                strNomTp = strNomTp & StrDup((12 - Len(strNomTp)), " ")
            End If
            strLinea1 = strNomTp & " " & StrDup(Math.Max(7 - Len(strPreTp), 0), " ") & strPreTp
            ' "TOTAL Debe " is 11 characters and the total is right-aligned in 9, which gives 20
            ' characters.
            strLinea2 = "TOTAL Debe " & StrDup(Math.Max(9 - Len(lblTot.Text), 0), " ") & lblTot.Text
            If mBolPanPre Then
                ExhibirPanPre(strLinea1, strLinea2)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends strSend, encrypted, to the POS server and stores the decrypted reply in returndata.
    ''' bolCnx is set to True first and ends False only if a step throws.
    ''' </summary>
    Public Sub Verificar_AccesoPos(ByVal strSend As String)
        Dim networkStream As NetworkStream
        Dim client As TcpClient
        Dim server As String
        Dim bytesToSend As [Byte]()
        Dim bytes As [Byte]()
        Try
            bolCnx = True
            ' Prepare and create client connection
            client = New TcpClient
            server = Obtener_PosIp(mServerPos)

            ' Connects to the IPv4 address found by Obtener_PosIp on port intPuerto.
            client.Connect(server, intPuerto)
            networkStream = client.GetStream()
            ' Send the message
            If (networkStream.CanWrite And networkStream.CanRead) Then
                strSend = FuncCls.EncryptPassword(strSend)
                bytesToSend = System.Text.Encoding.ASCII.GetBytes(strSend)
                networkStream.Write(bytesToSend, 0, bytesToSend.Length)
                ' Assign received data to Byte array
                bytes = New [Byte](client.ReceiveBufferSize) {}
                networkStream.Read(bytes, 0, CInt(client.ReceiveBufferSize))
                ' Translate byte to string and trim garbage characters, and assign the received value to global variable.
                returndata = System.Text.Encoding.ASCII.GetString(bytes).Trim(CType(Chr(0), Char))
                returndata = FuncCls.DecryptPassword(returndata)
            End If
            ' Check if we can Read From Server
            If Not networkStream.CanRead Then
                MsgBox("No puede escribir el stream")
                ' Close down TCPclient and Network stream (Free's and releases Network Resource)
                client.Close()
            Else
                ' Check if we can Write To Server
                If Not networkStream.CanWrite Then
                    MsgBox("No puede leer el stream")
                    ' Close down TCPclient and Network stream (Free's and releases Network Resource)
                    client.Close()
                End If
            End If
            client.Close()
        Catch ex As Exception
            bolCnx = False
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the host name and returns the first IPv4 address found, or "" if the lookup fails
    ''' or finds none; the exception thrown here is caught in the same method.
    ''' </summary>
    Public Function Obtener_PosIp(ByVal server As String) As String
        Obtener_PosIp = ""
        Try
            Dim hostInfo As System.Net.IPHostEntry
            hostInfo = System.Net.Dns.GetHostEntry(server)

            Dim Address As System.Net.IPAddress
            For Each Address In hostInfo.AddressList
                ' Return IP address of type IPv4.
                If Address.AddressFamily = AddressFamily.InterNetwork Then
                    Dim dato = Address.ToString()
                    Obtener_PosIp = dato
                    Exit For
                End If
            Next
            If Obtener_PosIp = "" Then
                Throw New Exception("No localizó el IP de la POS!")
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' "00" lets the session go on, while "01", "02" and "03" each show their reason, deactivate
    ''' the account and close the form. Any other value does nothing.
    ''' </summary>
    Private Sub VerificaResultado(ByVal strValor As String)
        Select Case strValor
            Case "00"

            Case "01"
                mMsg1 = "La terminal Pos " & mPos & ",  no existe."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Inactivar_Cuenta()
                Me.Close()
            Case "02"
                mMsg1 = "La terminal Pos " & mPos & ",  ya está en operación."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Inactivar_Cuenta()
                Me.Close()
            Case "03"
                mMsg1 = "Terminales Pos excedidas."
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Inactivar_Cuenta()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Retries the server check until it succeeds or the user gives up; the check is skipped
    ''' entirely when character 83 of mVecPos is "1".
    ''' </summary>
    Private Sub Verifica_CnxSvr()
        ' Verifica si obtiene conexión a Server.
        mRei = 1
        If Mid(mVecPos, 83, 1) = "1" Then
        Else
            Try
                ' mRei is 1 before the loop. Each failed attempt shows frmPos_MsgNoCnx, and if
                ' mRei is 0 after that dialog, the account and employee are deactivated and End
                ' stops the whole application. Otherwise the check runs again.
                While mRei <> 0
                    Verificar_AccesoPos(mPos)
                    If Not bolCnx Then
                        ' Exhibe la forma que notifica la pérdida de señal con el Server
                        Dim WFrm As New frmPos_MsgNoCnx
                        WFrm.ShowDialog()
                        WFrm.Dispose()
                        If mRei = 0 Then
                            Inactivar_Cuenta()
                            Inactivar_Emp()
                            Me.Close()
                            End
                        End If
                    Else
                        Exit While
                    End If
                End While
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
