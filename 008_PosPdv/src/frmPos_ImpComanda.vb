' Builds a point-of-sale ticket with Crystal Reports from shared module values, then either shows
' it in the viewer or prints it and closes the form. It also stamps an image onto a saved PDF for
' reprints. On load the form finds the program-files folder and derives caption strings from flag
' characters in mVecPdv and mVecPos. It then replaces Nothing values with empty strings and calls
' ExhibeReporte, which picks a .rpt file, binds data and parameters, and routes the output.
' Agregar_Pagado relies on AddWatermarkImage throwing on failure, so the original PDF is kept when
' stamping fails.
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO

Public Class frmPos_ImpComanda
    ''' <summary>
    ''' Shared by ExhibeReporte and the Closed handler; each report build assigns a new instance
    ''' here, and it is closed and disposed on form close only when modRep is 2.
    ''' </summary>
    Dim cyrReporte2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim intI As Integer
    ''' <summary>
    ''' strPF is set in Load and prefixes every report and watermark path, so those paths are only
    ''' valid after Load has run.
    ''' </summary>
    Dim strMon, strReporte, strPF, strPdf, strFecha, strNomCta As String
    Dim strRep, strDesTel, strTel As String
    Dim strRepPos As String
    Dim strPathReps As String
    Dim strDirZalvirio As String = "\Proveedor Demo"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1, strPdf2 As String ' Para Reimprime
    Dim strMarcaAgua As String ' Para Reimprime
    Dim strMsgDlls As String
    Dim strTipCam As String

    Private Sub frmCnt_ImpReportes_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' When the variable reads AMD64 the x86 program-files folder is used, otherwise the plain
        ' one; all .rpt files are then looked for beneath this folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then ' Servidor de 64 bits
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Mid(CurDir, 1, 2) keeps the drive letter and colon, e.g. a current folder of "D:\Apps"
        ' gives "D:\DemoDocs\Pdv\Pdf\".
        strPathReps = Mid(CurDir, 1, 2) + "\DemoDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor
        Try
            ' Trim on a Nothing mNomCta raises, and the Catch turns that into an empty name.
            strNomCta = mNomCta.Trim
        Catch EX As Exception
            strNomCta = ""
        End Try
        ' Mid is 1-based, so this reads the 12th character of mVecPdv. A kept, non-blank name gets
        ' a ">>" prefix unless modRep is 2, e.g. "Mesa 4" becomes ">>Mesa 4".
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
            Catch EX As Exception
                strNomCta = ""
            End Try
        End If
        ' A second check per report mode: modes 1 and 3 repeat the flag-12 test, while mode 2
        ' blanks the name by flag 32 instead, overriding the result above.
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
            ' mTip is 1-based and the view index is 0-based, so mTip 1 reads row 0; a bad index or
            ' missing value leaves the sale-type text empty.
            strDesTel = mdavTpo(mTip - 1)("aDes").Trim()
        Catch EX As Exception
            strDesTel = ""
        End Try
        ' Flag 33 hides the sale type for modes 1 and 3, flag 34 for mode 2.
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

        ' An empty mCli gives no line; mTel 0 labels the value as a client, any other mTel as a
        ' phone, e.g. mCli "123" with mTel 1 gives "Teléfono  123".
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " + mCli
            Else
                strTel = "Teléfono  " + mCli
            End If
        End If


        ' Flag 16 of mVecPos clears the dollars message and also zeroes the shared dollar amount
        ' and rate, so any later reader of those globals sees 0.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
        Else
            strMsgDlls = "Dlls USA"
        End If


        ' mNomRep changes only for mTip 1 or 2; any other value keeps whatever mNomRep already
        ' held.
        strRepPos = "00"
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        ' The "###.00" format always gives two decimals, e.g. a rate of 17.5 becomes "Tc:  17.50".
        If Mid(mVecPos, 18, 1) = "1" Then
            strTipCam = "Tc:  " + Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If
        ' Must run before ExhibeReporte so the report parameters receive empty strings rather than
        ' Nothing.
        Verifica_Nulos()
        ExhibeReporte()
        ' Runs after the report is built; if ExhibeReporte printed and called Me.Close, this
        ' handler still finishes.
        If mRes = 1 Then
            Dim CR As New claseResizeForm
            CR.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub frmPos_ImpComanda_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Any error while closing or disposing the report is ignored here, so the Closed handler
        ' does not raise.
        Try
            Select Case modRep
                Case 2
                    cyrReporte2.Close()
                    cyrReporte2.Dispose()
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only modRep 2 builds a report: mintComp 0 gives the comanda with a client subreport and
    ''' mintComp 1 the comprobante. Any other combination leaves the viewer without a source.
    ''' </summary>
    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor
        Select Case modRep
            Case 2
                Select Case mintComp
                    Case 0 ' Comanda
                        Try
                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                            ' mImpLoc 1 picks the cyrComandaLocal files; otherwise flag 56 of
                            ' mVecPdv chooses cyrComandaC over cyrComanda. Each tries mForNot
                            ' first, e.g. "001" gives cyrComanda001.rpt, and falls back to the
                            ' "000" file. The fallback is not checked, so a missing file fails in
                            ' Load and reaches the outer Catch.
                            If Mid(mVecPdv, 56, 1) = "1" Then
                                If mImpLoc = 1 Then
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + mForNot + ".rpt"
                                    If File.Exists(strRep) Then
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + mForNot + ".rpt"
                                    Else
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + "000.rpt"
                                    End If
                                Else
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaC" + mForNot + ".rpt"
                                    If File.Exists(strRep) Then
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaC" + mForNot + ".rpt"
                                    Else
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaC" + "000.rpt"
                                    End If
                                End If
                            Else
                                If mImpLoc = 1 Then
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + mForNot + ".rpt"
                                    If File.Exists(strRep) Then
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + mForNot + ".rpt"
                                    Else
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComandaLocal" + "000.rpt"
                                    End If
                                Else
                                    strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComanda" + mForNot + ".rpt"
                                    If File.Exists(strRep) Then
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComanda" + mForNot + ".rpt"
                                    Else
                                        strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComanda" + "000.rpt"
                                    End If
                                End If
                            End If
                            cyrReporte2.Load(strRep)
                            ' ToTable copies the view's current rows into a table for the main
                            ' report. mdatCli feeds the subreport named DatosCli, and that name
                            ' must exist in the .rpt or the call throws.
                            datTabla = modDataView.ToTable
                            cyrReporte2.SetDataSource(datTabla)

                            datTabla = mdatCli
                            cyrReporte2.Subreports("DatosCli").SetDataSource(datTabla)

                            ' Parameter names must match those defined in the .rpt. Some values
                            ' get a marker added, e.g. mPer "4" is passed as "4p" and mNumNota
                            ' "12" as "N12".
                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            cyrReporte2.SetParameterValue("Envio", mstrEnv + "s")
                            cyrReporte2.SetParameterValue("Personas", mPer + "p")
                            cyrReporte2.SetParameterValue("Notas", "N" + mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos + "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("Duplicado", mMsgDup)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)
                            cyrReporte2.SetParameterValue("Telefono", Me.strTel)
                            cyrReporte2.SetParameterValue("TipVta", Me.strDesTel)
                            cyrReporte2.SetParameterValue("NomCta", Me.strNomCta)
                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", mstrEnvCta)
                            cyrReporte2.SetParameterValue("Td05", mNomSuc)
                            ' With mExhRep "1" the report is shown and the printer is preset for
                            ' printing from the viewer. Otherwise one copy goes to mNomImpCom and
                            ' the form closes, even after a print error.
                            If mExhRep = "1" Then
                                cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                CrystalReportViewer1.ReportSource = cyrReporte2
                            Else
                                Try
                                    cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                    cyrReporte2.PrintToPrinter(1, False, 0, 0)
                                Catch ex As Exception
                                    MessageBox.Show("Error al imprimir reporte:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                                Me.Close()
                            End If
                        Catch ex As Exception
                            ' Err.Number and Err.Description describe the exception caught by this
                            ' handler.
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Try
                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                            ' Uses the same mForNot-then-"000" lookup as the comanda but has no
                            ' local variant or client subreport; it adds Vendedor and passes Td04
                            ' empty.
                            strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComprobante" + mForNot + ".rpt"
                            If File.Exists(strRep) Then
                                strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComprobante" + mForNot + ".rpt"
                            Else
                                strRep = strPF + strDirZalvirio + strDirPdv + "\cyrComprobante" + "000.rpt"
                            End If
                            cyrReporte2.Load(strRep)
                            datTabla = modDataView.ToTable
                            cyrReporte2.SetDataSource(datTabla)
                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            cyrReporte2.SetParameterValue("Envio", mstrEnv + "s")
                            cyrReporte2.SetParameterValue("Personas", mPer + "p")
                            cyrReporte2.SetParameterValue("Notas", "N" + mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos + "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)
                            cyrReporte2.SetParameterValue("Vendedor", mVendedor)
                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", "")
                            cyrReporte2.SetParameterValue("Td05", mNomSuc)
                            If mExhRep = "1" Then
                                cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                CrystalReportViewer1.ReportSource = cyrReporte2
                            Else
                                Try
                                    cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                    cyrReporte2.PrintToPrinter(1, False, 0, 0)
                                Catch ex As Exception
                                    MessageBox.Show("Error al imprimir reporte:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                                Me.Close()
                            End If
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select
        End Select
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' In Visual Basic a String compared with = Nothing is also true for "", so these lines turn
    ''' Nothing into "" and leave any other text unchanged.
    ''' </summary>
    Private Sub Verifica_Nulos()
        If mCta = Nothing Then mCta = ""
        If mEmp = Nothing Then mEmp = ""
        If mNomEmpC = Nothing Then mNomEmpC = ""
        If mstrEnv = Nothing Then mstrEnv = ""
        If mPer = Nothing Then mPer = ""
        If mNumNota = Nothing Then mNumNota = ""
        If mPos = Nothing Then mPos = ""
        If mImp = Nothing Then mImp = ""
        If mMsgDup = Nothing Then mMsgDup = ""
        If mMsgKon = Nothing Then mMsgKon = ""
        If strTel = Nothing Then strTel = ""
        If strDesTel = Nothing Then strDesTel = ""
        If strNomCta = Nothing Then strNomCta = ""
        If mVendedor = Nothing Then mVendedor = ""
    End Sub

    ''' <summary>
    ''' Left-pads the folio with zeros to six characters, e.g. "123" becomes "000123", while longer
    ''' folios stay as they are. The two paths use the current year's folder under mPathPdf.
    ''' </summary>
    Private Sub Agregar_Pagado()
        ' Pone el mensaje en caso de ser un reimpresion
        Try
            If Len(mstrFolio) < 6 Then
                mstrFolio = StrDup(6 - Len(mstrFolio), "0") + mstrFolio
            End If
        Catch EX As Exception
            mstrFolio = ""
        End Try
        strPdf1 = mPathPdf + "Notas\" + Now.Year.ToString + "\" + mstrFolio + ".pdf"
        strPdf2 = mPathPdf + "Notas\" + Now.Year.ToString + "\" + mstrFolio + "P.pdf"
        ' Order: drop the leftover "P" copy, stamp into it, delete the original, then rename the
        ' copy to the original name. A failed stamp stops here and keeps the original; the other
        ' steps ignore their own error and the next step still runs.
        If File.Exists(strPdf1) Then
            Try
                FileSystem.Kill(strPdf2)
            Catch ex As Exception
            End Try
            ' The stamped image comes from the program-files tree, like the report files.
            strMarcaAgua = strPF + strDirZalvirio + "\Punto De Venta\Imagenes\MsgPag.png"
            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
                Exit Sub
            End Try
            Try
                FileSystem.Kill(strPdf1)
            Catch ex As Exception
            End Try
            Try
                FileSystem.Rename(strPdf2, strPdf1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Centers one image on every page of sourceFile and writes the result to outputFile. The
    ''' position is computed from page 1's rotated size only, so every page gets the same
    ''' coordinates. On error the open streams are closed and the exception is rethrown, which lets
    ''' the caller stop before deleting anything.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(sourceFile As String, outputFile As String, _
                                        watermarkImage As String)
        Dim reader As PdfReader = Nothing
        Dim stamper As PdfStamper = Nothing
        Dim img As iTextSharp.text.Image = Nothing
        Dim cb As PdfContentByte = Nothing
        Dim pageSize As iTextSharp.text.Rectangle = Nothing
        Dim pageCount As Integer = 0
        Dim fs As FileStream = Nothing
        Try
            reader = New PdfReader(sourceFile)
            pageSize = reader.GetPageSizeWithRotation(1)
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)
            img = iTextSharp.text.Image.GetInstance(watermarkImage)
            Dim x As Single
            Dim y As Single
            ' Si la imagen es mayor que la pagina se escala para que quepa
            If img.Width > pageSize.Width OrElse img.Height > pageSize.Height Then
                img.ScaleToFit(pageSize.Width, pageSize.Height)
                x = (pageSize.Width - img.ScaledWidth) / 2
                y = (pageSize.Height - img.ScaledHeight) / 2
            Else
                x = (pageSize.Width - img.Width) / 2
                y = (pageSize.Height - img.Height) / 2
            End If
            img.SetAbsolutePosition(x, y)
            pageCount = reader.NumberOfPages
            For i As Integer = 1 To pageCount
                ' Over-content is drawn above the existing page content, so the image sits on top
                ' of the text.
                cb = stamper.GetOverContent(i)
                cb.AddImage(img)
            Next
            ' Closing the stamper finishes writing the output file; it must come before the reader
            ' is closed.
            stamper.Close()
            reader.Close()
        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Walks the viewer's child controls by upper-cased type name, hides the status bar and shrinks
    ''' the page tab strip to 1 pixel with fixed button tabs. If no PageView child is found, the
    ''' settings apply only to the unattached TabControl created here and have no visible effect.
    ''' </summary>
    Private Sub ConfiguraReporte()
        Dim pagWin As CrystalDecisions.Windows.Forms.PageView
        Dim objCtrl As Object
        Dim tabVisor As New TabControl
        For Each objCtrl In CrystalReportViewer1.Controls
            Select Case UCase(objCtrl.GetType.Name)
                Case "PAGEVIEW"
                    pagWin = objCtrl
                    tabVisor = pagWin.Controls(0)
                Case "STATUSBAR"
                    CType(objCtrl, StatusBar).Visible = False
            End Select
        Next
        With tabVisor
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = System.Windows.Forms.TabSizeMode.Fixed
            .Appearance = System.Windows.Forms.TabAppearance.Buttons
        End With
    End Sub

End Class
