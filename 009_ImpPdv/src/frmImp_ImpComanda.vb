' Picks, fills and then either shows or prints a Crystal report, using state kept in module
' variables (modRep, mintComp, mVecPdv, mForNot, the data views and the ticket fields). The Load
' handler finds the Program Files folder, builds three header strings (account name, sale-type
' description, phone or client line), clears each one the mVecPdv flag characters switch off, and
' then calls ExhibeReporte. ExhibeReporte does anything only when modRep is 2. It loads the .rpt
' chosen by mintComp, binds the data and sets the parameters, then shows the report in the viewer
' or prints it and closes the form. The Closed handler disposes of that report. The second class
' draws mCodBar as a Code 128 barcode into a JPEG file.
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System
Imports System.IO
Public Class frmImp_ImpComanda
    ''' <summary>
    ''' Replaced in ExhibeReporte by a new document for each run; the Closed handler closes and
    ''' disposes it only when modRep is 2.
    ''' </summary>
    Private cyrReporte2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private davCdx As New DataView
    Private datTabla As New DataTable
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
    dim strPathReps as string
    Dim strDirZalvirio As String = "\Soluciones Vega"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strMsgDlls As String
    Dim strTipCam As String
    ' The error of a failed PrintToPrinter, "" when it printed: the caller logs it.
    Friend strMsgErr As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmImp_ImpComanda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit process the report files are looked for under the x86 Program Files folder,
        ' otherwise under the native one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Mid$(CurDir(), 1, 2) keeps only the drive, so a current directory of "D:\App\Bin" gives
        ' "D:\VegaDocs\Pdv\Pdf\".
        strPathReps = Mid$(CurDir(), 1, 2) & "\VegaDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor

        strNomCta = ""
        strTel = ""
        strDesTel = ""

        Try
            ' mNomCta is read inside Try so that any exception from it leaves the name empty.
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try

        ' Character 12 of mVecPdv set to "1" suppresses the account name. For example, " Mesa 4 "
        ' with that flag off and modRep 1 becomes ">>Mesa 4".
        If Mid$(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                    ' A blank name jumps past the ">>" prefix so that an empty name stays empty.
                    GoTo finCta
                End If
                'Posicion 12 (Imprimir nombre de cuenta)
                If modRep <> 2 Then
                    strNomCta = ">>" & strNomCta
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If

finCta:
        ' A second, mode-dependent check: modes 1 and 3 repeat the position-12 test, while mode 2
        ' clears the name when character 32 is "1".
        Select Case modRep
            Case 1, 3
                If Mid$(mVecPdv, 12, 1) = "1" Then strNomCta = ""
            Case 2
                If Mid$(mVecPdv, 32, 1) = "1" Then strNomCta = ""
        End Select

        Try
            ' mTip is treated as 1-based, so mTip 1 reads row 0. An mTip of 0 or beyond the view's
            ' rows throws and leaves the description empty.
            strDesTel = mDavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try

        ' Characters 33 (modes 1 and 3) and 34 (mode 2) of mVecPdv suppress the sale-type
        ' description in the same way.
        Select Case modRep
            Case 1, 3
                If Mid$(mVecPdv, 33, 1) = "1" Then strDesTel = ""
            Case 2
                If Mid$(mVecPdv, 34, 1) = "1" Then strDesTel = ""
        End Select

        ' An empty mCli gives no line. Otherwise mTel 0 labels the value as a client and any other
        ' mTel labels it as a phone, e.g. "Teléfono  5551234".
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " & mCli
            Else
                strTel = "Teléfono  " & mCli
            End If
        End If

        ' Runs after every header string is final, because ExhibeReporte passes them as report
        ' parameters.
        ExhibeReporte()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmImp_ImpComanda_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Select Case modRep
            Case 2
                cyrReporte2.Close()
                cyrReporte2.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' mintComp 0 builds the order ticket with a client subreport for the order printer, and
    ''' mintComp 1 builds the receipt for the note printer. Any other value does nothing.
    ''' </summary>
    Private Sub ExhibeReporte()
        Cursor.Current = Cursors.WaitCursor
        Select Case modRep

            Case 2
                Select Case mintComp
                    Case 0
                        Try

                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                            ' Character 56 of mVecPdv selects the "cyrComandaC" layout family
                            ' instead of "cyrComanda".
                            If Mid$(mVecPdv, 56, 1) = "1" Then
                                ' mForNot picks a layout variant. For example, "012" looks for
                                ' cyrComanda012.rpt, and a missing file falls back to the "000"
                                ' layout of the same family.
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComandaC" & mForNot & ".rpt"
                                If File.Exists(strRep) Then
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComandaC" & mForNot & ".rpt"
                                Else
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComandaC" & "000" & ".rpt"
                                End If
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComanda" & mForNot & ".rpt"
                                If File.Exists(strRep) Then
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComanda" & mForNot & ".rpt"
                                Else
                                    strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComanda" & "000" & ".rpt"
                                End If
                            End If

                            cyrReporte2.Load(strRep)

                            'Detalle
                            datTabla = modDataView.ToTable
                            ' The main report takes the detail rows from modDataView; the
                            ' "DatosCli" subreport takes the header rows from modDataViewCli.
                            cyrReporte2.SetDataSource(datTabla)

                            'Encabezado
                            datTabla = modDataViewCli.ToTable
                            cyrReporte2.Subreports("DatosCli").SetDataSource(datTabla)

                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            ' Several parameters carry a one-letter tag, so mPer 4 is passed as
                            ' "4p" and mNumNota 17 as "N17".
                            cyrReporte2.SetParameterValue("Envio", mstrEnv & "s")
                            cyrReporte2.SetParameterValue("Personas", mPer & "p")
                            cyrReporte2.SetParameterValue("Notas", "N" & mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos & "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("Duplicado", mMsgDup)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)

                            cyrReporte2.SetParameterValue("Telefono", strTel)
                            cyrReporte2.SetParameterValue("TipVta", strDesTel)
                            cyrReporte2.SetParameterValue("NomCta", strNomCta)

                            ' Td01 to Td05 must all be given a value. The ticket layout fills only
                            ' Td04 (mstrEnvCta) and Td05 (mNomSuc).
                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", mstrEnvCta)
                            cyrReporte2.SetParameterValue("Td05", mNomSuc)

                            ' With mExhRep "1" the report stays on screen in the viewer, with its
                            ' printer preset. Otherwise it prints one copy of all pages (start and
                            ' end page 0) and the form closes itself.
                            If mExhRep = "1" Then
                                cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                CrystalReportViewer1.ReportSource = cyrReporte2
                            Else
                                Try
                                    cyrReporte2.PrintOptions.PrinterName = mNomImpCom
                                    cyrReporte2.PrintToPrinter(1, False, 0, 0)
                                Catch ex As Exception
                                    ' Only a print failure is recorded in strMsgErr. Failures
                                    ' while loading or binding fall to the outer Catch, which
                                    ' leaves strMsgErr empty.
                                    strMsgErr = ex.Message
                                End Try

                                ' Closing here, while the form is still in Load, raises Closed,
                                ' which disposes of cyrReporte2.
                                Me.Close()
                            End If
                        Catch ex As Exception

                        End Try
                    Case 1

                        Try

                            cyrReporte2 = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                            ' The receipt always uses the cyrComprobante family, with the same
                            ' mForNot-then-"000" fallback.
                            strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComprobante" & mForNot & ".rpt"
                            If File.Exists(strRep) Then
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComprobante" & mForNot & ".rpt"
                            Else
                                strRep = strPF & strDirZalvirio & strDirPdv & "\cyrComprobante" & "000" & ".rpt"
                            End If

                            cyrReporte2.Load(strRep)

                            'Detalle
                            datTabla = modDataView.ToTable
                            cyrReporte2.SetDataSource(datTabla)

                            cyrReporte2.SetParameterValue("Cuenta", mCta)
                            cyrReporte2.SetParameterValue("Mesero", mEmp)
                            cyrReporte2.SetParameterValue("NombreM", mNomEmpC)
                            cyrReporte2.SetParameterValue("Envio", mstrEnv & "s")
                            cyrReporte2.SetParameterValue("Personas", mPer & "p")
                            cyrReporte2.SetParameterValue("Notas", "N" & mNumNota)
                            cyrReporte2.SetParameterValue("Pos", mPos & "t")
                            cyrReporte2.SetParameterValue("Impresor", mImp)
                            cyrReporte2.SetParameterValue("MsgKon", mMsgKon)
                            ' The receipt takes no Duplicado parameter and no subreport. It adds
                            ' Vendedor and leaves all five Td parameters empty.
                            cyrReporte2.SetParameterValue("Vendedor", mVendedor)

                            cyrReporte2.SetParameterValue("Td01", "")
                            cyrReporte2.SetParameterValue("Td02", "")
                            cyrReporte2.SetParameterValue("Td03", "")
                            cyrReporte2.SetParameterValue("Td04", "")
                            cyrReporte2.SetParameterValue("Td05", "")

                            If mExhRep = "1" Then
                                cyrReporte2.PrintOptions.PrinterName = mNomImpNot
                                CrystalReportViewer1.ReportSource = cyrReporte2
                            Else
                                Try
                                    cyrReporte2.PrintOptions.PrinterName = mNomImpNot
                                    cyrReporte2.PrintToPrinter(1, False, 0, 0)
                                Catch ex As Exception
                                    strMsgErr = ex.Message
                                End Try

                                Me.Close()
                            End If

                        Catch ex As Exception

                        End Try

                End Select
        End Select

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the viewer's status bar and shrinks the page view's tab strip to fixed one-pixel-high
    ''' button tabs, so the page tabs take no visible space.
    ''' </summary>
    Private Sub ConfiguraReporte()

        Dim currentObject As Object
        ' Starts as a throwaway TabControl so that the With block below still has an object when
        ' the viewer has no PAGEVIEW child.
        Dim tcCntrols As New TabControl
        Dim tipo As String
        Dim myViewer As CrystalDecisions.Windows.Forms.PageView

        For Each currentObject In CrystalReportViewer1.Controls

            ' Children are matched by upper-cased type name, so the match does not depend on the
            ' case of the class name.
            tipo = UCase(currentObject.GetType.Name)

            Select Case tipo

                Case "PAGEVIEW"

                    myViewer = currentObject

                    ' The page view's first child is taken to be its TabControl.
                    tcCntrols = myViewer.Controls.Item(0)

                Case "STATUSBAR"

                    CType(currentObject, StatusBar).Visible = False

            End Select

        Next

        With tcCntrols
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With

    End Sub
End Class


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the barcode for mCodBar to CodBar.jpg in \VegaDocs\Pdv on the current drive. Any
    ''' failure ends the routine with no file written and no message.
    ''' </summary>
    Private Sub Crear_CodigoDeBarra()
        Dim cdbB As New iTextSharp.text.pdf.Barcode128()
        cdbB.BarHeight = 40
        cdbB.Code = mCodBar
        cdbB.GenerateChecksum = True
        cdbB.CodeType = iTextSharp.text.pdf.Barcode.CODE128

        Try
            ' Code 128 with a checksum and 40-unit bars is drawn, then copied onto a white-filled
            ' bitmap of the same size.
            ' CreateDrawingImage gives a SkiaSharp bitmap here: its PNG bytes load as the System.Drawing one.
            Dim bm As New System.Drawing.Bitmap(New MemoryStream(cdbB.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
            Dim gph As Graphics
            ' The fresh bitmap is filled white before the barcode is drawn, so the JPEG has a
            ' plain white background.
            Dim img As System.Drawing.Image = New Bitmap(bm.Width, bm.Height)
            gph = Graphics.FromImage(img)
            gph.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
            gph.DrawImage(bm, 0, 0)
            gph.Dispose()
            bm.Dispose()
            Try
                ' The old file is deleted first. The error raised when there is no file yet is
                ' ignored.
                Kill(Mid$(CurDir(), 1, 2) & "\VegaDocs\Pdv\CodBar.jpg")
            Catch ex As Exception

            End Try
            ' Both the Graphics object and the source bitmap are already disposed; only the
            ' composed image is saved, then released.
            img.Save(Mid$(CurDir(), 1, 2) & "\VegaDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            img.Dispose()
        Catch ex As Exception

        End Try

    End Sub
End Class
