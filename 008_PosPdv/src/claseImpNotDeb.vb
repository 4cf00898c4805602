' Prints a sale's note through Crystal Reports templates, and can stamp an image onto a saved PDF
' of it with iTextSharp. Reporte is the entry point: it resolves the program-files folder, then
' either prints the audit ticket or builds display strings from shared module state, blanks
' missing values in Verifica_Nulos and hands off to ExhibeReporte. Which template, subreports and
' parameters are used depends on single characters read with Mid from the shared option strings
' mVecPdv and mVecPos, each position acting as a switch when it holds "1". strPF is set only by
' Reporte, so it must run before any method that builds a path from it, Agregar_Pagado included.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports dll_m3rcurio
Imports dll_m3rcurio.Visualizador
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Threading.Thread

Public Class claseImpNotDeb
    ''' <summary>
    ''' The report document is closed, disposed and replaced before each print, so settings and data
    ''' from the previous note never carry over.
    ''' </summary>
    Dim cyrReporte1 As ReportDocument = New ReportDocument
    Dim davCdx As DataView = New DataView
    Dim datTabla As DataTable = New DataTable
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
    Dim strRepPos As String
    Dim strPathReps As String
    ''' <summary>
    ''' strPF, strDirZalvirio and strDirPdv are joined into the template folder, e.g. "C:\Program
    ''' Files (x86)" &amp; "\Sistemas Vertice" &amp; "\Punto de Venta\Reps".
    ''' </summary>
    Dim strDirZalvirio As String = "\Sistemas Vertice"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strMsgDlls As String
    Dim strTipCam As String

    ' The callers also name the pre-bill print ImprimeReposteria() and, for the audit ticket (mNotAud = 1),
    ' Ini_Class() (pieces of two versions).
    Public Sub ImprimeReposteria()
        Reporte()
    End Sub
    Public Sub Ini_Class()
        Reporte()
    End Sub
    Public Sub Reporte()
        '-EXHIBIR REPORTE CORRESPONDIENTE-
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Only the drive of the current directory is kept, so "D:\Apps\Pdv" gives
        ' "D:\VerticeDocs\Pdv\Pdf\".
        strPathReps = Mid(CurDir(), 1, 2) & "\VerticeDocs\Pdv\Pdf\"
        Cursor.Current = Cursors.WaitCursor
        ' The audit ticket takes its own short path and clears the flag, so the next call prints
        ' the normal note unless a caller sets mNotAud again.
        If mNotAud = 1 Then
            Imprimir_NotaAud()
            mNotAud = 0
        Else
            ' A Nothing mNomCta makes Trim throw, and the catch turns that into an empty name.
            Try
                strNomCta = mNomCta.Trim
            Catch ex As Exception
                strNomCta = ""
            End Try
            ' When position 12 of mVecPdv is "1" the account name is hidden. Otherwise a non-blank
            ' name gets the ">>" mark, except in mode 2; for example, " Terraza " becomes
            ' ">>Terraza" in mode 1 or 3.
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
            ' In mode 2 the name is hidden when either position 12 or position 32 is "1", while
            ' modes 1 and 3 look only at position 12.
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
            Try
                ' mTip counts from 1 while the view's rows start at 0. A missing row, a missing
                ' column or a null value leaves the sale type description empty.
                strDesTel = mdavTpo(mTip - 1).Item("aDes").Trim
            Catch ex As Exception
                strDesTel = ""
            End Try
            ' Position 33 hides the sale type description in modes 1 and 3, and position 34 hides
            ' it in mode 2.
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
            ' An empty mCli prints no contact line. Otherwise mTel chooses the label, with 0
            ' giving "Cliente  " and any other value "Teléfono  ", and mCli follows the label.
            If mCli = "" Then
                strTel = ""
            Else
                If mTel = 0 Then
                    strTel = "Cliente  " & mCli
                Else
                    strTel = "Teléfono  " & mCli
                End If
            End If
            ' With position 16 set, the dollar message is blanked and both dollar amounts are
            ' zeroed in the shared state, so later readers of mDecDlls and mdecCamDl also see 0.
            If Mid(mVecPos, 16, 1) = "1" Then   'Entraron dlls
                strMsgDlls = ""
                mDecDlls = 0
                mdecCamDl = 0
            Else
                strMsgDlls = "Dlls USA"
            End If
            strRepPos = "00"
            ' Only mTip values 1 and 2 set a report name; any other value leaves mNomRep as it
            ' was.
            Select Case mTip
                Case 1
                    mNomRep = "15  CORTE DE CAJERO"
                Case 2
                    mNomRep = "FIN  DE  TURNO"
            End Select
            ' The format "###.00" keeps two decimals and drops a leading zero, so 17.5 gives "Tc:
            ' 17.50" and 0.5 gives "Tc:  .50".
            If Mid(mVecPos, 18, 1) = "1" Then   'Entraron dlls
                strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
            Else
                strTipCam = ""
            End If
            ' Nulls must be blanked before ExhibeReporte passes these values to SetParameterValue.
            Verifica_Nulos()
            ExhibeReporte()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Only mode 1 builds and prints a note; any other modRep value just sets and resets the wait
    ''' cursor. Apart from the steps guarded on their own, every step sits in one Try, so a missing
    ''' template, subreport or parameter name stops the print and shows the error box.
    ''' </summary>
    Private Sub ExhibeReporte()
        Dim mRespuesta As Boolean = True
        Cursor.Current = Cursors.WaitCursor
            Select Case modRep
                Case 1
                    Try
                        cyrReporte1.Close()
                        cyrReporte1.Dispose()
                        cyrReporte1 = New ReportDocument
                        ' Position 77 of mVecPos picks the "cyrNotaDu" family over "cyrNotaD", and
                        ' mForNot completes the name, so "003" gives cyrNotaD003.rpt.
                        If Mid(mVecPos, 77, 1) = "1" Then
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDu" & mForNot & ".rpt"
                        Else
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaD" & mForNot & ".rpt"
                        End If
                        ' For a note that is not plan empresa, a template missing on disk falls
                        ' back to format 000 of the same family.
                        Select Case mBolStaNR
                            Case Is = False
                                If Mid(mVecPos, 77, 1) = "1" Then
                                    If File.Exists(strRep) Then
                                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDu" & mForNot & ".rpt"
                                    Else
                                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDu000.rpt"
                                    End If
                                Else
                                    If File.Exists(strRep) Then
                                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaD" & mForNot & ".rpt"
                                    Else
                                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaD000.rpt"
                                    End If
                                End If
                            ' mRespuesta is always True here, so this branch is the plan empresa
                            ' case (mBolStaNR True). When the DN template with the same format
                            ' number exists, it is loaded; otherwise cyrNotaDN000.rpt is.
                            Case mRespuesta
                                If File.Exists(strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN" & mForNot & ".rpt") Then
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN" & mForNot & ".rpt"
                                Else
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN000.rpt"
                                End If
                        End Select
                        ' Position 102 of mVecPdv replaces whichever name was chosen above with
                        ' the "cyrNotaDb" template of the same format number. This name gets no
                        ' existence check and no 000 fallback.
                        If Mid(mVecPdv, 102, 1) = "1" Then
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDb" & mForNot & ".rpt"
                        End If
                        cyrReporte1.Load(strRep)
                        ' The main section is filled from modDataView on every print. Each
                        ' subreport below is fed only when its mVecPdv position is not "1" or, for
                        ' Pagos, Descuentos, Propina and Iva, only when the note is not plan
                        ' empresa. Each subreport name must exist in the loaded template.
                        datTabla = modDataView.ToTable
                        cyrReporte1.SetDataSource(datTabla)
                        If mBolStaNR = False Then ' Si NO es plan empresa 
                            datTabla = modDataView2.ToTable
                            cyrReporte1.Subreports("Pagos").SetDataSource(datTabla)
                        End If
                        If Mid(mVecPdv, 93, 1) <> "1" Then  'MENSAJE
                            datTabla = modDataViewMsg.ToTable
                            cyrReporte1.Subreports("Mensaje").SetDataSource(datTabla)
                        End If
                        If Mid(mVecPdv, 91, 1) <> "1" Then  'PROPINA SUGERIDA
                            datTabla = mdatProSug
                            cyrReporte1.Subreports("PropinaSug").SetDataSource(datTabla)
                        End If
                        If mBolStaNR = False Then ' Si NO es plan empresa 
                            datTabla = modDataViewDsc.ToTable
                            cyrReporte1.Subreports("Descuentos").SetDataSource(datTabla)
                        End If
                        If Mid(mVecPdv, 95, 1) <> "1" Then  'CODBAR
                            datTabla = mdatCodBar
                            cyrReporte1.Subreports("CodBar").SetDataSource(datTabla)
                        End If
                        If Mid(mVecPdv, 94, 1) <> "1" Then  'DATOSCLI
                            datTabla = mdatCli
                            cyrReporte1.Subreports("DatosCli").SetDataSource(datTabla)
                        End If
                        If Mid(mVecPdv, 92, 1) <> "1" Then  'FIRMA
                            datTabla = modDataViewFir.ToTable
                            cyrReporte1.Subreports("Firma").SetDataSource(datTabla)
                        End If
                        If mBolStaNR = False Then ' Si NO es plan empresa 
                            datTabla = modDataViewPro.ToTable
                            cyrReporte1.Subreports("Propina").SetDataSource(datTabla)
                        End If
                        If mBolStaNR = False Then ' Si NO es plan empresa 
                            datTabla = modDataViewIva.ToTable
                            cyrReporte1.Subreports("Iva").SetDataSource(datTabla)
                        End If
                        ' A template without a CodBarW subreport makes this step throw, and the
                        ' error is ignored so the print goes on.
                        If Mid(mVecPdv, 96, 1) <> "1" Then  'CODBARWM
                            Try
                                datTabla = mdatCodBarW
                                cyrReporte1.Subreports("CodBarW").SetDataSource(datTabla)
                            Catch ex5 As Exception
                            End Try
                        End If
                        cyrReporte1.SetParameterValue("NombreComercial", mNomEmpCom)
                        cyrReporte1.SetParameterValue("NombreEmpresa", mNomEmp)
                        cyrReporte1.SetParameterValue("Domicilio", mDomEmp)
                        cyrReporte1.SetParameterValue("Colonia", mColEmp)
                        cyrReporte1.SetParameterValue("Ciudad", mCiuEmp)
                        cyrReporte1.SetParameterValue("Rfc", "RFC  " & mRfcEmp)
                        ' When position 66 of mVecPos is "1", the amount in words is dropped and
                        ' the account is labelled "Table  ". Otherwise the text amount prints and
                        ' the account is labelled "Cuenta  ".
                        Select Case Mid(mVecPos, 66, 1)     'IMPORTE EN TEXTO
                            Case "1"
                                cyrReporte1.SetParameterValue("ImporteEnTexto", "")
                                cyrReporte1.SetParameterValue("Cuenta", "Table  " & mCta)
                            Case Else
                                cyrReporte1.SetParameterValue("ImporteEnTexto", modImpTxt)
                                cyrReporte1.SetParameterValue("Cuenta", "Cuenta  " & mCta)
                        End Select
                        cyrReporte1.SetParameterValue("Mesero", mEmp)
                        cyrReporte1.SetParameterValue("NombreM", mNomEmpC)   'Nombre del empleado (Notas)
                        cyrReporte1.SetParameterValue("Personas", mPer & "p")
                        cyrReporte1.SetParameterValue("Notas", "N" & mNumNota)
                        cyrReporte1.SetParameterValue("Pos", mPos & "t")
                        cyrReporte1.SetParameterValue("MsgDlls", strMsgDlls)
                        cyrReporte1.SetParameterValue("Dlls", mDecDlls)
                        ' A plan empresa note gets only the Iva parameter. A normal note gets the
                        ' totals, amount owed, tip and subtotal instead, which matches the
                        ' subreports fed above.
                        If mBolStaNR = True Then ' Si es plan empresa
                            cyrReporte1.SetParameterValue("Iva", mdecIva)
                        End If
                        If mBolStaNR = False Then ' Si NO es plan empresa
                            cyrReporte1.SetParameterValue("Total", mdecTot)
                            cyrReporte1.SetParameterValue("TotDebe", mdecTotDeb)
                            cyrReporte1.SetParameterValue("Propina", mdecPro)
                            cyrReporte1.SetParameterValue("TitProp", mTitPro)
                            cyrReporte1.SetParameterValue("SubTotal", mdecSub)
                        End If
                        cyrReporte1.SetParameterValue("NomCta", strNomCta)
                        cyrReporte1.SetParameterValue("Telefono", strTel)
                        cyrReporte1.SetParameterValue("TipVta", strDesTel)
                        cyrReporte1.SetParameterValue("Plus", mdecPlus)
                        cyrReporte1.SetParameterValue("Tca", strTipCam)
                        ' Failures while setting these two parameters are ignored, so templates
                        ' without TokenCash or LeyTkn still print.
                        Try
                            cyrReporte1.SetParameterValue("TokenCash", mTknCash)
                            cyrReporte1.SetParameterValue("LeyTkn", mLeyTkn)
                        Catch ex2 As Exception
                        End Try
                        cyrReporte1.SetParameterValue("Td01", mMsgPro)
                        ' Position 65 puts mImpNot in Td02; otherwise Td02 is left empty.
                        If Mid(mVecPos, 65, 1) = "1" Then   'CODIGO DEVOLUCION
                            cyrReporte1.SetParameterValue("Td02", mImpNot.ToString)
                        Else
                            cyrReporte1.SetParameterValue("Td02", "")
                        End If
                        cyrReporte1.SetParameterValue("Td03", "Atendido por " & mAbrNom)
                        cyrReporte1.SetParameterValue("Td04", "")
                        cyrReporte1.SetParameterValue("Td05", mNomSuc)
                        cyrReporte1.SetParameterValue("Td06", "")
                        cyrReporte1.SetParameterValue("Td07", "")
                        cyrReporte1.SetParameterValue("Td08", "")
                        cyrReporte1.SetParameterValue("Td09", "")
                        cyrReporte1.SetParameterValue("Td10", "")

                        ' With mExhRep "1" the printer is only chosen and nothing is printed here.
                        ' Otherwise one copy prints, and a second copy prints when mbolDupDeb is
                        ' True.
                        If mExhRep = "1" Then
                            cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                        Else
                            Try
                                cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                                ' The arguments ask for one uncollated copy, with start and end
                                ' page 0 meaning all pages. Printer errors are ignored.
                                cyrReporte1.PrintToPrinter(1, False, 0, 0)
                                If mbolDupDeb = True Then
                                    cyrReporte1.PrintToPrinter(1, False, 0, 0)
                                End If
                            Catch ex As Exception
                            End Try
                            Return
                        End If
                    Catch ex4 As Exception
                        MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
            End Select
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' In VB a string compared with Nothing is also equal when it is "", so both Nothing and empty
    ''' values end up as "". The shared variables are changed in place, so later users see the
    ''' blanks too.
    ''' </summary>
    Private Sub Verifica_Nulos()
        '--- Verifica que las variables tengan datos, para evitar error al exhibir reporte ---
        If mNomEmpCom = Nothing Then
            mNomEmpCom = ""
        End If
        If mNomEmp = Nothing Then
            mNomEmp = ""
        End If
        If mDomEmp = Nothing Then
            mDomEmp = ""
        End If
        If mColEmp = Nothing Then
            mColEmp = ""
        End If
        If mCiuEmp = Nothing Then
            mCiuEmp = ""
        End If
        If mRfcEmp = Nothing Then
            mRfcEmp = ""
        End If
        If modImpTxt = Nothing Then
            modImpTxt = ""
        End If
        If mCta = Nothing Then
            mCta = ""
        End If
        If mEmp = Nothing Then
            mEmp = ""
        End If
        If mNomEmpC = Nothing Then
            mNomEmpC = ""
        End If
        If mPer = Nothing Then
            mPer = ""
        End If
        If mNumNota = Nothing Then
            mNumNota = ""
        End If
        If mPos = Nothing Then
            mPos = ""
        End If
        If strMsgDlls = Nothing Then
            strMsgDlls = ""
        End If
        If strNomCta = Nothing Then
            strNomCta = ""
        End If
        If strTel = Nothing Then
            strTel = ""
        End If
        If strDesTel = Nothing Then
            strDesTel = ""
        End If
        If strTipCam = Nothing Then
            strTipCam = ""
        End If
        If mTknCash = Nothing Then
            mTknCash = ""
        End If
        If mLeyTkn = Nothing Then
            mLeyTkn = ""
        End If
        If mMsgPro = Nothing Then
            mMsgPro = ""
        End If

    End Sub

    ''' <summary>
    ''' The method stamps the saved PDF of the current folio with MsgPag.png from under strPF, so
    ''' Reporte must have set strPF first.
    ''' </summary>
    Private Sub Agregar_Pagado()
        Try
            ' Pads the folio to six digits, e.g. "123" becomes "000123". A folio longer than six
            ' is kept as it is.
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            ' A failure while padding leaves an empty folio, and the paths below then name ".pdf"
            ' and "P.pdf" in the year folder.
            mstrFolio = ""
        End Try
            ' Rename fails when the target exists, so the original is deleted before the stamped
            ' copy takes its name. A failed stamp keeps the original; the other steps ignore their
            ' own failure.
            strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
            ' For example, folio "000123" gives Notas\year\000123.pdf and the stamped copy
            ' Notas\year\000123P.pdf, with the year taken from the current date.
            strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & "P.pdf"
            If File.Exists(strPdf1) Then
                Try
                    ' Any stamped copy left from earlier is removed here; when the file is
                    ' missing, Kill throws and the error is ignored.
                    Kill(strPdf2)
                Catch ex As Exception

                End Try
                strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgPag.png"
                Try
                    ' A stamping error leaves the original PDF untouched and ends the method.
                    AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                Catch ex As Exception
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
    ''' Writes outputFile as a copy of sourceFile with the image drawn centred over every page;
    ''' sourceFile is only read. On an error it closes whatever it had opened and then rethrows.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(sourceFile As String, outputFile As String, watermarkImage As String)
        Dim stamper As PdfStamper = Nothing
        Dim fs As FileStream = Nothing
        Dim reader As PdfReader = Nothing
        Dim img As Image = Nothing
        Dim overlay As PdfContentByte = Nothing
        Dim pageSize As Rectangle = Nothing
        Dim pageCount As Integer = 0
        Dim x As Single
        Dim y As Single
        Try
            '--- Rgistrar (bind) el archivo PDF y marcar de agua mediante Readers. ----
            ' create a new PDF reader based on the PDF template document
            reader = New PdfReader(sourceFile)
            ' The size of the first page, rotation included, sets the placement for all pages, so
            ' pages of other sizes get the image at the same coordinates.
            pageSize = reader.GetPageSizeWithRotation(1)
            '--- Poder editar el archivo PDF ---
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)
            ' create an instance of the watermark
            img = Image.GetInstance(watermarkImage)
            ' set absolute position to center it on the page
            If img.Width > pageSize.Width OrElse img.Height > pageSize.Height Then
                '--- Ajustar la imagen al tamaño del documento --- 
                img.ScaleToFit(pageSize.Width, pageSize.Height)
                ' ScaleToFit keeps the aspect ratio, so an 800x400 image on a 612x792 page becomes
                ' 612x306 and sits at x 0, y 243.
                x = (pageSize.Width - img.ScaledWidth) / 2.0F
                y = (pageSize.Height - img.ScaledHeight) / 2.0F
            Else
                ' An image that fits keeps its size, so a 200x100 image on a 612x792 page sits at
                ' x 206, y 346.
                x = (pageSize.Width - img.Width) / 2.0F
                y = (pageSize.Height - img.Height) / 2.0F
            End If
            ' set absolute position to center it on the page
            img.SetAbsolutePosition(x, y)
            ' get the count of the number of pages in the document
            pageCount = reader.NumberOfPages
            ' loop through the total number of pages
            '--- Empezar a registrar las paginas a partir del area de la primera ---
            For i As Integer = 1 To pageCount
                ' The over-content layer draws above the existing page content, and the same image
                ' instance is reused on every page.
                overlay = stamper.GetOverContent(i)
                overlay.AddImage(img)
            Next
            ' close the streams and flush the contents to the output PDF
            stamper.Close()
            ' Closing the stamper writes the output file and also closes the file stream.
            reader.Close()
        Catch ex As Exception
            ' Each object is closed only if it was created before the failure. The rethrow makes
            ' Agregar_Pagado stop before it deletes the original.
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch ex3 As Exception
                End Try
            End If
            If fs IsNot Nothing Then
                fs.Close()
            End If
            If reader IsNot Nothing Then
                reader.Close()
            End If
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Prints the audit ticket from cyrNotaAud plus the format number, using only the main data and
    ''' a reduced set of parameters. There is no 000 fallback, and only one copy prints whatever
    ''' mbolDupDeb holds.
    ''' </summary>
    Private Sub Imprimir_NotaAud()
        Try
            cyrReporte1.Close()
            cyrReporte1.Dispose()
            cyrReporte1 = New ReportDocument
            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaAud" & mForNot & ".rpt"
            cyrReporte1.Load(strRep)
            datTabla = modDataView.ToTable
            cyrReporte1.SetDataSource(datTabla)
            cyrReporte1.SetParameterValue("NombreComercial", mNomEmpCom)
            cyrReporte1.SetParameterValue("Td01", mMsgPro)
            cyrReporte1.SetParameterValue("Td02", mImpNot.ToString)
            cyrReporte1.SetParameterValue("Cuenta", "Cuenta  " & mCta)
            cyrReporte1.SetParameterValue("Mesero", mEmp)
            cyrReporte1.SetParameterValue("NombreM", mNomEmpC)   'Nombre del empleado (Notas)
            cyrReporte1.SetParameterValue("Personas", mPer & "p")
            cyrReporte1.SetParameterValue("Notas", "N" & mNumNota)
            cyrReporte1.SetParameterValue("Td03", "")
            cyrReporte1.SetParameterValue("Td04", "")
            cyrReporte1.SetParameterValue("Td05", mNomSuc)
            cyrReporte1.SetParameterValue("Td06", "")
            cyrReporte1.SetParameterValue("Td07", "")
            cyrReporte1.SetParameterValue("Td08", "")
            cyrReporte1.SetParameterValue("Td09", "")
            cyrReporte1.SetParameterValue("Td10", "")
            ' As for the note, mExhRep "1" only selects the printer. Print errors are ignored, and
            ' other errors show the same error box.
            If mExhRep = "1" Then
                cyrReporte1.PrintOptions.PrinterName = mNomImpNot
            Else
                Try
                    cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                    cyrReporte1.PrintToPrinter(1, False, 0, 0)

                Catch ex As Exception
                End Try
                Return
            End If
        Catch ex4 As Exception
            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
