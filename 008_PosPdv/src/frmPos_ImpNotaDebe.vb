' Builds a customer note with Crystal Reports from shared variables and from flag strings that are
' read one character at a time, then shows it in the viewer or prints it. On load the form finds
' the Program Files root, then does one of two things. It either prints the audit note and stops,
' or it prepares the account name, sale-type text, customer line, dollar message and exchange-rate
' text, blanks any null inputs and calls ExhibeReporte. ExhibeReporte works only when modRep is 1:
' it picks a .rpt file, binds its tables and parameters, then previews it or prints it and closes
' the form. The single ReportDocument field is shared by both print paths and released on close,
' while AddWatermarkImage stamps a centered image onto a saved PDF through iTextSharp.
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Public Class frmPos_ImpNotaDebe

    ''' <summary>
    ''' The one report instance used by ExhibeReporte, Imprimir_NotaAud and the Closed handler. Each
    ''' print path replaces it with a fresh ReportDocument before loading a file.
    ''' </summary>
    Dim cyrReporte1 As New ReportDocument    'para reporte de prefactura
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
    Dim strRepPos As String
    Dim strPathReps As String
    ''' <summary>
    ''' These two path pieces are joined after strPF to build the report folder. Each begins with a
    ''' backslash because the Program Files variable has no trailing one.
    ''' </summary>
    Dim strDirZalvirio As String = "\Soluciones Ejemplo"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strMsgDlls As String
    Dim strTipCam As String
    Dim strExhRep As String

    Private Sub frmPos_ImpNotaDebe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An "AMD64" value selects the 32-bit Program Files folder, and any other value the
        ' default one. strPF is the root of every report and image path below.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then   'windows 64  bits
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Mid keeps the drive letter and colon of the current directory. For example,
        ' "D:\Apps\Pdv" gives "D:", so strPathReps becomes "D:\EjemploDocs\Pdv\Pdf\".
        strPathReps = Mid(CurDir(), 1, 2) & "\EjemploDocs\Pdv\Pdf\" 'Para obtener el disco  
        Cursor.Current = Cursors.WaitCursor
        ' The audit note takes its own path. mNotAud is reset to 0 so the next load builds the
        ' normal note, and everything below is skipped, Verifica_Nulos included.
        If mNotAud = 1 Then
            Imprimir_NotaAud()
            mNotAud = 0
            Exit Sub
        End If
        Try
            ' Trim on a null mNomCta throws, so the catch turns a missing name into an empty
            ' string.
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        ' Position 12 of mVecPdv blanks the name. Otherwise a non-empty name gets the ">>" prefix
        ' in every mode but 2, so "Terraza" prints as ">>Terraza" in mode 1.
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
        ' A second check runs per mode. Modes 1 and 3 test position 12 again, and mode 2 tests
        ' position 32, so in mode 2 either flag can blank the name.
        Select Case modRep
            Case 1
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 3
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
        End Select
        Try
            ' mTip counts from 1 and the rows count from 0, so mTip = 1 reads row 0's "aDes". An
            ' out-of-range index or a null value falls into the catch and leaves the text empty.
            strDesTel = mdavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try
        ' The same per-mode switch applies to the sale-type text: modes 1 and 3 use position 33
        ' and mode 2 uses position 34.
        Select Case modRep
            Case 1
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 3
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
        End Select
        ' In VB a null string equals "", so a missing mCli also gives an empty line. Otherwise
        ' mTel = 0 labels mCli as a customer and any other value as a phone number.
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If
        ' When position 16 of mVecPos is set, the dollar amounts are zeroed in the shared
        ' variables themselves. Later readers of mDecDlls and mdecCamDl therefore also see 0.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If
        strRepPos = "00"
        ' Only mTip values 1 and 2 set mNomRep; any other value leaves its earlier content in
        ' place.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        ' "###.00" always gives two decimals but optional integer digits. So 17.456 prints as "Tc:
        ' 17.46" and 0.5 prints as "Tc:  .50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " & Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If
        ' This must run before ExhibeReporte, so that every string it passes to SetParameterValue
        ' is non-null.
        Verifica_Nulos()
        ExhibeReporte()
        ' The form is rescaled to mWidht by mHeight and recentered only after the report is bound.
        If mRes = 1 Then
            Dim resizeForm As New claseResizeForm
            resizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mode 1 and the audit note load a report, so it is released here in every mode. Errors
    ''' while closing are ignored.
    ''' </summary>
    Private Sub frmPos_ImpNotaDebe_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            Select Case modRep
                Case 1  'facturas
                    cyrReporte1.Close()
                    cyrReporte1.Dispose()
                Case Else
                    cyrReporte1.Close()
                    cyrReporte1.Dispose()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the note only for modRep 1; other modes leave the viewer empty. A failure while
    ''' loading, binding or setting parameters is caught once at the end and reported with
    ''' Err.Number and Err.Description.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' cInte is True and serves as the second Case label, so the Select on mBolStaNR splits
        ' False from True.
        Const cInte As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Select Case modRep
            Case 1  'formato
                Try
                    cyrReporte1 = New ReportDocument
                    ' Position 77 picks the "cyrNotaDu" name family over "cyrNotaD". This first
                    ' path is only the candidate for the existence test in the False branch. With
                    ' mForNot "005" and the flag off, it tests cyrNotaD005.rpt and falls back to
                    ' cyrNotaD000.rpt.
                    If Mid(mVecPos, 77, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDu" & mForNot & ".rpt"
                    Else
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaD" & mForNot & ".rpt"
                    End If
                    Select Case mBolStaNR
                        Case False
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
                        Case cInte
                            ' This existence test checks cyrNotaDN plus the format. A missing
                            ' file falls back to cyrNotaDN000.
                            If File.Exists(strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN" & mForNot & ".rpt") Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDN000.rpt"
                            End If
                    End Select

                    ' Position 102 overrides every choice above with cyrNotaDb plus the format. It
                    ' has no existence test or fallback, so a missing file makes Load throw into
                    ' the outer catch.
                    If Mid(mVecPdv, 102, 1) = "1" Then
                        strRep = strPF & strDirZalvirio & strDirPdv & "\cyrNotaDb" & mForNot & ".rpt"
                    End If
                    cyrReporte1.Load(strRep)
                    ' datTabla is reassigned before every SetDataSource call, so each binding
                    ' receives the table named just above it.
                    datTabla = modDataView.ToTable
                    cyrReporte1.SetDataSource(datTabla)
                    ' Pagos, Descuentos, Propina and Iva are bound only when mBolStaNR is False.
                    ' The other subreports are bound only when their mVecPdv position is not "1".
                    ' Every subreport name must exist in the loaded file, or the lookup throws
                    ' into the outer catch.
                    If mBolStaNR = False Then
                        datTabla = modDataView2.ToTable
                        cyrReporte1.Subreports("Pagos").SetDataSource(datTabla)
                    End If
                    If Mid(mVecPdv, 93, 1) <> "1" Then
                        datTabla = modDataViewMsg.ToTable
                        cyrReporte1.Subreports("Mensaje").SetDataSource(datTabla)
                    End If
                    If Mid(mVecPdv, 91, 1) <> "1" Then
                        ' mdatProSug, mdatCodBar and mdatCli are assigned as they are, without a
                        ' ToTable copy.
                        datTabla = mdatProSug
                        cyrReporte1.Subreports("PropinaSug").SetDataSource(datTabla)
                    End If
                    If mBolStaNR = False Then
                        datTabla = modDataViewDsc.ToTable
                        cyrReporte1.Subreports("Descuentos").SetDataSource(datTabla)
                    End If
                    If Mid(mVecPdv, 95, 1) <> "1" Then
                        datTabla = mdatCodBar
                        cyrReporte1.Subreports("CodBar").SetDataSource(datTabla)
                    End If
                    If Mid(mVecPdv, 94, 1) <> "1" Then
                        datTabla = mdatCli
                        cyrReporte1.Subreports("DatosCli").SetDataSource(datTabla)
                    End If
                    If Mid(mVecPdv, 92, 1) <> "1" Then
                        datTabla = modDataViewFir.ToTable
                        cyrReporte1.Subreports("Firma").SetDataSource(datTabla)
                    End If
                    If mBolStaNR = False Then
                        datTabla = modDataViewPro.ToTable
                        cyrReporte1.Subreports("Propina").SetDataSource(datTabla)
                    End If
                    If mBolStaNR = False Then
                        datTabla = modDataViewIva.ToTable
                        cyrReporte1.Subreports("Iva").SetDataSource(datTabla)
                    End If
                    ' CodBarW is the only optional subreport, and a failure while binding it is
                    ' ignored.
                    If Mid(mVecPdv, 96, 1) <> "1" Then
                        Try
                            datTabla = mdatCodBarW
                            cyrReporte1.Subreports("CodBarW").SetDataSource(datTabla)
                        Catch ex As Exception
                        End Try
                    End If
                    ' Each parameter name must exist in the loaded .rpt. An unknown name throws,
                    ' stops the rest of the setup and shows the error message.
                    cyrReporte1.SetParameterValue("NombreComercial", mNomEmpCom)
                    cyrReporte1.SetParameterValue("NombreEmpresa", mNomEmp)
                    cyrReporte1.SetParameterValue("Domicilio", mDomEmp)
                    cyrReporte1.SetParameterValue("Colonia", mColEmp)
                    cyrReporte1.SetParameterValue("Ciudad", mCiuEmp)
                    cyrReporte1.SetParameterValue("Rfc", "RFC  " & mRfcEmp)

                    ' Position 66 of mVecPos drops the amount in words and labels the account
                    ' "Table" instead of "Cuenta".
                    Select Case Mid(mVecPos, 66, 1)
                        Case "1"
                            cyrReporte1.SetParameterValue("ImporteEnTexto", "")
                            cyrReporte1.SetParameterValue("Cuenta", "Table  " & mCta)
                        Case Else
                            cyrReporte1.SetParameterValue("ImporteEnTexto", modImpTxt)
                            cyrReporte1.SetParameterValue("Cuenta", "Cuenta  " & mCta)
                    End Select
                    cyrReporte1.SetParameterValue("Mesero", mEmp)
                    cyrReporte1.SetParameterValue("NombreM", mNomEmpC)
                    ' Suffixes are appended as text. For example, mPer 4 gives "4p", mNumNota 57
                    ' gives "N57" and mPos 3 gives "3t".
                    cyrReporte1.SetParameterValue("Personas", mPer & "p")
                    cyrReporte1.SetParameterValue("Notas", "N" & mNumNota)
                    cyrReporte1.SetParameterValue("Pos", mPos & "t")
                    cyrReporte1.SetParameterValue("MsgDlls", strMsgDlls)
                    cyrReporte1.SetParameterValue("Dlls", mDecDlls)
                    ' Iva is set only for mBolStaNR True and the totals only for False. The file
                    ' chosen for each case must declare the matching parameters.
                    If mBolStaNR = True Then
                        cyrReporte1.SetParameterValue("Iva", mdecIva)
                    End If
                    If mBolStaNR = False Then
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
                    ' A failure here skips LeyTkn if TokenCash fails, yet the Td parameters below
                    ' are still set.
                    Try
                        cyrReporte1.SetParameterValue("TokenCash", mTknCash)
                        cyrReporte1.SetParameterValue("LeyTkn", mLeyTkn)
                    Catch ex As Exception

                    End Try
                    cyrReporte1.SetParameterValue("Td01", mMsgPro)
                    ' Td02 carries mImpNot only when position 65 is set. Td04 and Td06 to Td10 are
                    ' always blank.
                    If Mid(mVecPos, 65, 1) = "1" Then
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
                    'paraf exhibir o imprir modo un solo documento  

                    If mstaImp = 1 Then
                        Select Case mOpcImpAm
                            Case 0
                                strExhRep = "0"
                            Case 1
                                strExhRep = "1"
                        End Select
                    Else
                        strExhRep = mExhRep
                    End If
                    ' "1" shows a preview in the viewer. Anything else prints straight to the note
                    ' printer and closes the form. A print failure is shown before closing.
                    If strExhRep = "1" Then
                        cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                        CrystalReportViewer1.ReportSource = cyrReporte1
                    Else
                        Try
                            cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                            cyrReporte1.PrintToPrinter(1, False, 0, 0)
                        Catch ex As Exception
                            MessageBox.Show("Error al imprimir nota: " & ex.Message, _
                             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, _
                     "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
        ' Restores the cursor after a preview or an error. After a direct print the form has
        ' already been closed.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The = Nothing test in VB is also true for "", so empty strings are reassigned with no effect
    ''' and only null values change. These are shared variables, so the blanks persist beyond this
    ''' form.
    ''' </summary>
    Private Sub Verifica_Nulos()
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
    ''' Stamps the paid mark onto this year's saved PDF of the folio. It writes a stamped copy with
    ''' a "P" suffix, deletes the original and renames the copy back to the original name. If the
    ''' stamping throws, it exits and the original stays untouched. Failed deletes and renames are
    ''' ignored.
    ''' </summary>
    Private Sub Agregar_Pagado()
        Try
            ' Pads the folio to six digits, e.g. "123" becomes "000123". A folio longer than six
            ' characters is kept as it is.
            If Len(mstrFolio) < 6 Then
                ' StrDup builds the zero prefix; "123" needs 6 - 3 = 3 zeros.
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") & mstrFolio
            End If
        Catch ex As Exception
            mstrFolio = ""
        End Try
        ' A folio "000123" maps to mPathPdf & "Notas\<year>\000123.pdf", and the stamped copy goes
        ' beside it as "000123P.pdf".
        strPdf1 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & ".pdf"
        strPdf2 = mPathPdf & "Notas\" & Now.Year.ToString & "\" & mstrFolio & "P.pdf"
        ' Nothing happens when the year's PDF for the folio does not exist.
        If File.Exists(strPdf1) Then
            Try
                ' A stale "P" copy is removed first so the stamper can create it anew.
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
                Rename(strPdf2, strPdf1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads sourceFile, sizes and centers the image from page 1's rotated size, and draws it over
    ''' the content of every page into outputFile. On any failure it closes the stamper, stream and
    ''' reader it opened and rethrows, so Agregar_Pagado keeps the original.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, _
        ByVal outputFile As String, ByVal watermarkImage As String)
        Dim p As Integer
        Dim Pr As iTextSharp.text.pdf.PdfReader = Nothing
        Dim rectangle As iTextSharp.text.Rectangle
        Dim st As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim img As iTextSharp.text.Image = Nothing
        Dim fs As FileStream = Nothing
        Dim cb As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim rect As iTextSharp.text.Rectangle = Nothing
        Dim n As Integer = 0
        Dim leftPosition As Single
        Dim topPosition As Single
        Dim intI As Integer
        Try
            Pr = New iTextSharp.text.pdf.PdfReader(sourceFile)
            rect = Pr.GetPageSizeWithRotation(1)
            fs = New FileStream(outputFile, FileMode.Create)
            st = New iTextSharp.text.pdf.PdfStamper(Pr, fs)
            img = iTextSharp.text.Image.GetInstance(watermarkImage)


            ' Check if the image's width and height is greater than the page's width and height
            ' If it is then scale the image to match the page

            If img.Width > rect.Width OrElse img.Height > rect.Height Then
                img.ScaleToFit(rect.Width, rect.Height)
                leftPosition = (rect.Width - img.ScaledWidth) / 2
                topPosition = (rect.Height - img.ScaledHeight) / 2
            Else
                ' A smaller image keeps its size. For example, 200x100 on 612x792 sits at left 206
                ' and top 346.
                leftPosition = (rect.Width - img.Width) / 2
                topPosition = (rect.Height - img.Height) / 2
            End If
            ' Set the position of the image at the center of the page
            img.SetAbsolutePosition(leftPosition, topPosition)
            n = Pr.NumberOfPages

            ' iTextSharp numbers pages from 1, and GetOverContent draws above the existing page
            ' content.
            For intI = 1 To n
                cb = st.GetOverContent(intI)
                cb.AddImage(img)
            Next
            ' Closing the stamper writes the output file and also closes the stream it was given.
            st.Close()
            Pr.Close()
        Catch ex As Exception
            Try
                If st IsNot Nothing Then st.Close()
            Catch
            End Try
            If fs IsNot Nothing Then fs.Close()
            If Pr IsNot Nothing Then Pr.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Walks the viewer's child controls by type name, hides the status bar and shrinks the page
    ''' view's tab strip to fixed one-pixel buttons. If no page view is found, the settings land on
    ''' the unattached TabControl created here and have no visible effect.
    ''' </summary>
    Private Sub ConfiguraReporte()
        Dim obj As Object
        Dim tabControl1 As New TabControl
        Dim vistaPagina As PageView
        Dim sControl As String

        For Each obj In CrystalReportViewer1.Controls
            ' UCase makes the type-name match independent of case.
            sControl = UCase(obj.GetType.Name)
            Select Case sControl
                Case "PAGEVIEW"
                    vistaPagina = DirectCast(obj, CrystalDecisions.Windows.Forms.PageView)
                    tabControl1 = DirectCast(vistaPagina.Controls(0), System.Windows.Forms.TabControl)
                Case "STATUSBAR"
                    DirectCast(obj, System.Windows.Forms.StatusBar).Visible = False
            End Select
        Next

        With tabControl1
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = System.Windows.Forms.TabSizeMode.Fixed
            .Appearance = System.Windows.Forms.TabAppearance.Buttons
        End With
    End Sub

    ''' <summary>
    ''' Prints or previews the audit note from cyrNotaAud plus mForNot, with no fallback file, using
    ''' a smaller parameter set. Unlike ExhibeReporte, a print failure is swallowed without a
    ''' message before the form closes.
    ''' </summary>
    Private Sub Imprimir_NotaAud()
        Try    'Imprime nota o pre factura 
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
            cyrReporte1.SetParameterValue("NombreM", mNomEmpC)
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
            'paraf exhibir o imprir modo un solo documento  
            If mExhRep = "1" Then
                cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                CrystalReportViewer1.ReportSource = cyrReporte1
            Else
                Try
                    cyrReporte1.PrintOptions.PrinterName = mNomImpNot
                    cyrReporte1.PrintToPrinter(1, False, 0, 0)
                Catch ex As Exception
                End Try
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Imprimir_NotaAud()
End Class
