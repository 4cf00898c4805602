' Builds a customer note from a Crystal Reports template, then shows it in the viewer or sends it
' to the printer, and exports it to PDF. This happens only when modRep is 3. On load, the form
' works out the install folder, account name, phone text, dollar message and exchange-rate text
' from shared module values and flag strings. It then replaces null strings with empty ones and
' calls ExhibeReporte. ExhibeReporte loads the template, may open the cash drawer, binds the main
' report and its subreports, sets every parameter, and hands off to Crear_Pdf. The report document
' is released when the form closes. Helpers for stamping a "paid" image onto an existing PDF and
' for hiding the viewer's tab strip sit alongside.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Public Class frmPos_ImpNotaCover

    ''' <summary>
    ''' Loaded and filled only when modRep is 3. ExhibeReporte replaces this instance, and the
    ''' Closed handler disposes of it.
    ''' </summary>
    Dim cyrReporte3 As New ReportDocument
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim intI As Integer
    ''' <summary>
    ''' strPF ends up holding the Program Files folder under which report templates and images are
    ''' looked up.
    ''' </summary>
    Dim strMon, strReporte, strPF, strPdf, strFecha As String
    Dim strNomCta, strRep, strDesTel, strTel, strRepPos As String
    Dim strPathReps As String
    ''' <summary>
    ''' These two folder fragments are appended to strPF to reach the .rpt templates.
    ''' </summary>
    Dim strDirZalvirio As String = "\Sistemas SIERRA"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1, strPdf2, strMarcaAgua, strMsgDlls As String
    Dim strTipCam As String

    Private Sub frmPos_ImpNotaCover_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the environment reports AMD64, the x86 Program Files folder is used; otherwise the
        ' plain Program Files folder is used.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Mid(CurDir, 1, 2) keeps only the drive letter and colon, so a current folder of
        ' "D:\Apps\Pos" gives "D:\SierraDocs\Pdv\Pdf\".
        strPathReps = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor

        ' mNomCta may be Nothing, in which case Trim throws and the account name falls back to
        ' empty.
        Try
            strNomCta = mNomCta.Trim()
        Catch ex As Exception
            strNomCta = ""
        End Try
        ' If character 12 of mVecPdv is "1", the name is blanked. Otherwise a non-empty name gets
        ' a ">>" prefix unless modRep is 2, so "Mesa 4" becomes ">>Mesa 4".
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    If modRep <> 2 Then
                        strNomCta = ">>" & strNomCta
                    End If
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If

        ' A second pass after the prefix: modes 1 and 3 clear the name on character 12 of mVecPdv,
        ' and mode 2 on character 32.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then
                    strNomCta = ""
                End If
        End Select

        'Datos telefono
        Try
            ' mTip is 1-based, so its description is row mTip - 1 of mdavTpo. An out-of-range
            ' index or a null field is caught and leaves the text empty.
            strDesTel = mdavTpo(mTip - 1).Item("aDes").Trim()
        Catch ex As Exception
            strDesTel = ""
        End Try
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then
                    strDesTel = ""
                End If
        End Select
        ' An empty mCli gives no text. Otherwise mTel = 0 labels the value "Cliente  " and any
        ' other mTel labels it "Teléfono  ".
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If

        ' When character 16 of mVecPos is "1", the shared dollar amount and dollar change are
        ' zeroed. This happens before they are passed as report parameters, so the note shows no
        ' dollar figures.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If

        ' "00" becomes the PDF file name that Crear_Pdf uses for modes other than 3.
        strRepPos = "00"
        ' Only mTip values 1 and 2 set mNomRep; any other value leaves it as it was.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select
        ' Format "###.00" gives two decimals, so 17.5 prints as "Tc:  17.50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If


        ' Must run before ExhibeReporte so that no report parameter receives Nothing.
        Verifica_Nulos()

        ExhibeReporte()

        ' Resizing happens only after the report has been built, and only when mRes is 1.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm()
            objResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub frmPos_ImpNotaCover_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Any failure while closing or disposing of the report is ignored so the form can still
        ' close.
        Try
            Select Case modRep
                Case 3
                    cyrReporte3.Close()
                    cyrReporte3.Dispose()
            End Select
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ExhibeReporte()

        Cursor.Current = Cursors.WaitCursor

        ' Only mode 3 builds a report; for other modes the viewer stays empty.
        Select Case modRep
            Case 3
                Try
                    ' Disposes of the previous document, including the one created by the field
                    ' initializer, before a fresh one is loaded.
                    If cyrReporte3 IsNot Nothing Then cyrReporte3.Dispose()
                    cyrReporte3 = New ReportDocument
                    ' mForNot selects the template variant, e.g. "1" loads "...\Sistemas
                    ' SIERRA\Punto de Venta\Reps\cyrNotaCover1.rpt".
                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCover" & mForNot & ".rpt"
                    cyrReporte3.Load(strRep)

                    ' At this point mExhRep still holds its value from before this call, because
                    ' it is only re-read further down. The drawer is kicked only when that value
                    ' is not "1" and character 95 of mVecEmp is not "1".
                    If mExhRep <> "1" AndAlso Mid(mVecEmp, 95, 1) <> "1" Then
                        Abrir_Caja()
                    End If

                    ' Each data view is converted to its own table before binding. The subreport
                    ' names must match the ones defined in the template.
                    datTabla = modDataView.ToTable
                    cyrReporte3.SetDataSource(datTabla)

                    datTabla = modDataView2.ToTable
                    cyrReporte3.Subreports("Pagos").SetDataSource(datTabla)

                    datTabla = modDataViewMsg.ToTable
                    cyrReporte3.Subreports("Mensaje").SetDataSource(datTabla)

                    datTabla = modDataViewDsc.ToTable
                    cyrReporte3.Subreports("Descuentos").SetDataSource(datTabla)

                    datTabla = modDataViewPro.ToTable
                    cyrReporte3.Subreports("Propina").SetDataSource(datTabla)

                    ' mBolStaNR picks how tax appears: when False, a table is bound to the "Iva"
                    ' subreport; when True, a single "Iva" amount parameter is set.
                    If mBolStaNR = False Then
                        datTabla = modDataViewIva.ToTable
                        cyrReporte3.Subreports("Iva").SetDataSource(datTabla)
                    End If

                    cyrReporte3.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte3.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte3.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte3.SetParameterValue("Colonia", mColEmp)
                    cyrReporte3.SetParameterValue("Ciudad", mCiuEmp)
                    cyrReporte3.SetParameterValue("Rfc", "RFC  " & mRfcEmp)

                    ' When character 66 of mVecPos is "1", the note drops the amount in words and
                    ' uses "Table" and "ID #:" labels instead of "Cuenta" and "Folio".
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            cyrReporte3.SetParameterValue("ImporteEnTexto", "")
                            cyrReporte3.SetParameterValue("Cuenta", "Table  " & mCta)
                            cyrReporte3.SetParameterValue("Folio", "ID #:  " & mstrFolio)
                        Case Else
                            cyrReporte3.SetParameterValue("ImporteEnTexto", modImpTxt)
                            cyrReporte3.SetParameterValue("Cuenta", "Cuenta  " & mCta)
                            cyrReporte3.SetParameterValue("Folio", "Folio  " & mstrFolio)
                    End Select

                    cyrReporte3.SetParameterValue("Mesero", mEmp)
                    cyrReporte3.SetParameterValue("NombreM", mNomEmpC)
                    cyrReporte3.SetParameterValue("Personas", mPer & "p")
                    cyrReporte3.SetParameterValue("Notas", "N" & mNumNota)
                    cyrReporte3.SetParameterValue("Pos", mPos & "t")
                    cyrReporte3.SetParameterValue("MsgDlls", strMsgDlls)
                    cyrReporte3.SetParameterValue("Dlls", mDecDlls)
                    cyrReporte3.SetParameterValue("CambioMn", mdecCamMn)
                    cyrReporte3.SetParameterValue("CambioDl", mdecCamDl)
                    cyrReporte3.SetParameterValue("Subtotal", mdecSub)
                    If mBolStaNR = True Then
                        cyrReporte3.SetParameterValue("Iva", mdecIva)
                    End If
                    cyrReporte3.SetParameterValue("Total", mdecTot)
                    cyrReporte3.SetParameterValue("Plus", mdecPlus)
                    cyrReporte3.SetParameterValue("NomCta", strNomCta)
                    cyrReporte3.SetParameterValue("Propina", mdecPro)
                    cyrReporte3.SetParameterValue("TitProp", mTitPro)
                    cyrReporte3.SetParameterValue("CopiaCliente", mMsgCopCli)
                    cyrReporte3.SetParameterValue("Tca", strTipCam)

                    ' Every parameter the template declares needs a value, so the unused Td slots
                    ' are given empty strings.
                    cyrReporte3.SetParameterValue("Td01", "")
                    cyrReporte3.SetParameterValue("Td02", mAbrNom)
                    cyrReporte3.SetParameterValue("Td03", mHorImp)
                    cyrReporte3.SetParameterValue("Td04", "")
                    cyrReporte3.SetParameterValue("Td05", mNomSuc)
                    cyrReporte3.SetParameterValue("Td06", "")
                    cyrReporte3.SetParameterValue("Td07", "")
                    cyrReporte3.SetParameterValue("Td08", "")
                    cyrReporte3.SetParameterValue("Td09", "")
                    cyrReporte3.SetParameterValue("Td10", "")

                    ' Character 1 of mVecPdv decides between showing the report in the viewer
                    ' ("1") and printing it directly (anything else).
                    mExhRep = Mid(mVecPdv, 1, 1)
                    strReporte = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"

                    ' In viewer mode the PDF is still written. mSoloEnv 1 closes the form at once,
                    ' while 0 and 2 leave the report on screen.
                    If mExhRep = "1" Then
                        cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                        CrystalReportViewer1.ReportSource = cyrReporte3
                        Crear_Pdf()
                        Select Case mSoloEnv
                            Case 0
                            Case 1
                                Me.Close()
                            Case 2
                        End Select
                    Else
                        ' A printer error is shown to the user and the PDF is still written. The
                        ' form still closes afterwards.
                        Try
                            cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                            ' mSoloEnv 0 and 2 print one uncollated copy; page range 0, 0 asks
                            ' Crystal for all pages. mSoloEnv 1 skips printing and only exports.
                            Select Case mSoloEnv
                                Case 0
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                Case 1
                                Case 2
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                            End Select
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                        Crear_Pdf()
                        Me.Close()
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
        End Select

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Abrir_Caja()

        ' The drawer is kicked through the note printer when character 114 or character 115 of
        ' mVecEmp is "1". A drawer failure is ignored so the note still prints.
        If Mid(mVecEmp, 114, 1) = "1" Or Mid(mVecEmp, 115, 1) = "1" Then

            Try
                Dim carro As New PosPdv.Drawer
                Call carro.KickDrawer(mNomImpNot)
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' In Visual Basic a string compared with Nothing is also equal for "", so empty values stay
    ''' empty and only null ones change.
    ''' </summary>
    Private Sub Verifica_Nulos()

        If mNomEmpCom = Nothing Then mNomEmpCom = ""
        If mNomEmp = Nothing Then mNomEmp = ""
        If mDomEmp = Nothing Then mDomEmp = ""
        If mColEmp = Nothing Then mColEmp = ""
        If mCiuEmp = Nothing Then mCiuEmp = ""
        If mRfcEmp = Nothing Then mRfcEmp = ""
        If modImpTxt = Nothing Then modImpTxt = ""
        If mCta = Nothing Then mCta = ""
        If mEmp = Nothing Then mEmp = ""
        If mNomEmpC = Nothing Then mNomEmpC = ""
        If mPer = Nothing Then mPer = ""
        If mNumNota = Nothing Then mNumNota = ""
        If mPos = Nothing Then mPos = ""
        If strMsgDlls = Nothing Then strMsgDlls = ""
        If mstrFolio = Nothing Then mstrFolio = ""
        If strNomCta = Nothing Then strNomCta = ""
        If mTitPro = Nothing Then mTitPro = ""
        If mMsgDup = Nothing Then mMsgDup = ""
        If mMsgCopCli = Nothing Then mMsgCopCli = ""
        If mPropInc = Nothing Then mPropInc = ""
        If mCodBar = Nothing Then mCodBar = ""
        If strTel = Nothing Then strTel = ""
        If strDesTel = Nothing Then strDesTel = ""
        If strTipCam = Nothing Then strTipCam = ""
        If mCertificado = Nothing Then mCertificado = ""
        If mPuntos = Nothing Then mPuntos = ""

    End Sub
    Private Sub Crear_Pdf()

        ' Mode 3 writes to mPathPdf\Notas\<current year>\<folio>.pdf, the same path ExhibeReporte
        ' builds. Other modes point at strPathReps\Reps\00.pdf.
        Select Case modRep
            Case 3
                mRep = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
            Case Else
                mRep = strPathReps & "Reps\" & strRepPos & ".pdf"
        End Select

        Try
            ' Deletes any earlier file so the export replaces it. A missing file raises an error,
            ' which is ignored.
            Kill(mRep)
        Catch ex As Exception
        End Try

        CrystalReportViewer1.Refresh()

        Try
            Dim diskOpts As New DiskFileDestinationOptions
            Dim pdfOptions As New PdfRtfWordFormatOptions
            Dim ExpOpts As ExportOptions

            With diskOpts
                .DiskFileName = mRep
            End With
            ' Only mode 3 sets export options and exports. In other modes the method only deletes
            ' the old file.
            Select Case modRep
                Case 3
                    With cyrReporte3
                        ExpOpts = .ExportOptions
                        With ExpOpts
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = diskOpts
                            .FormatOptions = pdfOptions
                        End With
                    End With
            End Select
            Select Case modRep
                Case 3
                    cyrReporte3.Export()
            End Select
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Agregar_Pagado()

        Try
            ' Left-pads the folio with zeros to six characters, e.g. "42" becomes "000042", so it
            ' matches the stored PDF name.
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try

        strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" + mstrFolio + ".pdf"
        strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" + mstrFolio + "P.pdf"

        ' Nothing happens unless the note's PDF already exists. The stamped copy is written to a
        ' "P" file, then renamed over the original.
        If System.IO.File.Exists(strPdf1) = True Then

            Try
                Kill(strPdf2)
            Catch ex As Exception
            End Try

            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgPag.png"

            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
                ' If stamping fails, the original PDF is left as it was and the steps that replace
                ' it are skipped.
                Exit Sub
            End Try

            Try
                Kill(strPdf1)
            Catch ex As Exception
            End Try

            Try
                Rename(strPdf2, strPdf1)
            Catch ex As Exception
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Stamps one image, centred, over the content of every page of sourceFile and writes the
    ''' result to outputFile. Page 1's size is used to place the image on all pages.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, _
        ByVal watermarkImage As String)

        Dim reader As PdfReader = Nothing
        Dim r As Rectangle
        Dim stamper As PdfStamper = Nothing
        Dim fs As FileStream = Nothing
        Dim img As Image = Nothing
        Dim cb As PdfContentByte = Nothing
        Dim rect As Rectangle = Nothing
        Dim pageCount As Integer = 0 ' initialize pageCount to 0

        Try

            ' open the reader
            reader = New PdfReader(sourceFile)

            ' Warning! get only first page size this wont work for a mixed page size input pdf
            ' you will loos track of all the pages be carefull here
            r = reader.GetPageSizeWithRotation(1)

            ' open the wtermarked PDF
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)

            ' create the imaage form the file
            img = Image.GetInstance(watermarkImage)

            ' Find the center of the main document
            Dim xPosition As Single
            Dim yPosition As Single

            ' If the image is larger than the page in either direction, it is scaled to fit while
            ' keeping its shape. For example, an 800x400 image on a 612x792 page becomes 612x306
            ' and is placed at x = 0, y = 243.
            If img.Width > r.Width OrElse img.Height > r.Height Then
                img.ScaleToFit(r.Width, r.Height)

                xPosition = ((r.Width - img.ScaledWidth) / 2)
                yPosition = ((r.Height - img.ScaledHeight) / 2)
            Else
                ' An image that fits keeps its size: a 200x100 image on a 612x792 page sits at x =
                ' 206, y = 346.
                xPosition = ((r.Width - img.Width) / 2)
                yPosition = ((r.Height - img.Height) / 2)
            End If


            img.SetAbsolutePosition(xPosition, yPosition)

            ' assign targetPageCount with the number of pages in the input PDF
            pageCount = reader.NumberOfPages

            Dim i As Integer = 1
            ' iTextSharp page numbers start at 1, so the loop runs from 1 to NumberOfPages
            ' inclusive.
            Do While i <= pageCount

                ' get the underneath the content i we need upside us not below 
                cb = stamper.GetOverContent(i)

                ' add the calculated rectnagle wich is the supplied image rectangle
                ' this is rarly usefull but it cosider the image is vector in result pdf
                cb.AddImage(img)
                i += 1
            Loop

            ' close the streams wich will ensure that everything gets saved
            stamper.Close()
            reader.Close()

        Catch ex As System.Exception

            ' Each resource is closed in its own Try so that one failing close does not stop the
            ' others. The original error is then rethrown to the caller.
            Try
                If stamper IsNot Nothing Then stamper.Close()
            Catch
            End Try
            Try
                If fs IsNot Nothing Then fs.Close()
            Catch
            End Try
            Try
                If reader IsNot Nothing Then reader.Close()
            Catch
            End Try

            ' throw the exception ot the caller wich will handle the pdfReader if needed
            Throw ex

        End Try

    End Sub
    ''' <summary>
    ''' Finds the viewer's PageView by type name and treats its first child as the page tab control,
    ''' and hides the viewer's StatusBar. The tabs are shrunk to fixed one-pixel-high buttons. If no
    ''' PageView is found, the settings land on an unattached new TabControl.
    ''' </summary>
    Private Sub ConfiguraReporte()

        Dim paginaReporte As CrystalDecisions.Windows.Forms.PageView
        Dim ctrlReporte As Object
        Dim tabC As New TabControl

        Dim strNomControl As String

        For Each ctrlReporte In CrystalReportViewer1.Controls
            strNomControl = UCase(ctrlReporte.GetType().Name)
            If strNomControl = "PAGEVIEW" Then
                paginaReporte = ctrlReporte
                tabC = paginaReporte.Controls(0)
            ElseIf strNomControl = "STATUSBAR" Then
                CType(ctrlReporte, StatusBar).Visible = False
            End If
        Next

        With tabC
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With

    End Sub

End Class
