' Supports the closed-account reprint window: grid styling, PDF image watermarking, suggested-tip
' rows, discount adjustment, account listing and copying one account row into PdvCtaCer. Most
' methods share form-level fields rather than parameters. A query string such as strCta or strDsc
' is built first, and a loader then fills a DataSet and exposes its DefaultView (davCta, davDsc,
' davProSug). Later steps read or edit those views. Suggested tips need davProSug to be loaded
' before rows are appended. Saving an account needs Exhibe_Cta2 and Verificar_Cta to run first,
' because they fill davCta2 and strFechaG.
Imports System.Data
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Drawing
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Template
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports ZXing

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "PRESENTAR VENTANA"

    ''' <summary>
    ''' Applies a fixed look to the payments grid: alternating WhiteSmoke rows, whole-row selection
    ''' and no row headers. Users cannot resize columns or rows, or add rows.
    ''' </summary>
    Private Sub Asignar_PrmGrdPag()
        Dim style2 As New System.Windows.Forms.DataGridViewCellStyle()

        '   TABLA
        style2.BackColor = System.Drawing.Color.WhiteSmoke
        grdPag.AlternatingRowsDefaultCellStyle = style2

        grdPag.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect

        grdPag.RowHeadersVisible = False
        grdPag.ColumnHeadersVisible = True
        grdPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        grdPag.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPag.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPag.AllowUserToResizeColumns = False
        grdPag.AllowUserToResizeRows = False
        grdPag.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Stamps one image centred on every page of sourceFile and writes the result to outputFile,
    ''' which is created or overwritten.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(sourceFile As String, outputFile As String, watermarkImage As String)
        Dim reader As PdfReader = Nothing
        Dim pageSize As iTextSharp.text.Rectangle
        Dim stamper As PdfStamper = Nothing
        Dim fs As FileStream = Nothing
        Dim pr As PdfContentByte
        Dim img As iTextSharp.text.Image = Nothing
        Dim pageCount As Integer = 0
        Dim x As Single
        Dim y As Single
        Dim i As Integer

        Try
            reader = New PdfReader(sourceFile)
            ' Only page 1's size, with rotation applied, is used, so every page gets the same
            ' position even if page sizes differ.
            pageSize = reader.GetPageSizeWithRotation(1)

            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)

            ' image watermark
            img = iTextSharp.text.Image.GetInstance(watermarkImage)

            ' Only an oversized image is shrunk, keeping its proportions. Example: on a 612x792
            ' page a 1224x396 image scales to 612x198, giving x = 0 and y = (792 - 198) / 2 = 297.
            If img.Width > pageSize.Width OrElse img.Height > pageSize.Height Then
                img.ScaleToFit(pageSize.Width, pageSize.Height)

                ' centering the image
                x = (pageSize.Width - img.ScaledWidth) / 2
                y = (pageSize.Height - img.ScaledHeight) / 2
            Else
                ' centering the image
                x = (pageSize.Width - img.Width) / 2
                y = (pageSize.Height - img.Height) / 2
            End If

            img.SetAbsolutePosition(x, y)

            pageCount = reader.NumberOfPages
            ' PDF pages are numbered from 1, so the loop runs from 1 to NumberOfPages inclusive.
            For i = 1 To pageCount
                ' Over-content draws above the existing page content, so the image can cover text.
                pr = stamper.GetOverContent(i)

                pr.AddImage(img)
            Next

            stamper.Close()
            reader.Close()

        Catch ex As Exception
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch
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

    Private Sub Exhibir_Mensaje()
    End Sub

#End Region

#Region "DSC/CARGOS CUENTA"

#Region "PROPINAS SUGERIDAS"

    ''' <summary>
    ''' Builds up to five suggested-tip rows from two-digit percentages at positions 13, 15, 17, 19
    ''' and 21 of mVecPdv.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()

        ' Each percentage is parsed on its own. A blank or non-numeric pair becomes 0, and that
        ' tip is later skipped.
        Try
            intPs1 = CInt(Mid(mVecPdv, 13, 2))
        Catch ex As Exception
            intPs1 = 0
        End Try

        Try
            intPs2 = CInt(Mid(mVecPdv, 15, 2))
        Catch ex As Exception
            intPs2 = 0
        End Try

        Try
            intPs3 = CInt(Mid(mVecPdv, 17, 2))
        Catch ex As Exception
            intPs3 = 0
        End Try

        Try
            intPs4 = CInt(Mid(mVecPdv, 19, 2))
        Catch ex As Exception
            intPs4 = 0
        End Try

        Try
            intPs5 = CInt(Mid(mVecPdv, 21, 2))
        Catch ex As Exception
            intPs5 = 0
        End Try

        ' Flag position 35 of mVecPos chooses the tip base: decTotDeb when it is "1", otherwise
        ' decSubTot.
        If Mid(mVecPos, 35, 1) = "1" Then
            decTem = decTotDeb
        Else
            decTem = decSubTot
        End If

        For intI = 1 To 5

            Select Case intI

                Case 1
                    ' Example: a pair of "15" on a base of 200.00 gives 30.00, shown as "15%  "
                    ' followed by mPs1, with strTot "30.00".
                    decProSug = (intPs1 / 100) * decTem
                    strDes = Mid(mVecPdv, 13, 2) & "%  " & mPs1
                    strTot = Format(decProSug, "##0.00").ToString

                Case 2
                    decProSug = (intPs2 / 100) * decTem
                    strDes = Mid(mVecPdv, 15, 2) & "%  " & mPs2
                    strTot = Format(decProSug, "##0.00").ToString

                Case 3
                    decProSug = (intPs3 / 100) * decTem
                    strDes = Mid(mVecPdv, 17, 2) & "%  " & mPs3
                    strTot = Format(decProSug, "##0.00").ToString

                Case 4
                    decProSug = (intPs4 / 100) * decTem
                    strDes = Mid(mVecPdv, 19, 2) & "%  " & mPs4
                    strTot = Format(decProSug, "##0.00").ToString

                Case 5
                    decProSug = (intPs5 / 100) * decTem
                    strDes = Mid(mVecPdv, 21, 2) & "%  " & mPs5
                    strTot = Format(decProSug, "##0.00").ToString

            End Select

            ' Only positive amounts become rows, so zero percentages and a zero base add nothing.
            ' Asignar_PropSug reads the strDes and strTot just set.
            If decProSug > 0 Then
                Asignar_PropSug()
            End If

        Next intI

    End Sub

    ''' <summary>
    ''' Loads the view that receives suggested tips. It must run before Asignar_PropinaSugerida,
    ''' because Asignar_PropSug appends to davProSug.
    ''' </summary>
    Private Sub Leer_PropSugerida()
        Try

            dasProSug.Clear()

            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()

            ' The query filters aDes on one fixed value, so the view starts with only matching
            ' rows, and the computed tips are then added to it in memory.
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapProSug.SelectCommand = New SqlClient.SqlCommand(strProSug, cnnBDProSug)
            dapProSug.Fill(dasProSug, "tabProSug")
            davProSug = New DataView()
            davProSug = dasProSug.Tables("tabProSug").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapProSug.Dispose()

            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one in-memory row holding the current strDes and strTot. EndEdit commits it to the
    ''' underlying table. Nothing is written to the database here.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Dim drvTem As DataRowView

        Try

            drvTem = davProSug.AddNew
            drvTem.BeginEdit()
            drvTem("aDes") = strDes
            drvTem("aTot") = strTot
            drvTem.EndEdit()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

#End Region

#Region "DESCUENTOS SIN IVA"

    ''' <summary>
    ''' Sets the amount on each discount line whose aPlu starts with "94". aImp becomes
    ''' decTotDscCalc and aExt its negative. Example: 12.50 gives aImp 12.50 and aExt -12.50.
    ''' </summary>
    Private Sub Asignar_DscSinIva()

        For intI = 0 To davDsc.Count - 1
            Try
                ' A null aPlu fails conversion and becomes "", so that row is left unchanged.
                strPluX = CStr(davDsc(intI).Item("aPlu"))

            Catch ex As Exception
                strPluX = ""
            End Try

            If strPluX <> "" Then
                If Mid(strPluX, 1, 2) = "94" Then
                    davDsc(intI).Item("aImp") = decTotDscCalc
                    davDsc(intI).Item("aExt") = -(decTotDscCalc)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills davDsc from strDsc, so strDsc must already hold the query. Errors are shown to the
    ''' user and leave the previous view in place.
    ''' </summary>
    Private Sub Exhibir_NotaDsc()
        Try

            dasDsc.Clear()

            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()

            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView()
            davDsc = dasDsc.Tables("tabDsc").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapDsc.Dispose()

            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub

#End Region

#End Region

#Region "CARGAR DATOS"

    ''' <summary>
    ''' Builds the account query when mOpc is 5, loads the accounts, then positions the grid and
    ''' shows the selected note. For any other mOpc, strCta keeps whatever it held before.
    ''' </summary>
    Private Sub Exhibe_CtasCerradas()
        Select Case mOpc
            Case 5
                ' With bolOpc False, accounts whose aFolTxt is one of the five listed values are
                ' left out. With bolOpc True, every account with aStaAbi '1' is listed.
                If bolOpc = False Then

                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")

                        Case 1
                            ' intSel 1 narrows the list further to rows with aStaMan '1'.
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), "  AND NOT (aFolTxt = ", PreparaStr("EntEfe"), "  OR aFolTxt = ", PreparaStr("SalEfe"), "  OR aFolTxt = ", PreparaStr("Cancel"), "  OR aFolTxt = ", PreparaStr("Certif"), "  OR aFolTxt = ", PreparaStr("Certific"), ") ORDER BY aFol")
                    End Select

                ElseIf bolOpc = True Then
                    Select Case intSel
                        Case 0
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & " ORDER BY aFol"
                        Case 1
                            strCta = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("1") & String.Concat("  AND aStaMan = ", PreparaStr("1"), " ORDER BY aFol")
                    End Select
                End If
                lblTit.Text = "RE-IMPRIMIR NOTAS"
        End Select

        Exhibe_Ctas()

        ' With mTktCli 1 the loaded view is filtered to one client, the title and client label
        ' change, and the print-all button is hidden.
        If mTktCli = 1 Then
            davCta.RowFilter = "aCli = " & PreparaStr(mCli)
            lblTit.Text = "C  O  N  S  U  M  O  S"
            lblCli.Text = mCli & "  " & mNomCli
            btnImpTod.Visible = False
        Else
            lblCli.Text = ""
        End If

        Ordenar_ColumnasCta()

        ' Scrolls to the last row. On an empty grid the index is -1 and the error is ignored.
        Try
            grdCta.FirstDisplayedScrollingRowIndex = grdCta.RowCount - 1
        Catch
        End Try
        Asignar_PrmGrdCta()
        Try

            ' Selects the first row when one exists. An empty grid is ignored, and Exhibe_Nota
            ' still runs.
            grdCta.Rows(0).Selected = True

        Catch
        End Try
        Exhibe_Nota()

    End Sub

#End Region

#Region "CONTROL PUNTA DE RELEVO"

#Region "GRABAR CUENTA"

    ''' <summary>
    ''' Copies the account loaded in davCta2 into PdvCtaCer. Exhibe_Cta2 fills the row and
    ''' Verificar_Cta normalises it and sets strFechaG, so the order of these calls matters.
    ''' </summary>
    Private Sub Grabar_Cta()
        Exhibe_Cta2()
        Verificar_Cta()
        Try

            ' Values go in by position: column 1, then strFechaG in place of column 2, then
            ' columns 3 to 43. This must match PdvCtaCer's column order.
            strCta = "INSERT INTO PdvCtaCer VALUES (" & PreparaStr(davCta2(0).Item(1)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(davCta2(0).Item(3)) & "," & PreparaStr(davCta2(0).Item(4)) & "," &
                PreparaStr(davCta2(0).Item(5)) & "," & PreparaStr(davCta2(0).Item(6)) & "," &
                PreparaStr(davCta2(0).Item(7)) & "," & PreparaStr(davCta2(0).Item(8)) & "," &
                PreparaStr(davCta2(0).Item(9)) & "," & PreparaStr(davCta2(0).Item(10)) & "," &
                PreparaStr(davCta2(0).Item(11)) & "," & PreparaStr(davCta2(0).Item(12)) & "," &
                PreparaStr(davCta2(0).Item(13)) & "," & PreparaStr(davCta2(0).Item(14)) & "," &
                PreparaStr(davCta2(0).Item(15)) & "," & PreparaStr(davCta2(0).Item(16)) & "," &
                PreparaStr(davCta2(0).Item(17)) & "," & PreparaStr(davCta2(0).Item(18)) & "," &
                PreparaStr(davCta2(0).Item(19)) & "," & PreparaStr(davCta2(0).Item(20)) & "," &
                PreparaStr(davCta2(0).Item(21)) & "," & PreparaStr(davCta2(0).Item(22)) & "," &
                PreparaStr(davCta2(0).Item(23)) & "," & PreparaStr(davCta2(0).Item(24)) & "," &
                PreparaStr(davCta2(0).Item(25)) & "," & PreparaStr(davCta2(0).Item(26)) & "," &
                PreparaStr(davCta2(0).Item(27)) & "," & PreparaStr(davCta2(0).Item(28)) & "," &
                PreparaStr(davCta2(0).Item(29)) & "," & PreparaStr(davCta2(0).Item(30)) & "," &
                PreparaStr(davCta2(0).Item(31)) & "," & PreparaStr(davCta2(0).Item(32)) & "," &
                PreparaStr(davCta2(0).Item(33)) & "," & PreparaStr(davCta2(0).Item(34)) & "," &
                PreparaStr(davCta2(0).Item(35)) & "," & PreparaStr(davCta2(0).Item(36)) & "," &
                PreparaStr(davCta2(0).Item(37)) & "," & PreparaStr(davCta2(0).Item(38)) & "," &
                PreparaStr(davCta2(0).Item(39)) & "," & PreparaStr(davCta2(0).Item(40)) & "," &
                PreparaStr(davCta2(0).Item(41)) & "," & PreparaStr(davCta2(0).Item(42)) & "," &
                PreparaStr(davCta2(0).Item(43)) & ")"

            dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)

            ' The insert is run through Actualiza_datos using strDatos.
            strDatos = strCta
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Replaces unusable values in columns 1 to 43 of davCta2's first row: text becomes "", integer
    ''' columns become 0 and decimal columns become 0, so the INSERT never receives a null.
    ''' </summary>
    Private Sub Verificar_Cta()
        For intJ = 1 To 43

            Select Case intJ

                Case 1, 3, 4, 7, 8, 9, 14, 16, 17, 18, 20, 22, 23, 34, 38, 39, 40
                    Try
                        strX = CStr(davCta2(0).Item(intJ))
                    Catch ex As Exception
                        strX = ""
                    End Try
                    davCta2(0).Item(intJ) = strX

                Case 5, 6, 15, 19, 21, 35, 36, 37
                    Try
                        intX = CStr(davCta2(0).Item(intJ))
                    Catch ex As Exception
                        intX = CInt(0)
                    End Try
                    davCta2(0).Item(intJ) = intX

                Case 10, 11, 12, 13, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 42, 43
                    Try
                        decX = CDec(davCta2(0).Item(intJ))
                    Catch ex As Exception
                        decX = CDec(0)
                    End Try
                    davCta2(0).Item(intJ) = decX

                ' Column 2 is only formatted into strFechaG as "yyyyMMdd HH:mm:ss". If it cannot
                ' be formatted, the current time is used instead.
                Case 2
                    Try
                        strFechaG = Format(davCta2(0).Item(intJ), "yyyyMMdd HH:mm:ss").ToString
                    Catch
                        strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
                    End Try

                    'Para evitar que se modifique el usuario que lo genero.
                Case 41
                    davCta2(0).Item(intJ) = mEmp

            End Select

        Next intJ

    End Sub

#End Region

#Region "LEER PUNTEROS"

    ''' <summary>
    ''' Looks up the PdvCtaCer row whose PdvCta_FolTxt equals strFolTxt and puts its first column
    ''' into intPtrNvo. A non-integer value sets 0.
    ''' </summary>
    Private Sub Leer_Ptr()
        Try
            cnnBDPtr.ConnectionString = modstrcnnBDPdv
            cnnBDPtr.Open()

            strPtr = "SELECT * FROM PdvCtaCer WHERE PdvCta_FolTxt = " & PreparaStr(strFolTxt)
            cmdPtr = (New SqlClient.SqlCommand(strPtr, cnnBDPtr))
            dapPtr.SelectCommand = New SqlClient.SqlCommand(strPtr, cnnBDPtr)
            darPtr = cmdPtr.ExecuteReader()

            ' When no row matches, intPtrNvo is not assigned and keeps its previous value.
            If darPtr.HasRows Then
                If darPtr.Read() Then
                    Try
                        intPtrNvo = CInt(darPtr.GetInt32(0))
                    Catch ex As Exception
                        intPtrNvo = CInt(0)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' Cleanup runs on success and on failure. The reader is closed only if it was created,
            ' and the connection is closed before it is disposed.
            cmdPtr.Dispose()
            dapPtr.Dispose()
            If Not darPtr Is Nothing Then darPtr.Close()
            cnnBDPtr.Close()
            cnnBDPtr.Dispose()
        End Try
    End Sub

#End Region

#End Region

End Class
