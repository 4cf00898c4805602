' Builds a Crystal Reports note from shared state set elsewhere, then prints it or shows it in the
' form's viewer, and exports it as a PDF. On load, the form turns shared values and the character
' flags of mVecPdv, mVecPos and mVecEmp into display strings. It then replaces Nothing with empty
' strings through Verifica_Nulos and calls ExhibeReporte. ExhibeReporte does work only when modRep
' is 3: it picks a .rpt template under the Program Files folder, binds the main data and
' subreports, sets parameters, optionally opens the cash drawer, prints, and calls Crear_Pdf to
' export. The form closes itself after direct printing; in viewer mode (mExhRep 1) it stays open
' unless only sending is requested. Separate helpers stamp an image onto an existing PDF with
' iTextSharp, write an audit log line, and hide the viewer's tab strip and status bar.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO


Public Class frmPos_ImpNotaCobro

    ''' <summary>
    ''' Report shared by ExhibeReporte, Crear_Pdf and the Closed handler; ExhibeReporte replaces it
    ''' with a fresh instance, and it is closed and disposed on form close only when modRep is 3.
    ''' </summary>
    Private cyrReporte3 As New ReportDocument
    Private davCdx As New DataView
    Private datTabla As New DataTable
    Private intI As Integer
    Private strMon As String
    Private strReporte As String
    Private strPF As String
    Private strPdf As String
    Private strFecha As String
    Private strNomCta As String
    Private strRep As String
    Private strDesTel As String
    Private strTel As String
    Private strRepPos As String
    Private strPathReps As String
    ''' <summary>
    ''' Joined after strPF and before strDirPdv, so templates resolve to &lt;Program
    ''' Files&gt;\Sistemas SIERRA\Punto de Venta\Reps\&lt;name&gt;.rpt.
    ''' </summary>
    Private strDirZalvirio As String = "\Sistemas SIERRA"
    Private strDirPdv As String = "\Punto de Venta\Reps"
    Private strPdf1 As String
    Private strPdf2 As String
    Private strMarcaAgua As String
    Private strMsgDlls As String
    Private strTipCam As String
    Private strMsgLog As String
    '
    Private Sub frmCnt_ImpReportes_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' SE VERIFICA LA PLATAFORMA DONDE ESTA 
        strPF = Environment.GetEnvironmentVariable( _
             "processor_architecture")
        ' An AMD64 value selects the (x86) Program Files folder, and any other value uses the
        ' plain Program Files folder; every template path in ExhibeReporte and the watermark image
        ' path start from this value.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        '
        strPathReps = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\"
        Cursor.Current = Cursors.WaitCursor
        '
        Try
            ' Trim on a Nothing mNomCta throws, and the Catch turns that into an empty name.
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        '
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                ' A non-blank name gets the >> prefix except when modRep is 2, e.g. ABC becomes
                ' >>ABC; when character 12 of mVecPdv is 1, the name is blanked instead.
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    If modRep = 2 Then
                    Else
                        strNomCta = ">>" & strNomCta
                    End If
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If
        '
        Select Case modRep
            ' Second blanking pass by mode: modes 1 and 3 repeat the character-12 check, and mode
            ' 2 blanks the name when character 32 of mVecPdv is 1, even if the first pass kept it.
            Case 1, 3
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then
                    strNomCta = ""
                End If
        End Select
        '
        Try
            ' mdavTpo is indexed zero-based from mTip, so mTip 1 reads row 0; an mTip of 0 or one
            ' beyond the row count throws and leaves the description empty.
            strDesTel = mdavTpo(mTip - 1)("aDes").Trim
        Catch ex As Exception
            strDesTel = ""

        End Try
        '
        Select Case modRep
            ' The sale-type description is blanked by character 33 of mVecPdv in modes 1 and 3,
            ' and by character 34 in mode 2.
            Case 1, 3
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then
                    strDesTel = ""
                End If
        End Select
        '
        If mCli = "" Then
            ' With no mCli, no telephone line is printed; otherwise an mTel of 0 labels mCli as
            ' Cliente, and any other value labels it as Teléfono.
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If
        '
        If Mid(mVecPos, 16, 1) = "1" Then
            ' Character 16 of mVecPos set to 1 suppresses the dollar block: the label is emptied
            ' and both shared dollar amounts are zeroed, so the Dlls and CambioDl parameters print
            ' 0.
            strMsgDlls = ""
            mDecDlls = 0.0
            mdecCamDl = 0.0
        Else
            strMsgDlls = "Dlls USA"
        End If
        ' Only Crear_Pdf reads this, and only when modRep is not 3, where the file becomes
        ' Reps\00.pdf under strPathReps.
        strRepPos = "00"
        ' mTip values other than 1 and 2 leave mNomRep unchanged.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select
        '
        If Mid(mVecPos, 18, 1) = "1" Then
            ' The ###.00 format always shows two decimals and drops a leading zero, e.g. 17.5
            ' gives Tc:  17.50 and 0.5 gives Tc:  .50.
            strTipCam = "Tc:  " + Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If
        ' Runs before ExhibeReporte so that every string handed to the report as a parameter is at
        ' least empty rather than Nothing.
        Verifica_Nulos()
        ExhibeReporte()
        ' An mRes of 1 rescales the form to mWidht by mHeight through claseResizeForm and
        ' re-centers it.
        If mRes = 1 Then
            Dim R As New claseResizeForm
            R.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        '
        Cursor.Current = Cursors.Default
        '
    End Sub
    '
    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Closed
        ' Only mode 3 creates a report document, so only that mode releases it; any error during
        ' release is ignored.
        Try
            Select Case modRep
                Case 3
                    cyrReporte3.Close()
                    cyrReporte3.Dispose()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub ExhibeReporte()
        Dim bolOk As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        ' Every step happens only when modRep is 3; any other mode falls straight through with no
        ' report, print or PDF.
        Select Case modRep
            Case 3
                Try
                    cyrReporte3 = New ReportDocument
                    ' Character 77 of mVecPos picks the Cu template family over the C one, and
                    ' mForNot completes the file name.
                    If Mid(mVecPos, 77, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCu" & mForNot & ".rpt"
                    Else
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC" & mForNot & ".rpt"
                    End If
                    ' When mBolStaNR is False, an existing C or Cu template is kept under the same
                    ' path, and a missing one falls back to cyrNotaC000.rpt. When it is True, the
                    ' existence of that C or Cu file and of the CN file decides between cyrNotaCN plus mForNot and
                    ' cyrNotaCN000.rpt. With mForNot "001", the paths are cyrNotaC001.rpt and
                    ' cyrNotaCN001.rpt.
                    Select Case mBolStaNR
                        Case False
                            If File.Exists(strRep) Then
                                If Mid(mVecPos, 77, 1) = "1" Then
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCu" & mForNot & ".rpt"
                                Else
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC" & mForNot & ".rpt"
                                End If
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaC000.rpt"
                            End If
                        ' bolOk is True at this point, so this branch is the one taken when
                        ' mBolStaNR is True.
                        Case bolOk
                            If File.Exists(strRep) AndAlso File.Exists(strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN" & mForNot & ".rpt") Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCN000.rpt"
                            End If
                    End Select
                    '
                    If Mid(mVecPdv, 102, 1) = "1" Then
                        ' Flag 102 of mVecPdv replaces whatever was chosen above, with no
                        ' existence check. From here on, any exception lands in the outer Catch,
                        ' which reports it and skips printing and the PDF.
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaCb" & mForNot & ".rpt"
                    End If
                    ' Loads the template file chosen above; if loading fails, the outer Catch
                    ' shows the message.
                    cyrReporte3.Load(strRep)
                    ' The drawer is kicked only on the direct-print path (mExhRep other than 1),
                    ' and not when character 95 of mVecEmp is 1; Abrir_Caja then applies its own
                    ' checks.
                    If mExhRep = 1 Then
                    Else
                        If Mid(mVecEmp, 95, 1) = "1" Then
                        Else
                            Abrir_Caja()
                        End If
                    End If
                    ' The main detail comes from modDataView and the payment lines from
                    ' modDataView2; datTabla is reused as the holder for each table bound after
                    ' it.
                    datTabla = modDataView.ToTable
                    cyrReporte3.SetDataSource(datTabla)
                    '
                    datTabla = modDataView2.ToTable
                    cyrReporte3.Subreports("Pagos").SetDataSource(datTabla)
                    ' Each optional subreport below is bound only when its mVecPdv flag is not 1:
                    ' 79 Mensaje, 82 Clasificacion, 80 CodBar, 83 DatosCli, 84 TarjCred, 77
                    ' SaldoCertificado, 78 SaldoPuntos; Descuentos and Propina are always bound.
                    If Mid(mVecPdv, 79, 1) = "1" Then
                    Else
                        datTabla = modDataViewMsg.ToTable
                        cyrReporte3.Subreports("Mensaje").SetDataSource(datTabla)
                    End If
                    '
                    datTabla = modDataViewDsc.ToTable
                    cyrReporte3.Subreports("Descuentos").SetDataSource(datTabla)
                    If Mid(mVecPdv, 82, 1) = "1" Then
                    Else
                        datTabla = mdatCla
                        cyrReporte3.Subreports("Clasificacion").SetDataSource(datTabla)
                    End If
                    '
                    If Mid(mVecPdv, 80, 1) = "1" Then
                    Else
                        datTabla = mdatCodBar
                        cyrReporte3.Subreports("CodBar").SetDataSource(datTabla)
                    End If
                    '
                    If Mid(mVecPdv, 83, 1) = "1" Then
                    Else
                        datTabla = mdatCli
                        cyrReporte3.Subreports("DatosCli").SetDataSource(datTabla)
                    End If
                    '
                    If Mid(mVecPdv, 84, 1) = "1" Then
                    Else
                        datTabla = mdatTcr
                        cyrReporte3.Subreports("TarjCred").SetDataSource(datTabla)
                    End If
                    '
                    datTabla = modDataViewPro.ToTable
                    cyrReporte3.Subreports("Propina").SetDataSource(datTabla)
                    '
                    If Mid(mVecPdv, 77, 1) = "1" Then
                    Else
                        datTabla = mdatSalCer
                        cyrReporte3.Subreports("SaldoCertificado").SetDataSource(datTabla)
                    End If
                    '
                    If Mid(mVecPdv, 78, 1) = "1" Then
                    Else
                        datTabla = mdatSalPun
                        cyrReporte3.Subreports("SaldoPuntos").SetDataSource(datTabla)
                    End If
                    '
                    If mBolStaNR = False And Mid(mVecPdv, 76, 1) <> "1" Then
                        datTabla = mdatProSug
                        cyrReporte3.Subreports("PropinaSug").SetDataSource(datTabla)
                    End If
                    '
                    Select Case mBolStaNR
                        ' Tax is supplied as an Iva subreport when mBolStaNR is False and as an
                        ' Iva parameter when it is True, matching the template families picked
                        ' above.
                        Case False
                            datTabla = modDataViewIva.ToTable
                            cyrReporte3.Subreports("Iva").SetDataSource(datTabla)
                    End Select
                    If Mid(mVecPdv, 81, 1) = "1" Then
                    Else
                        ' The two code subreports each have their own Try, so a failure binding
                        ' either one skips only that subreport instead of aborting the whole note.
                        Try
                            datTabla = mdatCodBarQ
                            cyrReporte3.Subreports("CodBarQ").SetDataSource(datTabla)
                        Catch ex As Exception
                        End Try
                    End If
                    '
                    If Mid(mVecPdv, 85, 1) = "1" Then
                    Else
                        Try
                            datTabla = mdatCodBarW
                            cyrReporte3.Subreports("CodBarW").SetDataSource(datTabla)
                        Catch ex As Exception
                        End Try
                    End If
                    '
                    cyrReporte3.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte3.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte3.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte3.SetParameterValue("Colonia", mColEmp)
                    cyrReporte3.SetParameterValue("Ciudad", mCiuEmp)
                    ' The tax ID is printed with a fixed prefix, e.g. mRfcEmp XYZ gives RFC  XYZ.
                    cyrReporte3.SetParameterValue("Rfc", "RFC  " & mRfcEmp)
                    '
                    Select Case Mid(mVecPos, 66, 1)
                        ' Character 66 of mVecPos switches to English labels (Table, ID #:) and
                        ' leaves the amount in words empty; otherwise the Spanish labels and
                        ' modImpTxt are used.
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
                    ' Short suffixes mark each value on the note, e.g. mPer 4 prints 4p, mNumNota
                    ' 2 prints N2 and mPos 1 prints 1t.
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
                    '
                    cyrReporte3.SetParameterValue("Propina", mdecPro)
                    cyrReporte3.SetParameterValue("TitProp", mTitPro)
                    cyrReporte3.SetParameterValue("Duplicado", mMsgDup)
                    cyrReporte3.SetParameterValue("CopiaCliente", mMsgCopCli)
                    ' These optional parameters are set inside their own Try, so a failure on any
                    ' of them is ignored and the note still prints.
                    Try
                        cyrReporte3.SetParameterValue("PropinaInc", mPropInc)
                    Catch ex As Exception
                    End Try
                    Try
                        cyrReporte3.SetParameterValue("CodBar", mCodBar)
                    Catch ex As Exception
                    End Try
                    '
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
                    '
                    cyrReporte3.SetParameterValue("Td01", "")
                    cyrReporte3.SetParameterValue("Td02", "Atendido por " & mAbrNom)
                    cyrReporte3.SetParameterValue("Td03", mHorImp)
                    cyrReporte3.SetParameterValue("Td04", mFecImp)
                    cyrReporte3.SetParameterValue("Td05", mNomSuc)
                    cyrReporte3.SetParameterValue("Td06", "")
                    cyrReporte3.SetParameterValue("Td07", "")
                    cyrReporte3.SetParameterValue("Td08", "")
                    cyrReporte3.SetParameterValue("Td09", "")
                    cyrReporte3.SetParameterValue("Td10", "")
                    ' Viewer mode: the report is shown in CrystalReportViewer1 and exported; the
                    ' form closes only when mSoloEnv is 1, and otherwise stays open showing the
                    ' report.
                    If mExhRep = 1 Then
                        cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                        Me.CrystalReportViewer1.ReportSource = cyrReporte3
                        Crear_Pdf()
                        Select Case mSoloEnv
                            Case 0 'Imprimir
                            Case 1 'Solo Envio
                                Me.Close()
                            Case 2 'Los dos imprimir y envio
                        End Select
                    Else
                        '
                        Try
                            ' The printer name is set first so that PrintToPrinter goes to
                            ' mNomImpNot; (1, False, 0, 0) prints one uncollated copy of all
                            ' pages, and mSoloEnv 1 skips printing and only exports.
                            cyrReporte3.PrintOptions.PrinterName = mNomImpNot
                            Select Case mSoloEnv
                                Case 0 'Imprimir
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                                Case 1 'Solo Envio
                                Case 2 'Los dos imprimir y envio
                                    cyrReporte3.PrintToPrinter(1, False, 0, 0)
                            End Select
                            '
                            Crear_Pdf()
                            '
                        Catch ex As Exception
                        End Try
                        ' Print and export errors are swallowed by the inner Catch, so on this
                        ' path the form closes whether or not anything was printed.
                        Me.Close()
                    End If
                    '
                Catch ex As Exception
                    ' Any failure in loading, binding or setting parameters is shown to the user;
                    ' in direct-print mode the form then closes, and in viewer mode it stays open.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    If mExhRep <> 1 Then
                        Me.Close()
                    End If
                End Try
        End Select
        '
        Cursor.Current = Cursors.Default
    End Sub
    '
    Private Sub Grabar_AudLog()
        ' The log is deleted before writing, so after this call it holds only the single line
        ' written below; a missing file raises an error that is ignored. For example, mPos 2 gives
        ' Bitacora_Pos2_Aud.log on the current drive.
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" _
             & mPos & "_Aud" & ".log")
        Catch ex As Exception
        End Try
        '
        Dim warchivo As IO.StreamWriter = Nothing
        Try
            ' OpenTextFileWriter with True appends; the line starts with the current time as day,
            ' abbreviated month, year and hour:minute:second, upper-cased.
            warchivo = My.Computer.FileSystem.OpenTextFileWriter( _
                 Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" _
                 & mPos & "_Aud" & ".log", True)
            warchivo.WriteLine( _
                 Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper _
                 & strMsgLog, False)
            warchivo.Close()
            Return
        Catch ex As Exception
            ' On failure the writer is disposed if it was opened, and the error is not reported.
            If warchivo IsNot Nothing Then warchivo.Dispose()
        End Try
        '
    End Sub
    '
    Private Sub Abrir_Caja()
        ' The drawer is kicked only when character 114 or 115 of mVecEmp is 1; it is driven
        ' through the note printer mNomImpNot, and any error is ignored.
        If Mid(mVecEmp, 114, 1) = "1" Or Mid(mVecEmp, 115, 1) = "1" Then
            Try
                Dim objclsAbreCaj As New Drawer
                objclsAbreCaj.KickDrawer(mNomImpNot)
            Catch ex As Exception
            End Try
        End If
    End Sub
    '
    Private Sub Verifica_Nulos()
        ' For strings, VB's = Nothing comparison is also True for an empty string, so these lines
        ' leave empty values empty and turn Nothing into empty; shared and form fields alike are
        ' covered, since all of them become report parameters.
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
    '
    Private Sub Crear_Pdf()
        ' In mode 3, the folios EntEfe, SalEfe, Antici and Certif use their first two letters plus
        ' month, day, hour and minute, e.g. Certif gives Ce followed by eight digits, so each
        ' minute gets its own file. Any other folio names the file directly, e.g. folio 000123
        ' gives Notas\<year>\000123.pdf.
        Select Case modRep
            Case 3
                Select Case mstrFolio
                    Case "EntEfe", "SalEfe", "Antici", "Certif"
                        mRep = mPathPdf & "Notas\" & Now.Year.ToString _
                            & "\" & Mid(mstrFolio, 1, 2) _
                            & Format(Now, "MMddHHmm") & ".pdf"
                    Case Else
                        mRep = mPathPdf & "Notas\" & Now.Year.ToString _
                            & "\" & mstrFolio & ".pdf"
                End Select
            Case Else
                ' Other modes only compute a path; the export below happens only in mode 3.
                mRep = strPathReps & "Reps\" & strRepPos & ".pdf"

        End Select
        '
        Try
            ' Any earlier file at the same path is deleted first; a missing file raises an error
            ' that is ignored.
            Kill(mRep)
        Catch ex As Exception
        End Try
        '
        Me.CrystalReportViewer1.Refresh()
        Try
            ' Export is configured to write a PDF to disk at mRep; any failure here is ignored, so
            ' the caller gets no notice when no PDF is produced.
            Dim rConfig As New CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim rConfigF As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
            Dim rExport As CrystalDecisions.Shared.ExportOptions
            rConfig.DiskFileName = mRep
            Select Case modRep
                Case 3
                    rExport = cyrReporte3.ExportOptions
                    With rExport
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = rConfig
                        .FormatOptions = rConfigF
                    End With
            End Select
            Select Case modRep
                Case 3
                    cyrReporte3.Export()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub Agregar_Pagado()
        Try
            ' Pads the folio to six characters, e.g. "123" becomes "000123". A folio longer than
            ' six is kept as is. The shared mstrFolio keeps the
            ' padded value.
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try
        '
        strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
        strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & "P.pdf"
        If File.Exists(strPdf1) Then
            Try
                ' A stamped file left from an earlier run is removed first.
                Kill(strPdf2)
            Catch ex As Exception
            End Try
            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgPag.png"
            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
                Return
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
    '
    Public Shared Sub AddWatermarkImage( _
                          ByVal sourceFile As String, _
                          ByVal outputFile As String, _
                          ByVal watermarkImage As String)
        'Crear Marca de Agua en el pdf
        Dim objReader As PdfReader = Nothing
        Dim pageSize As Rectangle
        Dim objStamper As PdfStamper = Nothing
        Dim fsSalida As System.IO.FileStream = Nothing
        Dim imgMarca As Image = Nothing
        Dim imageContent As PdfContentByte = Nothing
        Dim locationX As Single
        Dim locationY As Single
        Dim totalPages As Integer = 0
        Try
            'Llamamos ambos archivos PDF, el que existe y 
            '    el archivo PDF de salida después de añadir la marca de agua 
            'Hacer instancia de la clase PdfReader 
            objReader = New PdfReader(sourceFile)
            'Obtenemos el tamaño de la página  
            'Podemos asumir que las dim. de la primera págine son iguales 
            '    en el resto de las páginas del PDF 
            pageSize = objReader.GetPageSizeWithRotation(1)
            'Hacer instancias de la clase PdfStamper 
            fsSalida = New System.IO.FileStream(outputFile, _
                  System.IO.FileMode.Create)
            ' The stamper copies the reader's pages into fsSalida; images are added through
            ' GetOverContent below, so they are drawn on top of the existing page content.
            objStamper = New PdfStamper(objReader, fsSalida)
            'La imagen de la marca de agua 
            imgMarca = Image.GetInstance(watermarkImage)
            'Si el tamaño de la imagen de marca de agua es más grande que 
            '    el tamaño del archivo PDF leido, vamos a modificar el tamaño 
            '    e la marca de agua manteniendo las proporciones 
            If (imgMarca.Width > pageSize.Width) OrElse _
               (imgMarca.Height > pageSize.Height) Then
                '
                'Vamos a redimensionar la imagen y mantener las proporciones 
                imgMarca.ScaleToFit(pageSize.Width, pageSize.Height)
                'Vamos a centrar la imagen en la página 
                locationX = (pageSize.Width - imgMarca.ScaledWidth) / 2
                ' After ScaleToFit, the scaled size rather than the raw Width and Height is used
                ' for centering, since the raw values stay as loaded.
                locationY = (pageSize.Height - imgMarca.ScaledHeight) / 2
            Else
                'Vamos a centrar la imagen en la página 
                locationX = (pageSize.Width - imgMarca.Width) / 2
                ' Example: on a 612 by 792 page, an image 300 wide and 100 high is not scaled and
                ' lands at X 156, Y 346, measured from the bottom-left corner.
                locationY = (pageSize.Height - imgMarca.Height) / 2
            End If
            'Establecemos la posición absoluta de la marca de agua 
            imgMarca.SetAbsolutePosition(locationX, locationY)
            'Obtenemos el número total de páginas 
            totalPages = objReader.NumberOfPages
            'Añadimos la imagen en cada página 
            For i As Integer = 1 To totalPages
                'Contenido encima del pdf 
                imageContent = objStamper.GetOverContent(i)
                'Añadimos la imagen de la marca de agua 
                imageContent.AddImage(imgMarca)
            Next
            'Cerrar el objeto PdfStamper    
            objStamper.Close()
            'Cerrar el objeto PdfReader    
            objReader.Close()
        Catch ex As Exception
            ' On failure, the reader and output stream are closed so the files are not held open,
            ' and the exception is rethrown; Agregar_Pagado catches it and keeps the original PDF.
            If objReader IsNot Nothing Then objReader.Close()
            If fsSalida IsNot Nothing Then fsSalida.Close()
            Throw ex
        End Try
    End Sub
    '
    Private Sub ConfiguraReporte()
        ' Hides the viewer's page tab strip and status bar by walking its child controls and
        ' matching them by type name.
        Dim objPageView As CrystalDecisions.Windows.Forms.PageView
        Dim objObject As Object
        Dim tabOculto As New TabControl
        '
        For Each objObject In CrystalReportViewer1.Controls
            ' Types are matched by upper-cased class name, so PageView and StatusBar match without
            ' a namespace; the PageView's first child is taken as its TabControl.
            Select Case UCase(objObject.GetType.Name)
                '
                Case "PAGEVIEW"
                    objPageView = objObject
                    tabOculto = CType(objPageView.Controls(0), TabControl)
                    '
                Case "STATUSBAR"
                    Dim objStatusBar As System.Windows.Forms.StatusBar
                    objStatusBar = objObject
                    objStatusBar.Visible = False
                    '
            End Select
            '
        Next
        '
        With tabOculto
            ' A fixed item size of 0 by 1 pixel with button appearance shrinks the tabs to almost
            ' nothing. If no PageView was found, these settings go to the unattached TabControl
            ' created above and change nothing on screen.
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub
End Class
