' Handles several order-screen chores around a shared order grid. When the screen closes, it
' checks whether any grid line is already marked "s", deletes the account only when none is, and
' for orders flagged by bolNvoCdx posts quantities through a stored procedure on its own
' connection. It also paints buttons from the image path in strBoton, styles and orders the grid's
' columns, and maps fifty buttons into an array. It writes barcode and QR images to fixed files on
' the current drive, computes a check digit, and drives a serial customer display. Scanned SKUs
' are resolved, priced and then displayed or registered. Most routines talk to each other through
' shared form fields such as intI, strStaEnv, strCveSku and decPre, not through parameters or
' return values.
Imports System
Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports System.IO.File
Imports System.Data.SqlClient.SqlConnection
Imports System.Net.WebClient

Imports ZXing
Imports ZXing.QrCode
Imports ZXing.Common
Imports ZXing.Datamatrix
Imports System.IO.Ports

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

#Region "Inventario"

    Private Sub Verificar_Inventario()
        ' The connection is opened once before the loop and closed after it, so every
        ' Inventario_EnLinea call inside the loop runs while cnnBDInv is open.
        cnnBDInv.ConnectionString = Module1.modstrcnnBDPdv
        cnnBDInv.Open()

        ' The loop bound comes from davCdx while the cells are read from grdCdx, so both must hold
        ' the same rows in the same order.
        For intI = 0 To davCdx.Count - 1
            Try
                ' Each cell read has its own Try, so a missing or null cell turns into "" or 0 and
                ' does not abort the other rows.
                strStaEnv = grdCdx.Rows(intI).Cells("StaEnv").Value.ToString.Trim
            Catch ex As Exception
                strStaEnv = ""
            End Try
            Try
                intCan = CInt(grdCdx.Rows(intI).Cells("Can2").Value)
            Catch ex As Exception
                intCan = 0
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value.ToString.Trim
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value.ToString.Trim
            Catch ex As Exception
                mVecPlu = ""
            End Try
            ' Lines already marked "s" are skipped, so only lines without that mark reach the
            ' stored procedure.
            If strStaEnv <> "s" Then
                ' Only rows whose Vec string has "1" as its fourth character are posted. A Vec
                ' value shorter than four characters gives "" from Mid and is skipped.
                If Mid(mVecPlu, 4, 1) = "1" Then
                    ' The command text goes into the shared strInv field because
                    ' Inventario_EnLinea takes no arguments.
                    strInv = "EXEC dbo.sp_SumarInv " & PreparaStr(intCan) & "," & PreparaStr(strPluX)
                    Inventario_EnLinea()
                End If
            End If
        Next
        cnnBDInv.Close()
        cnnBDInv.Dispose()
    End Sub

#End Region

#Region "Salir"

    Private Sub Salir()
        ' mSalirOrd is set before any other exit step runs, so everything called below sees it as
        ' 1.
        mSalirOrd = 1
        Inactivar_Cuenta()
        ' Verificar_Plus_s must run before intSend is tested, because it is what resets and sets
        ' intSend.
        Verificar_Plus_s()
        If intSend = 0 Then
            Borrar_Cta()
        End If
        ' The inventory posting runs only for orders with bolNvoCdx set, and it runs after the
        ' account steps.
        If bolNvoCdx = True Then
            Verificar_Inventario()
        End If
    End Sub

    Private Sub Verificar_Plus_s()


        ' intSend is reset here, and Exit For stops at the first "s" line, so it ends as 0 or 1
        ' and acts as a flag, not a count.
        intSend = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strStaEnv = grdCdx.Rows(intI).Cells("StaEnv").Value.ToString.Trim
            Catch ex As Exception
                strStaEnv = ""
            End Try
            If strStaEnv = "s" Then intSend = intSend + 1 : Exit For
        Next

    End Sub

#End Region

#Region "Activar Botones"

    Private Sub Asignar_BtnEnviar()
        Try
            ' Every Asignar_Btn routine loads from the shared strBoton path, so strBoton must hold
            ' the intended image before each call. A missing or unreadable file leaves the button
            ' with no background image.
            Me.btnEnviar.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnEnviar.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnIzq()
        Try
            Me.btnIzq.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnIzq.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnDer()
        Try
            Me.btnDer.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnDer.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnImprimir()
        Try
            Me.btnImprimir.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnImprimir.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnMasOpc()
        Try
            Me.btnMasOpc.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnMasOpc.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnOcuTab()
        Try
            Me.btnOcuTab.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnOcuTab.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnModNot()
        Try
            ' This routine paints btnReord, not a control named after the routine.
            Me.btnReord.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnReord.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnTotal()
        Try
            Me.btnTotal.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnTotal.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnEfectivo()
        Try
            Me.btnEfectivo.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnEfectivo.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnTabIni()
        Try
            Me.btnTabIni.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnTabIni.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnBorCan()
        Try
            Me.btnBorCan.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnBorCan.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Asignar_BtnSalir()
        Try
            Me.btnSalir.BackgroundImage = System.Drawing.Image.FromFile(strBoton)
        Catch ex As Exception
            Me.btnSalir.BackgroundImage = Nothing
        End Try
    End Sub


#End Region

#Region "Mensajes"

    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim dlgX As New frmPos_Mensaje()
        ' The dialog is modal and takes no arguments. Proceso_Sku sets mMsg1, mMsg1Aut and
        ' mintMsgAut before calling this routine.
        dlgX.ShowDialog()
        dlgX.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The log write happens only after the dialog has been closed.
        Grabar_ErrLogMsg()
    End Sub

    Private Sub Exhibir_Confirmacion()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim dlgX As New frmPos_Confirmar()
        dlgX.ShowDialog()
        dlgX.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each named column must exist in grdCdx. Setting DisplayIndex changes only the visual order,
    ''' not the index used by Cells("...").
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx()
        With grdCdx
            .Columns("Can2").DisplayIndex = 0
            .Columns("NomL").DisplayIndex = 1
            .Columns("Ext2").DisplayIndex = 2
            .Columns("StaEnv").DisplayIndex = 3
            .Columns("Nota").DisplayIndex = 4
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
    ''' This order differs from Ordenar_ColumnasCdx only in that Nota and StaEnv swap positions 3
    ''' and 4.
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

    Private Sub Asignar_PrmGrdCdx()

        Dim mStyle As New DataGridViewCellStyle()
        With mStyle
            .BackColor = Color.WhiteSmoke
        End With
        grdCdx.AlternatingRowsDefaultCellStyle = mStyle
        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False
        grdCdx.AllowUserToAddRows = False
        grdCdx.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        grdCdx.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        grdCdx.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Character 123 of mVecPos chooses between a 3D outer border and removing all cell
        ' borders.
        If Mid(mVecPos, 123, 1) = "1" Then
            grdCdx.BorderStyle = BorderStyle.Fixed3D
        Else
            grdCdx.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If
    End Sub

    Private Sub Cargar_Botones()
        ' Slots 1 to 50 are filled and slot 0 is left unused, so intB must allow indexes up to 50.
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

#End Region

#Region "Codigo de Barra"

    Private Sub Crear_CodigoDeBarra()
        Try
            Dim codigo As New Barcode128
            ' The Code 128 image is 40 units high, and its checksum is generated from mCodBar.
            codigo.BarHeight = 40
            codigo.Code = mCodBar
            codigo.GenerateChecksum = True
            codigo.CodeType = Barcode.CODE128
            Try
                ' The barcode is rendered, encoded to PNG bytes through SkiaSharp, and decoded
                ' back into a GDI Bitmap so it can be drawn with System.Drawing.
                Dim Bitmap As New Bitmap(New MemoryStream(codigo.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
                Dim gr As Graphics
                Dim imgX As System.Drawing.Image = New Bitmap(Bitmap.Width, Bitmap.Height)
                gr = Graphics.FromImage(imgX)

                ' Painting white first means any transparent pixels from the PNG come out white in
                ' the saved JPEG.
                gr.FillRectangle(Brushes.White, 0, 0, Bitmap.Width, Bitmap.Height)
                gr.DrawImage(Bitmap, 0, 0)
                gr.Dispose()
                Bitmap.Dispose()
                Try
                    ' Mid(CurDir(), 1, 2) keeps the drive part of the current directory, so
                    ' "C:\Apps" gives "C:\SybeDex\Pdv\CodBar.jpg". A failed delete, for example
                    ' because no file exists yet, is ignored.
                    Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg")
                Catch ex As Exception
                End Try
                ' Any failure in rendering or saving is swallowed by the Try blocks, so the caller
                ' gets no signal if the file was not written.
                imgX.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg", Imaging.ImageFormat.Jpeg)
                imgX.Dispose()


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This writes to the same CodBar.jpg file as Crear_CodigoDeBarra, so whichever routine runs
    ''' last decides that file's content.
    ''' </summary>
    Public Sub Crear_QrImage(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg")
        Catch ex As Exception

        End Try
        Dim qrcode As BarcodeWriter
        Dim img
        Try
            qrcode = New BarcodeWriter()
            qrcode.Format = BarcodeFormat.QR_CODE
            qrcode.Options.Height = 150
            qrcode.Options.Width = 150
            qrcode.Options.Margin = 1

            img = qrcode.Write(str)
            ' The QR image is 150 by 150 pixels with a margin of 1 and is saved in PNG format
            ' under the .jpg name.
            img.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the separate file CodBarQ.jpg, so this image can exist alongside CodBar.jpg and
    ''' CodBarW.jpg.
    ''' </summary>
    Public Sub Crear_QrImageQ(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarQ.jpg")
        Catch ex As Exception

        End Try
        Dim qrcode As BarcodeWriter
        Dim img
        Try
            qrcode = New BarcodeWriter()
            qrcode.Format = BarcodeFormat.QR_CODE
            qrcode.Options.Height = 150
            qrcode.Options.Width = 150
            qrcode.Options.Margin = 1

            img = qrcode.Write(str)
            img.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarQ.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the separate file CodBarW.jpg, with the same size and margin as the other QR routines.
    ''' </summary>
    Public Sub Crear_QrImageW(ByVal str As String)
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarW.jpg")
        Catch ex As Exception

        End Try
        Dim qrcode As BarcodeWriter
        Dim img
        Try
            qrcode = New BarcodeWriter()
            qrcode.Format = BarcodeFormat.QR_CODE
            qrcode.Options.Height = 150
            qrcode.Options.Width = 150
            qrcode.Options.Margin = 1

            img = qrcode.Write(str)
            img.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBarW.jpg", System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Digito Verificador"

    Private Sub Calcular_DigVer()

        ' Only the first 12 characters of the combined folio and date string are weighted.
        ' Positions beyond the string, or non-digits, give Val = 0.
        strCven = strFoln + strFecn
        intSum = 0
        intK = 0
        intI = 1
        While intI < 13
            ' intK starts at 0, so the weights alternate 1, 3, 1, 3 starting from the first
            ' character.
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
            intI = intI + 1
        End While
        strSuma = intSum.ToString.Trim
        ' The sum is at most 6*9 + 6*27 = 216, so one to three digits covers every case. intSup is
        ' the next multiple of ten above the tens part, for example 47 gives 50 and 123 gives 130.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = (Val(Mid(strSuma, 1, 1)) * 10) + 10
            Case 3
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
        End Select
        ' The check digit is the distance up to intSup, for example 50 - 47 = 3. A sum that is
        ' already a multiple of ten, such as 40, gives 10 and becomes 0.
        intDig = intSup - intSum
        If intDig = 10 Then intDig = 0
    End Sub

#End Region

#Region "Displays"

    ''' <summary>
    ''' The screen is cleared with character 12 before writing. Both lines are sent exactly as
    ''' given, with no padding or trimming.
    ''' </summary>
    Public Sub ExhibirPanPre(ByVal line1$, ByVal line2$)
        sendCustDisp(ChrW(12))

        Dim str = Chr(11) & Chr(24)   'Inicio de la primer linea
        sendCustDisp(str)
        sendCustDisp(line1)
        ' This control sequence moves output to the second line before line2 is sent.
        str = Chr(11) & Chr(10) & Chr(13) & Chr(24)
        sendCustDisp(str)

        sendCustDisp(line2)
    End Sub


    Public Sub sendCustDisp(ByVal text)
        Try
            ' Any write error, such as a closed or unset port, is swallowed, so display failures
            ' never interrupt the caller.
            mySerialPort.Write(text)
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Sku"

    Private Sub txtSku_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSku.KeyDown

        ' Enter or the Down arrow starts processing, but only while mBolBanda is False.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso mBolBanda = False Then Proceso_Sku()

    End Sub

    Private Sub Proceso_Sku()
        mdecImp = 0
        strPeso = ""

        strCveSku = txtSku.Text
        strCveSkuOri = strCveSku

        Try
            ' A code starting with "2" is treated as a weighed item. In "2012340015007",
            ' characters 2 to 6 give SKU "01234" and characters 8 to 12 give weight "01.500".
            ' Characters 7 and 13 are dropped.
            If Mid(strCveSkuOri, 1, 1) = "2" Then
                strCveSku = Mid(strCveSkuOri, 2, 5)
                strPeso = Mid(strCveSkuOri, 8, 2) + "." + Mid(strCveSkuOri, 10, 3)
            End If
        Catch ex As Exception
        End Try


        ' If the first lookup leaves a value in strCveAlt, the lookup is repeated with that code.
        Leer_Sku()
        If strCveAlt <> "" Then
            strCveSku = strCveAlt
            Leer_Sku()
        End If

        txtSku.Text = ""

        ' When both conditions hold, VAT is added to the price, for example 100 at 16 becomes 116.
        ' mMasOpc is then cleared so the next scan is not affected.
        If mMasOpc = 1 AndAlso Mid(mVecPdv, 38, 1) = "1" Then
            Leer_Iva()
            decPre = decPre * (1 + (decPorcIva / 100))
            mMasOpc = 0
        End If
        If bolExisteSku = True Then
            If mNot > 1 Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Dim dlgX As New frmPos_Nota()
                dlgX.ShowDialog()
                dlgX.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If

            ' The full scanned code, including any weight digits, is restored before display or
            ' registration.
            strCveSku = strCveSkuOri
            ' mExhPre 1 only shows the price and 2 only shows the stock in mPre. Neither registers
            ' the item.
            Select Case mExhPre
                Case 1
                    mNum = strCveSku
                    mDes = strNomLX
                    mPre = decPre
                    Exhibir_Precio()
                Case 2
                    mNum = strCveSku
                    mDes = strNomLX
                    Calcular_Existencia()
                    mPre = decExi
                    Exhibir_Precio()
                Case Else
                    ' For restricted items, flagged by character 3 of strVecSku, the warning is
                    ' shown and the item is still registered afterwards.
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


#End Region

End Class
