' Prints and archives a customer note through Crystal Reports, driven by module-level globals and
' by single-character flags at fixed positions of the configuration strings mVecPdv, mVecPos and
' mVecEmp. ClaseImpNotCov is the entry point: it works out the Program Files folder and builds the
' account, phone and exchange-rate texts, then calls Verifica_Nulos and ExhibeReporte in that
' order. ExhibeReporte loads the template chosen by mForNot and fills the main report and its
' subreports from the module's DataViews. It then sets parameters, may open the cash drawer,
' prints, and exports a PDF through Crear_Pdf. Agregar_Pagado uses AddWatermarkImage to stamp an
' image over an archived note PDF and swaps the stamped copy in under the original name.
Imports System.Windows
Imports System.Data
Imports System.Data.odbc
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO

Public Class claseImpNotaCover

    ''' <summary>
    ''' Closed, disposed and replaced on every ExhibeReporte run; Crear_Pdf exports from it, so it
    ''' must already be loaded and filled when Crear_Pdf runs.
    ''' </summary>
    Dim cyrReporte3 As New ReportDocument
    Dim strRepPos As String
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim intI As Integer
    Dim strMon As String
    Dim strReporte As String
    Dim strPF As String
    Dim strPdf As String
    Dim strFecha As String
    Dim strNomCta As String
    Dim strRep As String
    Dim strDesTel As String
    Dim strTel As String
    Dim strPathReps As String
    ''' <summary>
    ''' Folder fragments appended to strPF to reach the installed report templates and the watermark
    ''' image.
    ''' </summary>
    Dim strDirZalvirio As String = "\Valmora Software"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strMsgDlls As String
    Dim strTipCam As String

    ''' <summary>
    ''' All output happens only when modRep is 3; other modes still run the preparation and the null
    ''' checks.
    ''' </summary>
    Sub ClaseImpNotCov()

        ' When the process reports AMD64, templates are looked up under the Program Files (x86)
        ' folder, otherwise under the folder that programfiles names.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")

        If (strPF = "AMD64") Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Mid takes the first two characters of the current directory, the drive letter and colon,
        ' so a current directory on drive D puts this folder under D:. Only Crear_Pdf uses it, and
        ' only for modes other than 3.
        strPathReps = Mid(CurDir(), 1, 2) & "\ValmoraDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor

        Try
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try

        ' Flag 12 of mVecPdv suppresses the account name. Otherwise a non-blank name gets a ">>"
        ' prefix, except in mode 2: " Mesa 4 " becomes ">>Mesa 4".
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                ElseIf Not modRep = 2 Then
                    strNomCta = ">>" & strNomCta
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If

        ' Per-mode suppression: modes 1 and 3 repeat flag 12, and mode 2 uses flag 32 instead.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 12, 1) = "1" Then strNomCta = ""
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then strNomCta = ""
        End Select

        Try
            ' mTip is one-based here, so mTip 1 reads the first entry; any failure of the lookup
            ' leaves the description empty.
            strDesTel = mdavTpo(mTip - 1)("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try

        ' Flag 33 blanks the description in modes 1 and 3, and flag 34 does so in mode 2.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 33, 1) = "1" Then strDesTel = ""
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then strDesTel = ""
        End Select

        ' An empty mCli gives no line; otherwise mTel 0 labels it as the customer and any other
        ' value as a phone number.
        If mCli = "" Then
            strTel = ""
        ElseIf mTel = 0 Then
            strTel = "Cliente  " & mCli
        Else
            strTel = "Teléfono  " & mCli
        End If

        ' Flag 16 turns the dollar block off. Because mDecDlls and mdecCamDl are globals, zeroing
        ' them here also makes the Dlls and CambioDl parameters 0, and the zeros stay for later
        ' readers.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If

        ' Names the PDF file used for modes other than 3, which becomes Reps\00.pdf under
        ' strPathReps.
        strRepPos = "00"

        ' mTip values other than 1 and 2 leave mNomRep unchanged.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        ' The "###.00" format has optional integer digits, so 17.5 becomes "17.50" and 0.5 becomes
        ' ".50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If


        ' Runs before ExhibeReporte so that string globals passed as report parameters hold ""
        ' rather than Nothing.
        Verifica_Nulos()
        ExhibeReporte()

        ' ExhibeReporte can leave through Exit Sub before its own reset, so the cursor is restored
        ' here.
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ExhibeReporte()

        Cursor.Current = Cursors.WaitCursor

        Select Case modRep
            Case 3

                Try
                    ' Releases the report from the previous run before loading a fresh document.
                    If cyrReporte3 IsNot Nothing Then
                        cyrReporte3.Close()
                        cyrReporte3.Dispose()
                    End If
                    cyrReporte3 = New ReportDocument
                    ' The template name carries mForNot, so mForNot "2" loads cyrNotaCover2.rpt; a
                    ' missing file makes Load throw, and the outer Catch shows the message.
                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCover" & mForNot & ".rpt"
                    cyrReporte3.Load(strRep)

                    ' mExhRep is tested here before it is reassigned from mVecPdv further down, so
                    ' this check sees the value it held on entry. Flag 95 of mVecEmp also
                    ' suppresses the drawer, and Abrir_Caja has its own flag checks.
                    If Not mExhRep = "1" Then
                        If Not Mid(mVecEmp, 95, 1) = "1" Then
                            Abrir_Caja()
                        End If
                    End If

                    ' datTabla is reused for each source. Subreport names must match those in the
                    ' template, or the call throws and the rest of the report is abandoned.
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

                    ' The Iva subreport receives rows only when mBolStaNR is False; when it is
                    ' True, the tax goes in through the Iva parameter further down instead.
                    If Not mBolStaNR Then
                        datTabla = modDataViewIva.ToTable
                        cyrReporte3.Subreports("Iva").SetDataSource(datTabla)
                    End If


                    cyrReporte3.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte3.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte3.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte3.SetParameterValue("Colonia", mColEmp)
                    cyrReporte3.SetParameterValue("Ciudad", mCiuEmp)
                    cyrReporte3.SetParameterValue("Rfc", "RFC  " & mRfcEmp)

                    ' Flag 66 of mVecPos switches the Cuenta and Folio labels to English and
                    ' blanks the amount in words.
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
                    If mBolStaNR Then
                        cyrReporte3.SetParameterValue("Iva", mdecIva)
                    End If
                    cyrReporte3.SetParameterValue("Total", mdecTot)
                    cyrReporte3.SetParameterValue("Plus", mdecPlus)
                    cyrReporte3.SetParameterValue("NomCta", strNomCta)
                    cyrReporte3.SetParameterValue("Propina", mdecPro)
                    cyrReporte3.SetParameterValue("TitProp", mTitPro)
                    cyrReporte3.SetParameterValue("CopiaCliente", mMsgCopCli)
                    cyrReporte3.SetParameterValue("Tca", strTipCam)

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
                    ' The first character of mVecPdv chooses the path: "1" exports the PDF without
                    ' a print call, and any other value prints and then exports.
                    mExhRep = Mid(mVecPdv, 1, 1)
                    strReporte = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"

                    If mExhRep = "1" Then

                        cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                        Crear_Pdf()

                        ' mSoloEnv 1 leaves without resetting the cursor; ClaseImpNotCov resets it
                        ' after this returns.
                        Select Case mSoloEnv
                            Case 0
                            Case 1 'No imprime
                                Exit Sub
                            Case 2
                        End Select

                    Else
                        Try

                            cyrReporte3.PrintOptions.PrinterName = mNomImpNot

                            ' mSoloEnv 0 and 2 print one copy, and a second when mBolDupVel is
                            ' set; 1 prints nothing. The PDF is created afterwards in every case.
                            Select Case mSoloEnv
                                Case 0
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                    If mBolDupVel Then cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                Case 1
                                Case 2
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                    If mBolDupVel Then cyrReporte3.PrintToPrinter(1, False, 0, 0)
                            End Select

                            Crear_Pdf()

                        Catch ex As Exception
                            ' A printing failure is shown here, so the PDF is skipped but the
                            ' outer handler is not reached.
                            MsgBox(ex.Message)
                        End Try

                        Exit Sub

                    End If


                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            Case Else

        End Select

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Either flag 114 or flag 115 of mVecEmp enables the drawer. Errors are discarded so a drawer
    ''' problem never stops the note from printing.
    ''' </summary>
    Private Sub Abrir_Caja()

        If Mid(mVecEmp, 114, 1) = "1" Or Mid(mVecEmp, 115, 1) = "1" Then
            Try
                Dim ApDrw As New Drawer
                ApDrw.KickDrawer(mNomImpNot)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' For String variables, VB's = treats Nothing and "" as equal, so each test passes for either
    ''' value and always leaves "".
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


    ''' <summary>
    ''' Mode 3 writes to the dated archive folder, for example Notas\&lt;year&gt;\000123.pdf under
    ''' mPathPdf; other modes compute a path but configure no export, so they only delete the old
    ''' file.
    ''' </summary>
    Private Sub Crear_Pdf()

        Select Case modRep
            Case 3
                mRep = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
            Case Else
                mRep = strPathReps & "Reps\" & strRepPos & ".pdf"
        End Select

        Try
            ' Any old file is deleted first; an error, such as a missing file, is ignored.
            Kill(mRep)
        Catch ex As Exception

        End Try

        Try
            Dim oDiskOpt As New CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim objExpOpt As CrystalDecisions.Shared.ExportOptions
            Dim objPdfOpt As CrystalDecisions.Shared.PdfRtfWordFormatOptions

            objPdfOpt = New CrystalDecisions.Shared.PdfRtfWordFormatOptions

            oDiskOpt.DiskFileName = mRep 'this specifies the location to save to PDF file


            Select Case modRep
                Case 3
                    ' Creates the year folder when it does not exist yet, so the export does not
                    ' fail on a new year.
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(mRep))
                    ' The export goes to the disk file named by oDiskOpt in PDF format; Export
                    ' then writes it.
                    objExpOpt = cyrReporte3.ExportOptions
                    With objExpOpt
                        .ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.DiskFile
                        .ExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                        .DestinationOptions = oDiskOpt
                        .FormatOptions = objPdfOpt
                    End With
            End Select

            Select Case modRep
                Case 3
                    cyrReporte3.Export()
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Pads the folio to six digits to match the archived file name: "123" becomes "000123". Len of
    ''' Nothing is 0, which gives "000000", and folios of six or more characters stay unchanged.
    ''' </summary>
    Private Sub Agregar_Pagado()

        Try
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try

        strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
        strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & "P.pdf"

        ' The order matters. A stale stamped copy is removed, the stamped copy is written next to
        ' the original, and only then is the original deleted and the copy renamed in its place.
        ' If stamping throws, Exit Sub leaves the original untouched.
        If System.IO.File.Exists(strPdf1) Then

            Try
                Kill(strPdf2)
            Catch ex As Exception
            End Try

            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgPag.png"

            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
                Exit Sub
            End Try

            Try
                Kill(strPdf1)
            Catch ex As Exception
            End Try

            Try
                ' Funcion de VB6 para renombrar archivos
                Rename(strPdf2, strPdf1)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Stamps one image, centred using the first page's size, over the content of every page of
    ''' sourceFile and writes the result to outputFile; on failure it closes what it opened and
    ''' rethrows.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Dim waterMark As iTextSharp.text.Image = Nothing
        Dim directcontent As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim pageSize As iTextSharp.text.Rectangle = Nothing
        Dim pageCount As Integer = 0

        Try
            'Creación del lector del PDF
            reader = New iTextSharp.text.pdf.PdfReader(sourceFile)
            ' The size of page 1, with rotation, is used to place the image on all pages, so pages
            ' of other sizes get the same position.
            pageSize = reader.GetPageSizeWithRotation(1)

            'Creación del escritor del PDF
            fs = New System.IO.FileStream(outputFile, FileMode.Create)
            stamper = New iTextSharp.text.pdf.PdfStamper(reader, fs)

            'Establecemos el watermark
            waterMark = iTextSharp.text.Image.GetInstance(watermarkImage)

            'Dimensionamos el watermark
            Dim left As Single
            Dim top As Single

            ' ScaleToFit keeps the aspect ratio. A 612x792 page with an 800x400 image scales by
            ' 612/800 to 612x306, which gives left 0 and top (792 - 306) / 2 = 243.
            If waterMark.Width > pageSize.Width OrElse waterMark.Height > pageSize.Height Then
                'escalando la imagen al tamaño de la página
                waterMark.ScaleToFit(pageSize.Width, pageSize.Height)

                'Centramos la imagen
                left = (pageSize.Width - waterMark.ScaledWidth) / 2
                top = (pageSize.Height - waterMark.ScaledHeight) / 2
            Else
                'calculamos el margen de cada lado
                left = (pageSize.Width - waterMark.Width) / 2
                top = (pageSize.Height - waterMark.Height) / 2
            End If

            'Posicionamos la imagen
            waterMark.SetAbsolutePosition(left, top)

            pageCount = reader.NumberOfPages

            'Recorremos las paginas
            For i As Integer = 1 To pageCount
                ' GetOverContent draws above the existing page content, so the image sits on top
                ' of the note's text.
                directcontent = stamper.GetOverContent(i)
                directcontent.AddImage(waterMark)
            Next

            ' The stamper is closed before the reader, because closing the stamper writes the
            ' output file from the reader's pages.
            stamper.Close()
            reader.Close()

        Catch ex As Exception
            ' Cleans up before rethrowing, so Agregar_Pagado's Catch can exit without open handles
            ' on the files.
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch exCierre As Exception
                End Try
            End If
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
            Throw ex
        End Try
    End Sub

End Class
