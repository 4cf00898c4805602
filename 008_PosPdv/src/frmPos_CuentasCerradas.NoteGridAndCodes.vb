' Turns the current item, held in form-level fields, into a row of the davCdx note grid:
' Asignar_Grid works out tax, table price, modifier and package adjustments and a credit-limit
' check, then appends the row. Several loaders clear a DataSet, open a connection with
' modstrcnnBDPdv, fill one table and expose its DefaultView, so a view must be loaded before the
' methods that read it (Cargar_Tipos before Cargar_VistaTipos, Carga_VistaIva before
' Asignar_GridIva). Other helpers write a QR or Code 128 image to one shared file on the current
' drive, compute a check digit, and append to a per-terminal log. Values pass through shared form
' fields such as intI, intK, intTabEp and decPre1 instead of parameters, so the order of calls
' decides which row and price are used.
Imports System.Data.SqlClient


Partial Public Class frmPos_CuentasCerradas
    Inherits Form


#Region "Declaraciones Generales"



#End Region

#Region "Funciones Y Operaciones"

    ''' <summary>
    ''' Reads every input from form fields and writes its result into davCdx, so all item fields
    ''' must be set before the call.
    ''' </summary>
    Private Sub Asignar_Grid()

        ' The bonus is scaled by quantity, e.g. decCanX 3 and decBono 2.50 give 7.50; later
        ' branches may reset it to 0.
        decBono = decCanX * decBono

        ' mBasMan acts once: it prefixes the short name with an underscore and clears itself, so
        ' the next item is unaffected.
        If mBasMan = 1 Then
            strNomCX = "_" + strNomCX
            mBasMan = 0
        Else
        End If


        ' Tax is worked out only when character 38 of mVecPdv is "1" and no tax was supplied; it
        ' uses decExtX as it stands before any repricing below, e.g. 100.00 at decPor 16 gives
        ' 16.00.
        If Mid(mVecPdv, 38, 1) = "1" Then
            If decIvaX = 0 Then
                Leer_TablaIva()
                Try
                    ' Any arithmetic failure leaves the tax at 0 instead of stopping the row.
                    decIvaX = decExtX * (decPor / 100)
                Catch ex As Exception
                    decIvaX = 0
                End Try
            End If
        Else
            decIvaX = 0
        End If



        ' When strStaEnvX is "s", no price lookup runs and the incoming unit and extended values
        ' are kept.
        If strStaEnvX = "s" Then 'unicamente exhibira eventos
        Else
            If bolTabPre = True Then 'Aplica el precio de la tabla del precio en base al cliente 
                intTabEp = intTabPre
                ' When character 25 of mVecPlu is "1", aPre1 of row intI is used whatever the
                ' table number, and the not-authorized messages are set; otherwise the price comes
                ' from table intTabEp.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Try
                        decPre1 = davTab(intI)("aPre1")
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                    bolTabPre = False
                    mMsg1 = "No aplica para plu de tiempo"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    bolTabPre = False
                Else
                    Asignar_PrecioTablero()
                End If
                ' The extended amount is rebuilt from the new unit price, e.g. 2 × 45.00 = 90.00,
                ' before Asignar_ValoresString is called.
                decUniX = decPre1
                decExtX = decCanX * decUniX

                Asignar_ValoresString()

            Else
                ' Items whose strPluX starts with "8893", or whose mPlu starts with "8897" or
                ' "8898", keep their prices.
                If Mid(strPluX, 1, 4) = "8893" Then
                Else
                    If Mid(mVecPos, 30, 1) = "1" Then 'Aplicar todos los Precios
                        If Mid(mPlu, 1, 4) = "8897" Or Mid(mPlu, 1, 4) = "8898" Then
                        Else
                            Try
                                ' mTip is taken as 1-based, so row mTip - 1 of davTpo is read; if
                                ' davTpo is not loaded or the row is missing, table 1 is used.
                                intTabPre = davTpo(mTip - 1)("aTab") 'jala tabla de pre correspondiente de la tabla especifica
                            Catch ex As Exception
                                intTabPre = 1
                            End Try

                            intTabEp = intTabPre
                            ' bolTodCat selects the variant that copies from the decPre1 to
                            ' decPre9 fields instead of reading davTab row intI.
                            If bolTodCat = True Then
                                Asignar_PrecioTablero88999()
                            Else
                                Asignar_PrecioTablero()
                            End If
                            decUniX = decPre1
                            decExtX = decCanX * decUniX
                            Asignar_ValoresString()
                        End If
                    End If
                End If
            End If
        End If

        ' With bolCmbMac set and intM at 0, the short name becomes the long name and no price
        ' change is made.
        If bolCmbMac = True And intM = 0 Then
            strNomLX = strNomCX
        Else
            If bolCmbMac = True Then
                ' For the other lines, character 32 of mVecPlu decides: "0" replaces the price
                ' with decDifMac, while "1" only indents the name.
                Select Case Mid(mVecPlu, 32, 1)
                    Case "0"
                        decUniX = 0 + decDifMac
                        decExtX = 0 + decDifMac
                        ' With no difference, the amount strings are blanked so the grid shows no
                        ' price; the three-space check stops a name being indented twice.
                        If decDifMac = 0 Then
                            strUniX = ""
                            strExtX = ""


                            Try
                                If Mid(strNomLX, 1, 3) <> "   " Then
                                    strNomLX = "   " + strNomLX
                                End If
                            Catch ex As Exception

                            End Try


                        Else
                            strUniX = Format((decDifMac), "##0.00").ToString()
                            strExtX = Format((decDifMac), "##0.00").ToString()

                            ' Obtener_intRes sets intRes; when it is 0 the name also gets the "
                            ' *Dif*" marker.
                            Obtener_intRes()
                            Select Case intRes
                                Case 0

                                    Try
                                        If Mid(strNomLX, 1, 3) <> "   " Then
                                            strNomLX = "   " + strNomLX + " *Dif*"
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Case Else

                                    Try
                                        If Mid(strNomLX, 1, 3) <> "   " Then
                                            strNomLX = "   " + strNomLX
                                        End If
                                    Catch ex As Exception

                                    End Try

                            End Select

                        End If
                        ' In the "0" case, bonus, second print field and tax are cleared whether
                        ' or not there is a difference.
                        decBono = 0
                        strImp2 = ""
                        decIvaX = 0.0

                    Case "1"
                        ' Here the name is indented without checking for an existing indent.
                        strNomLX = "   " + strNomLX
                End Select
            End If
        End If

        ' Package lines after the first (intMac above 0) are zeroed and indented whatever was set
        ' earlier.
        If bolMacPaq = True Then
            If intMac > 0 Then
                decUniX = 0
                decExtX = 0
                strUniX = ""
                strExtX = ""
                decBono = 0
                strImp2 = ""
                decIvaX = 0.0
                strNomLX = "   " + strNomLX
            End If
        End If

        ' When credit applies and a limit is set, an account not flagged by bolCta skips the row
        ' if prior balance plus account total plus this line passes the limit, e.g. 800 + 150 +
        ' 100 = 1050 over 1000; the jump also leaves bolNvoReg unchanged.
        If mCre = 1 Then
            If mMaxCre <> 0 Then
                Try
                Catch ex As Exception
                    decTotCta = 0
                End Try
                If bolCta = False Then
                    If ((mdecSalAnt + decTotCta) + decExtX) > mMaxCre Then
                        GoTo FinCre
                    End If
                End If
            End If
        End If


        ' If mBasMan also fired above, the short name ends up with two underscores.
        If bolMacPaq = True Then
            strNomCX = "_" + strNomCX
        Else
        End If


        ' No row is added for strPluX "88996", or when mImpCons is 1 and mNot is above 1, yet
        ' bolNvoReg is still set.
        If strPluX <> "88996" Then

            If mImpCons = 1 And mNot > 1 Then

            Else
                ' Both print fields are cleared before insertion, so the row always stores them
                ' blank.
                strImpX = ""
                strImp2 = ""
                Try
                    ' AddNew with BeginEdit and EndEdit commits the row to the view's table;
                    ' aTabPre is stored as 1 whichever table priced the item, and a failure only
                    ' shows a message.
                    Dim rowN As DataRowView = davCdx.AddNew
                    rowN.BeginEdit()
                    rowN.Item("aPtr") = intPtrX
                    rowN.Item("aPlu") = strPluX
                    rowN.Item("aNomL") = strNomLX
                    rowN.Item("aCan") = decCanX
                    rowN.Item("aUni") = decUniX
                    rowN.Item("aExt") = decExtX
                    rowN.Item("aPos") = strPosX
                    rowN.Item("aAbr") = strMeaX
                    rowN.Item("aMeo") = strMeoX
                    rowN.Item("aLoc") = strLocX
                    rowN.Item("aNot") = strNotX
                    rowN.Item("aVod") = strVodX
                    rowN.Item("aHor") = strHorX
                    rowN.Item("aStaEnv") = strStaEnvX
                    rowN.Item("aNomC") = strNomCX

                    rowN.Item("aGteCanc") = strGteCX
                    rowN.Item("aHorCanc") = strHorCX


                    rowN.Item("aMod") = strModX
                    rowN.Item("aImp") = strImpX

                    rowN.Item("aCan2") = strCanX
                    rowN.Item("aUni2") = strUniX
                    rowN.Item("aExt2") = strExtX
                    rowN.Item("aMotCanc") = strMotCancX

                    rowN.Item("aReo") = strReoX
                    rowN.Item("aTabPre") = 1
                    rowN.Item("aVodImp") = strVodImp
                    rowN.Item("aSku") = strCveSku

                    rowN.Item("aVec") = mVecPlu
                    rowN.Item("aNumVen") = strNumVen
                    rowN.Item("aBono") = decBono
                    rowN.Item("aImp2") = strImp2

                    rowN.Item("aTabIva") = strTabIva
                    rowN.Item("aIva2") = decIvaX

                    rowN.EndEdit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            End If
        End If
        ' Reached only when the credit check did not jump to FinCre.
        bolNvoReg = True
FinCre:

    End Sub

    ''' <summary>
    ''' Loads the vwCodBar rows whose aCve matches "9", built through PreparaStr, into davCodBar;
    ''' the DataSet is cleared first, so a failed load leaves it empty.
    ''' </summary>
    Private Sub Leer_CodBar()
        Try
            dasCodBar.Clear()

            cnnBDCodBar.ConnectionString = modstrcnnBDPdv
            cnnBDCodBar.Open()

            strCodBar = "SELECT * FROM vwCodBar WHERE aCve = " & PreparaStr("9")

            dapCodBar.SelectCommand = New SqlCommand(strCodBar, cnnBDCodBar)
            dapCodBar.Fill(dasCodBar, "tabCodBar")

            davCodBar = New DataView
            davCodBar = dasCodBar.Tables("tabCodBar").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' Runs on success and failure alike, so the connection is always closed.
            dapCodBar.Dispose()
            cnnBDCodBar.Close()
            cnnBDCodBar.Dispose()
        End Try
    End Sub

    Private Sub Leer_TablaIva()
        ' The rate is reset first, so a code not found in davIva gives 0% tax.
        decPor = 0
        ' Linear search; the first row whose aCve equals strTabIva wins, and intK is the shared
        ' form counter.
        For intK = 0 To davIva.Count - 1
            strTabX = davIva(intK)("aCve")
            If strTabX = strTabIva Then
                decPor = davIva(intK)("aPor")
                Exit For
            End If
        Next
    End Sub


    ''DOCUMENTADO 4
    Public Sub Crear_QrImage(ByVal str As String)

        ' Any previous image is deleted first; a missing file or a delete failure is ignored.
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg")
        Catch ex As Exception
        End Try

        ' Writes a 150 × 150 QR image of str to the same path Crear_CodigoDeBarra uses, so the
        ' last call wins; any failure leaves no image and raises nothing.
        Try
            Dim writer As New ZXing.BarcodeWriter()
            Dim format = ZXing.BarcodeFormat.QR_CODE
            writer.Format = format
            writer.Options.Height = 150
            writer.Options.Width = 150
            Dim result As Object


            result = writer.Write(str)
            result.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Png)
            result.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Crear_CodigoDeBarra()

        ' Builds a Code 128 barcode of mCodBar, 40 units high with a checksum.
        Dim cbTest As New iTextSharp.text.pdf.Barcode128

        With cbTest

            .BarHeight = 40.0F

            'Add barcode data
            .Code = mCodBar

            .GenerateChecksum = True
            .CodeType = 9

        End With

        Try


            ' The drawing image is encoded to PNG through SkiaSharp and reloaded as a Bitmap, then
            ' drawn onto a white-filled copy so the JPEG has a white background.
            Dim bmBarCode As New Bitmap(New MemoryStream(cbTest.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
            Dim bmBarCodeClone As Image = New Bitmap(bmBarCode.Width, bmBarCode.Height)

            With Graphics.FromImage(bmBarCodeClone)
                .FillRectangle(Brushes.White, 0, 0, bmBarCode.Width, bmBarCode.Height)
                .DrawImage(bmBarCode, 0, 0)
                .Dispose()
            End With
            bmBarCode.Dispose()

            ' The old file is removed before saving; failures in any step are swallowed.
            Try
                Kill(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg")
            Catch ex As Exception

            End Try


            bmBarCodeClone.Save(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            bmBarCodeClone.Dispose()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Appends a description and total from strDes and strTot to davIva2, which Carga_VistaIva must
    ''' have loaded.
    ''' </summary>
    Private Sub Asignar_GridIva()

        Try
            Dim rowN As DataRowView = davIva2.AddNew
            rowN.BeginEdit()
            rowN.Item("aDes") = strDes
            rowN.Item("aTot") = strTot

            rowN.EndEdit()


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Fills davIva2 from the vwProSug rows whose aDes matches "xxx"; Asignar_GridIva then adds
    ''' rows to that view.
    ''' </summary>
    Private Sub Carga_VistaIva()
        Try
            dasIva2.Clear()
            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            cnnBDIva2.Open()

            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")

            dapIva2.SelectCommand = New SqlCommand(strIva2, cnnBDIva2)
            dapIva2.Fill(dasIva2, "tabIva2")

            davIva2 = New DataView
            davIva2 = dasIva2.Tables("tabIva2").DefaultView


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Weighted sum over the first 12 characters of strFoln + strFecn, with weights alternating 1,
    ''' 3, 1, 3; non-digits count as 0 through Val.
    ''' </summary>
    Private Sub Calcular_DigVer()
        strCven = strFoln + strFecn
        intSum = 0
        intK = 0
        intI = 1
        Do
            If intK = 1 Then
                intK = 3
                GoTo acMul
            Else
                intK = 1
                GoTo acMul
            End If
acMul:
            ' Leaves intI at 13, and intI is the davTab row that the price lookups read, so this
            ' call must not fall between choosing a row and pricing it.
            intSum = intSum + (intK * Val(Mid(strCven, intI, 1)))
            intI = intI + 1
        Loop Until intI > 7 + 5


        strSuma = intSum.ToString.Trim()
        ' Rounds the sum up to the next multiple of 10, e.g. 47 gives 50 and digit 3, 123 gives
        ' 130 and digit 7; twelve digits can sum to at most 216, so three characters are enough.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
                Exit Select
            Case 2
                intSup = (Val(Mid(strSuma, 1, 1)) * 10) + 10
                Exit Select
            Case 3
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
                Exit Select
            Case Else
                Exit Select
        End Select

        intDig = intSup - intSum
        ' An exact multiple gives 10, which becomes 0, e.g. 40 gives 50 - 40 = 10, then 0.
        If intDig = 10 Then
            intDig = 0
        End If
    End Sub

    ''' <summary>
    ''' Sets decPre1 from column aPre1 to aPre9 of davTab row intI according to intTabEp, e.g. 3
    ''' reads aPre3; a missing row or column gives 0, and a table outside 1 to 9 leaves decPre1
    ''' unchanged.
    ''' </summary>
    Private Sub Asignar_PrecioTablero()
        Select Case intTabEp
            Case 1
                Try
                    decPre1 = davTab(intI)("aPre1")
                Catch ex As Exception
                    decPre1 = 0
                End Try

            Case 2
                Try
                    decPre1 = davTab(intI)("aPre2")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3
                Try
                    decPre1 = davTab(intI)("aPre3")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4
                Try
                    decPre1 = davTab(intI)("aPre4")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5
                Try
                    decPre1 = davTab(intI)("aPre5")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6
                Try
                    decPre1 = davTab(intI)("aPre6")
                Catch ex As Exception
                    decPre1 = 0
                End Try

            Case 7
                Try
                    decPre1 = davTab(intI)("aPre7")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8
                Try
                    decPre1 = davTab(intI)("aPre8")
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9
                Try
                    decPre1 = davTab(intI)("aPre9")
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select

    End Sub


    ''' <summary>
    ''' Copies decPre2 to decPre9 into decPre1 by intTabEp; table 1 and values outside 1 to 9 keep
    ''' decPre1 as it is.
    ''' </summary>
    Private Sub Asignar_PrecioTablero88999()
        Select Case intTabEp
            Case 1
                Try
                    decPre1 = decPre1
                Catch ex As Exception
                    decPre1 = 0
                End Try

            Case 2
                Try
                    decPre1 = decPre2
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 3
                Try
                    decPre1 = decPre3
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 4
                Try
                    decPre1 = decPre4
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 5
                Try
                    decPre1 = decPre5
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 6
                Try
                    decPre1 = decPre6
                Catch ex As Exception
                    decPre1 = 0
                End Try

            Case 7
                Try
                    decPre1 = decPre7
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 8
                Try
                    decPre1 = decPre8
                Catch ex As Exception
                    decPre1 = 0
                End Try
            Case 9
                Try
                    decPre1 = decPre9
                Catch ex As Exception
                    decPre1 = 0
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Loads the vwNot rows whose aPlu matches "sierr" into davCdx2.
    ''' </summary>
    Private Sub Exhibir_Pagos()

        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()

            strCdx2 = "SELECT * FROM vwNot WHERE aPlu = " & PreparaStr("sierr")

            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")

            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads all of vwTpo into davTpo, the view Asignar_Grid reads at row mTip - 1.
    ''' </summary>
    Private Sub Exhibe_Tpo()
        Try
            dasTpo.Clear()
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            strTpo = "SELECT * from vwTpo"
            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")

            If dasTpo IsNot Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
        ' Assigned after the Try, so mdavTpo mirrors whatever davTpo holds even when loading
        ' failed.
        mdavTpo = davTpo
    End Sub

    ''' <summary>
    ''' Loads all of vwTip into davTip for Cargar_VistaTipos.
    ''' </summary>
    Private Sub Cargar_Tipos()
        Try
            dasTip.Clear()
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()

            strTip = "SELECT * FROM vwTip "

            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDTip)
            dapTip.Fill(dasTip, "tabTip")

            If dasTip IsNot Nothing Then
                davTip = dasTip.Tables("tabTip").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapTip.Dispose()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Always adds exactly five entries to cmbTipo from aDes of the first five rows, with blanks
    ''' for missing rows so the positions stay fixed, e.g. three rows give three names and two
    ''' blanks; it reuses the shared intI.
    ''' </summary>
    Private Sub Cargar_VistaTipos()
        intI = 0
        For intI = 1 To 5
            Try
                cmbTipo.Items.Add(davTip(intI - 1)("aDes"))
            Catch ex As Exception
                cmbTipo.Items.Add("")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Appends strMsgLog to a log file named after mPos, prefixed by an upper-cased timestamp such
    ''' as the month abbreviation; any write failure is swallowed after disposing the writer.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim escritor As System.IO.StreamWriter = Nothing
        Try
            escritor = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Bitacoras\Pdv\Bitacora_Pos" + mPos + ".log", True)
            escritor.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper + strMsgLog)
            escritor.Close()
        Catch ex As Exception
            If escritor IsNot Nothing Then escritor.Dispose()
        End Try
    End Sub


#End Region

End Class
