' Builds a Crystal Reports bill from the shared note data and either shows it in the viewer or
' prints it, and in both cases exports a PDF named by the folio. Load does the work in a fixed
' order. It first formats the header strings (account name, sale type, client or phone, dollar
' message, exchange rate) under flag positions of mVecPdv and mVecPos. Next, Asignar_CB writes the
' bar code and two QR images as files and loads them into mdatCodBar, mdatCodBarQ and mdatCodBarW.
' Verifica_Nulos then turns Nothing strings into empty ones, and ExhibeReporte binds everything.
' Only modRep 3 produces a report.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports CrystalDecisions.Windows.Forms
Imports System.Data.OleDb
Imports System.io
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Diagnostics

Public Class frmImp_ImpNotaCobro2
    ''' <summary>
    ''' Used only when modRep is 3: ExhibeReporte replaces it with a fresh document, and the Closed
    ''' handler closes and disposes it.
    ''' </summary>
    Dim cyrReporte3 As New ReportDocument
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim intI As Integer
    Dim strMon, strReporte, strPF, strPdf, strFecha, strNomCta, strRep, strDesTel, strTel As String
    Dim strRepPos, strPathReps As String
    ''' <summary>
    ''' Joined after strPF to find the .rpt layouts; the first piece also locates the watermark
    ''' image in Agregar_Pagado.
    ''' </summary>
    Dim strDirZalvirio As String = "\Vendora Soft"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1, strPdf2, strMarcaAgua, strMsgDlls, strTipCam As String
    Dim bolNoImpCodBar As Boolean
    ''' <summary>
    ''' bolImpCB and bolStacert are declared As String, so the True and False assigned to them are
    ''' stored as text and converted back when they are tested.
    ''' </summary>
    Dim strFoln, strFecn, strCodBar, bolImpCB, bolStacert, strCven, strSuma, strFol, strPath As String
    Dim intDig, intSta97, intSum, intK, intSup As Integer
    Dim decPunUtil As Decimal
    ' The error of a failed PrintToPrinter, "" when it printed: the caller logs it.
    Friend strMsgErr As String = ""

    Private Sub frmImp_ImpNotaCobro2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PROCESSOR_ARCHITECTURE reports the process's own bitness, so a 64-bit process looks
        ' under the x86 Program Files, while a 32-bit process reads programfiles, which on a
        ' 64-bit system already points at the x86 folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Only Crear_Pdf reads this folder, and only for reports other than modRep 3.
        strPathReps = "C:\VendoraDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor

        'Obtiene Nombre de Mesero
        Try
            ' If mNomCta is Nothing, Trim throws and the name falls back to "".
            strNomCta = mNomCta.Trim
        Catch ex As System.Exception
            strNomCta = ""
        End Try
        ' When position 12 of mVecPdv is "1", the name is hidden. Otherwise a non-empty name gets
        ' the ">>" prefix except under modRep 2, so "Terraza" becomes ">>Terraza".
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    If modRep <> 2 Then
                        strNomCta = ">>" + strNomCta
                    End If
                End If
            Catch ex As System.Exception
                strNomCta = ""
            End Try
        End If
        ' A second pass by report type: modRep 2 hides the name by position 32 instead, and modRep
        ' 1 and 3 repeat the position 12 test.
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
        'Obtiene tipo de Venta
        Try
            ' mTip is 1-based, so mTip 2 reads row 1 of mdavTpo. An index out of range, or a
            ' missing aDes, leaves the sale type blank.
            strDesTel = mdavTpo(mTip - 1)("aDes").trim
        Catch ex As System.Exception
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

        'Obtiene Telefono
        If mCli = "" Then
            strTel = ""
        Else
            ' mTel 0 labels mCli as a client code and any other value labels it as a phone, e.g.
            ' "Teléfono  5551234".
            If mTel = 0 Then
                strTel = "Cliente  " + mCli
            Else
                strTel = "Teléfono  " + mCli
            End If
        End If

        'Obtiene mensaje de dolar
        If Mid(mVecPos, 16, 1) = "1" Then
            ' With position 16 set, the dollar block is suppressed. The shared mDecDlls and
            ' mdecCamDl are also zeroed, so the Dlls and CambioDl parameters print 0.
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If
        
        ' Crear_Pdf uses this to name the non-modRep-3 export, giving "00.pdf".
        strRepPos = "00"
        
        ' Only mTip 1 and 2 set a report name; other values leave mNomRep as it was.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        If Mid(mVecPos, 18, 1) = "1" Then
            ' "###.00" always shows two decimals but drops a leading zero: 17.5 gives "Tc:  17.50"
            ' and 0.85 gives "Tc:  .85".
            strTipCam = "Tc:  " + Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If

        ' Asignar_CB reads these flags, so they are reset before it runs on each load.
        bolStacert = False
        bolImpCB = False
        bolNoImpCodBar = False

        ' The bar code tables must be built before ExhibeReporte binds the CodBar subreports.
        ' Verifica_Nulos runs after Asignar_CB so that the mCodBar it set is also covered.
        Asignar_CB()

        Verifica_Nulos()
        ExhibeReporte()

        ' With mRes 1 the form is scaled to mWidht by mHeight and then recentred.
        If mRes = 1 Then
            Dim objResize As New claseResizeForm
            objResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmImp_ImpNotaCobro2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Only modRep 3 owns cyrReporte3. Errors are swallowed so closing the form never fails on
        ' the report's state.
        Try
            Select Case modRep
                Case 3
                    cyrReporte3.Close()
                    cyrReporte3.Dispose()
            End Select
        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub ExhibeReporte()
        ' A constant True, used below as the Case value that catches mBolStaNR True.
        Dim bolStaNR As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Select Case modRep

            Case 3
                Try
                    cyrReporte3 = New ReportDocument
                    ' Position 77 of mVecPos picks the "Cu" or "C" layout family. With mForNot
                    ' "003" the path ends in "\cyrNotaC003.rpt".
                    If Mid(mVecPos, 77, 1) = "1" Then
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCu" + mForNot + ".rpt"
                    Else
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC" + mForNot + ".rpt"
                    End If

                    ' Case Nothing compares mBolStaNR with its type's default, which for a Boolean
                    ' is False. If the file built above is missing, the generic 000 layout is used
                    ' instead.
                    Select Case mBolStaNR
                        Case Nothing 'Si no es nota
                            If File.Exists(strRep) Then
                                If Mid(mVecPos, 77, 1) = "1" Then
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCu" + mForNot + ".rpt"
                                Else
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC" + mForNot + ".rpt"
                                End If
                            Else
                                strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaC000.rpt"
                            End If

                        ' When mBolStaNR is True, the CN family is used, falling back to
                        ' cyrNotaCN000 when the C or Cu file tested above is missing.
                        Case bolStaNR
                            If File.Exists(strRep) Then
                                strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCN" + mForNot + ".rpt"
                            Else
                                strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCN000.rpt"
                            End If
                    End Select

                    'Bandera de codigo de barras
                    If Mid(mVecPdv, 102, 1) = "1" Then
                        ' Position 102 of mVecPdv overrides every choice above with the Cb layout,
                        ' without an existence check or a fallback. A missing file makes Load
                        ' throw into the outer Catch.
                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrNotaCb" + mForNot + ".rpt"
                    End If

                    cyrReporte3.Load(strRep)

                    ' ToTable copies the rows the view shows. The same datTabla variable is reused
                    ' for every subreport that follows.
                    datTabla = modDataView.ToTable
                    cyrReporte3.SetDataSource(datTabla)

                    datTabla = modDataView2.ToTable
                    cyrReporte3.Subreports("Pagos").SetDataSource(datTabla)

                    ' Each of these mVecPdv positions, when "1", leaves one subreport unbound.
                    ' Pagos, Descuentos and Propina are always bound.
                    If Mid(mVecPdv, 79, 1) <> "1" Then
                        datTabla = modDataViewMsg.ToTable
                        cyrReporte3.Subreports("Mensaje").SetDataSource(datTabla)
                    End If

                    datTabla = modDataViewDsc.ToTable
                    cyrReporte3.Subreports("Descuentos").SetDataSource(datTabla)

                    If Mid(mVecPdv, 82, 1) <> "1" Then
                        datTabla = modDataViewCla.ToTable
                        cyrReporte3.Subreports("Clasificacion").SetDataSource(datTabla)
                    End If

                    If Mid(mVecPdv, 80, 1) <> "1" Then
                        datTabla = mdatCodBar
                        cyrReporte3.Subreports("CodBar").SetDataSource(datTabla)
                    End If

                    If Mid(mVecPdv, 83, 1) <> "1" Then
                        datTabla = modDataViewCli.ToTable
                        cyrReporte3.Subreports("DatosCli").SetDataSource(datTabla)
                    End If

                    If Mid(mVecPdv, 84, 1) <> "1" Then
                        datTabla = mdatTcr
                        cyrReporte3.Subreports("TarjCred").SetDataSource(datTabla)
                    End If

                    datTabla = modDataViewPro.ToTable
                    cyrReporte3.Subreports("Propina").SetDataSource(datTabla)

                    If Mid(mVecPdv, 77, 1) <> "1" Then
                        datTabla = modDataViewSalCer.ToTable
                        cyrReporte3.Subreports("SaldoCertificado").SetDataSource(datTabla)
                    End If

                    If Mid(mVecPdv, 78, 1) <> "1" Then
                        datTabla = modDataViewSalPun.ToTable
                        cyrReporte3.Subreports("SaldoPuntos").SetDataSource(datTabla)
                    End If

                    ' PropinaSug and the Iva subreport are bound only when mBolStaNR is False. The
                    ' Iva parameter further down is set only when it is True.
                    If mBolStaNR = False Then
                        If Mid(mVecPdv, 76, 1) <> "1" Then
                            datTabla = modDataViewProSug.ToTable
                            cyrReporte3.Subreports("PropinaSug").SetDataSource(datTabla)
                        End If
                    End If

                    If mBolStaNR = False Then
                        datTabla = modDataViewIva.ToTable
                        cyrReporte3.Subreports("Iva").SetDataSource(datTabla)
                    End If

                    If Mid(mVecPdv, 81, 1) <> "1" Then
                        ' A failure binding CodBarQ or CodBarW is swallowed, and the report goes
                        ' on without it.
                        Try
                            datTabla = mdatCodBarQ
                            cyrReporte3.Subreports("CodBarQ").SetDataSource(datTabla)
                        Catch ex As Exception
                        End Try
                    End If

                    If Mid(mVecPdv, 85, 1) <> "1" Then
                        Try
                            datTabla = mdatCodBarW
                            cyrReporte3.Subreports("CodBarW").SetDataSource(datTabla)
                        Catch ex As Exception
                        End Try
                    End If

                    cyrReporte3.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte3.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte3.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte3.SetParameterValue("Colonia", mColEmp)
                    cyrReporte3.SetParameterValue("Ciudad", mCiuEmp)
                    cyrReporte3.SetParameterValue("Rfc", "RFC  " + mRfcEmp)
                    '''''''''''''''''''''''''''''''''''
                    Select Case Mid(mVecPos, 66, 1)
                        ' Position 66 of mVecPos switches the labels, so mCta "12" prints "Table
                        ' 12" instead of "Cuenta  12", and the amount in words is blanked.
                        Case "1"
                            cyrReporte3.SetParameterValue("ImporteEnTexto", "")
                            cyrReporte3.SetParameterValue("Cuenta", "Table  " + mCta)
                            cyrReporte3.SetParameterValue("Folio", "ID #:  " + mstrFolio)
                        Case Else
                            cyrReporte3.SetParameterValue("ImporteEnTexto", modImpTxt)
                            cyrReporte3.SetParameterValue("Cuenta", "Cuenta  " + mCta)
                            cyrReporte3.SetParameterValue("Folio", "Folio  " + mstrFolio)
                    End Select
                    cyrReporte3.SetParameterValue("Mesero", mEmp)
                    cyrReporte3.SetParameterValue("NombreM", mNomEmpC)
                    ' The suffixes give short tags, e.g. "4p" for persons, "N2" for the note and
                    ' "3t" for the terminal.
                    cyrReporte3.SetParameterValue("Personas", mPer + "p")
                    cyrReporte3.SetParameterValue("Notas", "N" + mNumNota)
                    cyrReporte3.SetParameterValue("Pos", mPos + "t")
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
                    cyrReporte3.SetParameterValue("Duplicado", mMsgDup)
                    cyrReporte3.SetParameterValue("CopiaCliente", mMsgCopCli)
                    ' These parameters are set inside Try, so a failure setting one does not stop
                    ' the report.
                    Try
                        cyrReporte3.SetParameterValue("PropinaInc", mPropInc)
                    Catch ex As Exception
                    End Try
                    Try
                        cyrReporte3.SetParameterValue("CodBar", mCodBar)
                    Catch ex As Exception
                    End Try
                    cyrReporte3.SetParameterValue("Telefono", strTel)
                    cyrReporte3.SetParameterValue("TipVta", strDesTel)
                    cyrReporte3.SetParameterValue("Tca", strTipCam)
                    Try
                        cyrReporte3.SetParameterValue("Certificado", mCertificado)
                    Catch ex As Exception
                    End Try
                    Try
                        cyrReporte3.SetParameterValue("Puntos", mPuntos)
                    Catch ex As Exception
                    End Try

                    ' When the abbreviation equals the employee code, Td02 shows that code
                    ' followed by the long name mNomEmpL.
                    If mAbr = mEmp Then
                        mAbrNom = mNomEmpL
                    End If
                    cyrReporte3.SetParameterValue("Td01", "")
                    cyrReporte3.SetParameterValue("Td02", "" + mAbr + "  " + mAbrNom + "")
                    cyrReporte3.SetParameterValue("Td03", "" + mHorImp + "")
                    cyrReporte3.SetParameterValue("Td04", "" + mFecImp + "")
                    cyrReporte3.SetParameterValue("Td05", "" + mNomSuc + "")
                    cyrReporte3.SetParameterValue("Td06", "")
                    cyrReporte3.SetParameterValue("Td07", "")
                    cyrReporte3.SetParameterValue("Td08", "")
                    cyrReporte3.SetParameterValue("Td09", "")
                    cyrReporte3.SetParameterValue("Td10", "")

                    ' The first character of mVecPdv chooses the path: "1" shows the report in the
                    ' viewer, and anything else prints it.
                    mExhRep = Mid(mVecPdv, 1, 1)

                    ' The PDF is filed by the year of mdatFecVta and by folio, e.g.
                    ' Notas\<year>\000123.pdf.
                    mRep = mPathPdf + "Notas\" + mdatFecVta.Year.ToString + "\" + mstrFolio + ".pdf"
                    If mExhRep = "1" Then
                        cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                        CrystalReportViewer1.ReportSource = cyrReporte3
                        CrystalReportViewer1.Zoom(1)
                        Try
                            ' A failed export is ignored; the report is still shown.
                            cyrReporte3.ExportToDisk(ExportFormatType.PortableDocFormat, mRep)
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                            ' This prints one copy, uncollated, with start and end page 0, which
                            ' covers every page.
                            cyrReporte3.PrintToPrinter(1, False, 0, 0)
                            ' A failed export is ignored, so only the print itself can set
                            ' strMsgErr. A print failure skips the export and the Dispose.
                            Try
                                cyrReporte3.ExportToDisk(ExportFormatType.PortableDocFormat, mRep)
                            Catch ex As Exception
                            End Try
                            cyrReporte3.Dispose()
                        Catch ex As Exception
                            strMsgErr = ex.Message
                        End Try
                        ' The form closes whether or not printing succeeded.
                        Me.Close()
                    End If

                Catch ex As Exception
                    ' Err is filled from the exception caught here.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' In Visual Basic, a String compared with Nothing is also equal when it is "", so every listed
    ''' string ends as non-Nothing text. For example, mPer Nothing becomes "", and Personas then
    ''' prints just "p".
    ''' </summary>
    Private Sub Verifica_Nulos()

        'Chk Nombre Empresa Comercial
        If mNomEmpCom = Nothing Then
            mNomEmpCom = ""
        End If
        'Chk Nombre Empresa
        If mNomEmp = Nothing Then
            mNomEmp = ""
        End If

        'Chk Domicilio Empresa
        If mDomEmp = Nothing Then
            mDomEmp = ""
        End If

        'Chk Colonia Empresa
        If mColEmp = Nothing Then
            mColEmp = ""
        End If

        'Chk Ciudad Empresa
        If mCiuEmp = Nothing Then
            mCiuEmp = ""
        End If

        'Chk Rfc Empresa
        If mRfcEmp = Nothing Then
            mRfcEmp = ""
        End If

        'Chk Importe con Texto
        If modImpTxt = Nothing Then
            modImpTxt = ""
        End If

        'Chk Cuenta
        If mCta = Nothing Then
            mCta = ""
        End If

        'Chk Clave Empleado
        If mEmp = Nothing Then
            mEmp = ""
        End If
        'Chk Nombre Mesero
        If mNomEmpC = Nothing Then
            mNomEmpC = ""
        End If
        'Chk Personas
        If mPer = Nothing Then
            mPer = ""
        End If
        'Chk Notas
        If mNumNota = Nothing Then
            mNumNota = ""
        End If
        'Chk Pos
        If mPos = Nothing Then
            mPos = ""
        End If
        'Chk Msg Dlls
        If strMsgDlls = Nothing Then
            strMsgDlls = ""
        End If
        'Chk Folio
        If mstrFolio = Nothing Then
            mstrFolio = ""
        End If
        'Chk Nombre de Cuenta
        If strNomCta = Nothing Then
            strNomCta = ""
        End If

        'Chk Titulo Propina
        If mTitPro = Nothing Then
            mTitPro = ""
        End If

        'Chk Titulo Duplicado
        If mMsgDup = Nothing Then
            mMsgDup = ""
        End If

        'Chk Titulo Copia para el Cliente
        If mMsgCopCli = Nothing Then
            mMsgCopCli = ""
        End If

        'Chk Propina Incluida
        If mPropInc = Nothing Then
            mPropInc = ""
        End If

        'Chk Codigo de Barras
        If mCodBar = Nothing Then
            mCodBar = ""
        End If


        'Chk Telefono
        If strTel = Nothing Then
            strTel = ""
        End If


        'Chk Tipo de Venta
        If strDesTel = Nothing Then
            strDesTel = ""
        End If

        'Chk TipoCambio
        If strTipCam = Nothing Then
            strTipCam = ""
        End If


        'Chk Certificado
        If mCertificado = Nothing Then
            mCertificado = ""
        End If
        'Chk Puntos
        If mPuntos = Nothing Then
            mPuntos = ""
        End If
    End Sub

    ''' <summary>
    ''' Exports the loaded report to a PDF path chosen by report type and folio, after deleting any
    ''' file already at that path.
    ''' </summary>
    Private Sub Crear_Pdf()
        Select Case modRep
            Case 3
                Select Case mstrFolio
                    ' These four folio names are not numbers, so the file name is built from their
                    ' first two letters plus MMddHHmm of now: "EntEfe" at 09:05 on March 14 gives
                    ' "En03140905.pdf".
                    Case "EntEfe", "SalEfe", "Antici", "Certif"
                        mRep = mPathPdf + "Notas\" + Now.Year.ToString + "\" + Mid(mstrFolio, 1, 2) + Format(Now, "MMddHHmm") + ".pdf"
                    Case Else
                        mRep = mPathPdf + "Notas\" + Now.Year.ToString + "\" + mstrFolio + ".pdf"
                End Select

            Case Else
                mRep = strPathReps + "Reps\" + strRepPos + ".pdf"
        End Select

        Try
            ' Deleting first means the export writes a fresh file. A missing file's error is
            ' ignored.
            Kill(mRep)
        Catch ex As Exception
        End Try
        Me.CrystalReportViewer1.Refresh()
        Dim CrExportOptions As ExportOptions

        Try
            'Inicializa los objetos de destino
            Dim CrDiskFileDestinationOptions As New DiskFileDestinationOptions()
            Dim CrFormatTypeOptions As New PdfRtfWordFormatOptions()
            ' Establece la ruta de acceso del archivo .pdf
            CrDiskFileDestinationOptions.DiskFileName = mRep
            ' Obtenga las opciones de exportacion,y establece el destino de las opciones de exportacion.
            Select Case modRep
                Case 3
                    ' Only modRep 3 gets export options and an Export call. For other types the
                    ' path is computed but nothing is written.
                    CrExportOptions = cyrReporte3.ExportOptions
                    With CrExportOptions
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = CrDiskFileDestinationOptions
                        .FormatOptions = CrFormatTypeOptions
                    End With
            End Select

            'Exporta el informe

            Select Case modRep
                Case 3
                    cyrReporte3.Export()
            End Select

        Catch ex As Exception
            ' Export failures are shown to the user, not rethrown.
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    Private Sub Agregar_Pagado()

        'Formatea 6 posiciones al folio
        Try
            ' Pads the folio to six digits, so "123" becomes "000123". Longer folios stay as they
            ' are.
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") + mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try

        ' The second path is the temporary stamped copy, with "P" before the extension.
        strPdf1 = mPathPdf + "Notas\" + mdatFecVta.Year.ToString + "\" + mstrFolio + ".pdf"
        strPdf2 = mPathPdf + "Notas\" + mdatFecVta.Year.ToString + "\" + mstrFolio + "P.pdf"

        ' Only an existing PDF is stamped. The order is: remove any stale P file, stamp the
        ' original into P, delete the original, then rename P to the original name.
        If File.Exists(strPdf1) Then
            Try
                Kill(strPdf2)
            Catch ex As Exception
            End Try
            strMarcaAgua = strPF + strDirZalvirio + "\Punto De Venta\Imagenes\MsgPag.png"
            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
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
    ''' Stamps one image, centred, over every page of sourceFile and writes the result to
    ''' outputFile. Any error is rethrown after the open objects are closed.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As PdfReader = Nothing
        Dim stamper As PdfStamper = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Dim img1 As Image = Nothing
        Dim cb As PdfContentByte = Nothing
        Dim R As Rectangle = Nothing
        Dim n As Integer = 0

        Try
            'Create the reader object
            reader = New PdfReader(sourceFile)

            'Get first page's dimensions
            R = reader.GetPageSizeWithRotation(1)

            'Create the stamper object
            fs = New System.IO.FileStream(outputFile, System.IO.FileMode.Create)
            stamper = New PdfStamper(reader, fs)

            'Create the image
            img1 = Image.GetInstance(watermarkImage)

            'Declare the variables used to position the image
            Dim posX As Single
            Dim posY As Single

            ' An image wider or taller than the page is scaled to fit, keeping its proportions.
            ' Either way it is centred: a 200x100 image on a 595x842 page sits at (197.5, 371).
            If (img1.Width > R.Width) Or (img1.Height > R.Height) Then
                'In case the image is bigger
                img1.ScaleToFit(R.Width, R.Height)

                'Now center the image
                posX = (R.Width - img1.ScaledWidth) / 2
                posY = (R.Height - img1.ScaledHeight) / 2
            Else
                'In case the image is smaller

                'Now center the image
                posX = (R.Width - img1.Width) / 2
                posY = (R.Height - img1.Height) / 2
            End If

            ' The position comes from page 1 only, so pages of other sizes get the same offset.
            img1.SetAbsolutePosition(posX, posY)

            'Get the number of pages
            n = reader.NumberOfPages

            'Add the image to every page
            Dim i As Integer
            For i = 1 To n Step 1
                'To place the image behind the text, change "GetOverContent" to "GetUnderContent"
                cb = stamper.GetOverContent(i)
                ' Over-content places the image above the page's text.
                cb.AddImage(img1)
            Next

            stamper.Close()
            reader.Close()
        Catch ex As Exception
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch exCierre As Exception
                End Try
            End If
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
            ' Rethrows to the caller. Agregar_Pagado swallows it.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Hides the viewer's status bar and collapses the page view's tab strip to one pixel, so only
    ''' the page itself shows.
    ''' </summary>
    Private Sub ConfiguraReporte()
        Dim objPageView As CrystalDecisions.Windows.Forms.PageView
        Dim objControl As Object
        Dim tabCrystal As New TabControl
        For Each objControl In CrystalReportViewer1.Controls
            Select Case UCase(objControl.GetType().Name)
                Case "PAGEVIEW"
                    objPageView = objControl
                    tabCrystal = objPageView.Controls(0)
                Case "STATUSBAR"
                    CType(objControl, StatusBar).Visible = False
            End Select
        Next

        'Oculta el TabControl
        With tabCrystal
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub

    Private Sub Asignar_CB()
        Dim j As Boolean
        j = True
        ' Position 8 of mVecPos enables the bar code, and bolNoImpCodBar can still veto it. Every
        ' branch ends in Cargar_CodigoBarraOQrcode, so the image tables are rebuilt on each load.
        If Mid(mVecPos, 8, 1) = "1" Then
            Select Case bolNoImpCodBar
                Case False
                    strFoln = mstrFolio
                    strFecn = mFec

                    Calcular_DigVer()
                    ' The code is mSuc, then folio and mFec (the digits Calcular_DigVer weighs),
                    ' then the check digit.
                    strCodBar = mSuc + strFoln + strFecn + intDig.ToString

                    If decPunUtil > 0 Then
                        bolImpCB = True
                    Else
                        If bolStacert Then
                            bolImpCB = True
                        Else
                            bolImpCB = False
                        End If
                    End If
                    ' Tracing both branches: the built code is kept only when intSta97 is 0,
                    ' except when decPunUtil is negative and bolStacert is False. All other cases
                    ' blank it.
                    Select Case bolImpCB
                        Case False
                            If decPunUtil = 0 And Not bolStacert Then
                                Select Case intSta97
                                    Case 0
                                        mCodBar = strCodBar
                                        Cargar_CodigoBarraOQrcode()
                                    Case Else
                                        mCodBar = ""
                                        Cargar_CodigoBarraOQrcode()
                                End Select
                            Else
                                mCodBar = ""
                                Cargar_CodigoBarraOQrcode()
                            End If
                        Case True
                            Select Case intSta97
                                Case 0
                                    mCodBar = strCodBar
                                    Cargar_CodigoBarraOQrcode()
                                Case Else
                                    mCodBar = ""
                                    Cargar_CodigoBarraOQrcode()
                            End Select

                    End Select
                ' j is True, so this case catches bolNoImpCodBar True and prints no code.
                Case j
                    mCodBar = ""
                    Cargar_CodigoBarraOQrcode()
            End Select
        Else
            mCodBar = ""
            Cargar_CodigoBarraOQrcode()
        End If

    End Sub

    Private Sub Cargar_CodigoBarraOQrcode()
        ' With position 75 set, the code moves to the QR image and the linear bar code is blanked.
        If Mid(mVecPos, 75, 1) = "1" Then
            mCodBarQ = mCodBar
            mCodBar = ""
        Else
            mCodBarQ = ""
        End If
        Crear_CodigoDeBarra()
        Carga_CodBar()
        Crear_QrImageQ(mCodBarQ)
        Carga_CodBarQ()
        ' The second QR takes mQRCode, independent of the bill's bar code.
        mCodBarW = mQRCode
        Crear_QrImageW(mCodBarW)
        Carga_CodBarW()

    End Sub

    Private Sub Carga_CodBarQ()
        Try
            Dim mTable As New DataTable
            ' The empty table is assigned before the image is read. A missing or unreadable file
            ' therefore still leaves a bindable table with no rows.
            mTable.Columns.Add("aCodBarQ", GetType(Byte()))
            mdatCodBarQ = mTable.Copy
            ' FromFile decodes by content, so the PNG data saved under a .jpg name loads
            ' correctly.
            Dim img1 As System.Drawing.Image = System.Drawing.Image.FromFile("C:\VendoraDocs\Pdv\CodBarQ.jpg")

            Dim ImgConv As New System.Drawing.ImageConverter
            Dim ImgByte As Byte()
            ImgByte = ImgConv.ConvertTo(img1, GetType(Byte()))
            img1.Dispose()
            ' A row is added only for a non-empty code, so an empty code gives an empty subreport.
            If mCodBarQ <> "" Then
                Dim Row As DataRow = mdatCodBarQ.NewRow
                Row("aCodBarQ") = ImgByte
                mdatCodBarQ.Rows.Add(Row)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Carga_CodBarW()
        Try
            Dim mTable As New DataTable
            mTable.Columns.Add("aCodBarW", GetType(Byte()))
            mdatCodBarW = mTable.Copy
            Dim img1 As System.Drawing.Image = System.Drawing.Image.FromFile("C:\VendoraDocs\Pdv\CodBarW.jpg")

            Dim ImgConv As New System.Drawing.ImageConverter
            Dim ImgByte As Byte()
            ImgByte = ImgConv.ConvertTo(img1, GetType(Byte()))
            img1.Dispose()
            If mCodBarW <> "" Then
                Dim Row As DataRow = mdatCodBarW.NewRow
                Row("aCodBarW") = ImgByte
                mdatCodBarW.Rows.Add(Row)
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Crear_CodigoDeBarra()
        Try
            Dim objbarcode As New Barcode128
            ' Code 128 at a bar height of 40, with its checksum added.
            objbarcode.BarHeight = 40
            objbarcode.Code = mCodBar

            objbarcode.GenerateChecksum = True
            objbarcode.CodeType = Barcode.CODE128

            Try

                ' CreateDrawingImage gives a SkiaSharp bitmap here: its PNG bytes load as the System.Drawing one.
                Dim bm As Bitmap = New Bitmap(New MemoryStream(objbarcode.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
                Dim out As Graphics          'Create a new graphic variable
                Dim bitMapOut As System.Drawing.Image = New Bitmap(bm.Width, bm.Height)         'Create a bitmap variable
                out = Graphics.FromImage(bitMapOut)   'Save the codebar to the new bitmap variable
                ' Drawing the bar code over a white fill gives an opaque image for the JPEG
                ' encoder.
                out.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
                out.DrawImage(bm, 0, 0)          'Copy the codebar 
                out.Dispose()
                bm.Dispose()

                Try
                    ' The old file is removed first. If building the image fails, Carga_CodBar
                    ' finds no file and leaves an empty table.
                    Kill("C:\VendoraDocs\Pdv\CodBar.jpg")
                Catch ex As Exception
                End Try
                bitMapOut.Save("C:\VendoraDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                bitMapOut.Dispose()

            Catch ex As Exception

            End Try

        Catch ex2 As Exception

        End Try

    End Sub


    Private Sub Carga_CodBar()
        Try
            Dim mTable As New DataTable
            mTable.Columns.Add("aCodBar", GetType(Byte()))
            mdatCodBar = mTable.Copy
            Dim img1 As System.Drawing.Image = System.Drawing.Image.FromFile("C:\VendoraDocs\Pdv\CodBar.jpg")

            Dim ImgConv As New System.Drawing.ImageConverter
            Dim ImgByte As Byte()
            ImgByte = ImgConv.ConvertTo(img1, GetType(Byte()))
            img1.Dispose()
            If mCodBar <> "" Then
                Dim Row As DataRow = mdatCodBar.NewRow
                Row("aCodBar") = ImgByte
                mdatCodBar.Rows.Add(Row)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Public Sub Crear_QrImageQ(ByVal str As String)
        Try
            ' Deleting first means a failed write leaves no file, rather than a previous bill's
            ' QR.
            Kill("C:\VendoraDocs\Pdv\CodBarQ.jpg")
        Catch ex As Exception
        End Try
        Try
            Dim writer As New ZXing.BarcodeWriter()
            writer.Format = ZXing.BarcodeFormat.QR_CODE
            writer.Options.Height = 150
            writer.Options.Width = 150
            writer.Options.Margin = 1
            Dim result = writer.Write(str)
            ' PNG data is saved under a .jpg name. Carga_CodBarQ reads it by content.
            result.Save("C:\VendoraDocs\Pdv\CodBarQ.jpg", System.Drawing.Imaging.ImageFormat.Png)
            result.Dispose()

        Catch ex As Exception
        End Try

    End Sub

    Public Sub Crear_QrImageW(ByVal str As String)
        Try
            Kill("C:\VendoraDocs\Pdv\CodBarW.jpg")
        Catch ex As Exception
        End Try
        Try
            Dim writer As New ZXing.BarcodeWriter()
            writer.Format = ZXing.BarcodeFormat.QR_CODE
            writer.Options.Height = 150
            writer.Options.Width = 150
            writer.Options.Margin = 1
            Dim result = writer.Write(str)
            result.Save("C:\VendoraDocs\Pdv\CodBarW.jpg", System.Drawing.Imaging.ImageFormat.Png)
            result.Dispose()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Calcular_DigVer()
        ' Computes the check digit of the 12 characters of folio plus date. Missing or non-digit
        ' characters count as 0 through Val.
        strCven = strFoln + strFecn

        intSum = 0
        intK = 0
        ' Weights alternate 1, 3, 1, 3, starting with 1. For "123456789012" the weighted sum is
        ' 92.
        For intI = 1 To 12
            If intK = 1 Then
                intK = 3
            Else
                intK = 1
            End If
            intSum = intSum + intK * Val(Mid(strCven, intI, 1))
        Next
        strSuma = intSum.ToString.Trim
        ' intSup is the next multiple of ten above the sum: 92 gives 100 and intDig 8. Sums of 216
        ' or less are the most 12 digits can produce, so three cases suffice.
        Select Case Len(strSuma)
            Case 1
                intSup = 10
            Case 2
                intSup = (Val(Mid(strSuma, 1, 1)) * 10) + 10
            Case 3
                intSup = (Val(Mid(strSuma, 1, 1)) * 100) + (Val(Mid(strSuma, 2, 1)) * 10) + 10
        End Select
        intDig = intSup - intSum
        ' A sum already a multiple of ten, e.g. 90, gives 100 - 90 = 10, which becomes 0.
        If intDig = 10 Then
            intDig = 0
        End If
    End Sub

    ' 008's Proceso_Imprimir and Exhibir_Mensaje (reprint of a folio's PDF) are not used by 009.
End Class
