' Loads a closed account's item lines, payments and account list into three grids, totals them
' into labels, and prepares the DataViews that the print step hands over through module-level
' fields. The Exhibe_* methods fill the shared views (davCdx, davPag, davCta) from query strings
' set elsewhere, and Calcular_Nota and Calcular_Pagos read those views' counts, so the grids must
' be loaded first. Proceso_Imprimir loads the suggested-tip and discount views, adjusts them when
' configuration flags are set, builds class totals, and publishes every view into mod* fields. A
' shared helper stamps an image centred on every page of a PDF.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Drawing.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form
    '-------------------------------------------------- prop sugerida
    '-------------------------------------------------- prop sugerida 

    '----------------------------------------------------
    Private Sub Calcular_Nota()
        ' Each block below runs one SUM query for the current account (intPtr) on this shared
        ' connection; if the call throws, for example when the SUM yields NULL because no rows
        ' match, the Catch sets that amount to 0.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        '-------------------------------------------------
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decSub = cmdSum.ExecuteScalar : Catch ex As Exception : decSub = 0 : End Try
        lblSubTot.Text = Format(decSub, "#,##0.00").ToString
        '-------------------------------------------------
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPtr = " + PreparaStr(intPtr) + " AND SUBSTRING(aPlu,1,4) = " + PreparaStr("9431")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decDsc = cmdSum.ExecuteScalar : Catch ex As Exception : decDsc = 0 : End Try
        ' The sign is flipped before the total, so a stored sum of 50.00 enters the total as
        ' -50.00.
        decDsc = -decDsc
        lblDsc.Text = Format(decDsc, "#,##0.00").ToString
        '-------------------------------------------------
        strSum = "SELECT SUM(aIva) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decIva = cmdSum.ExecuteScalar : Catch ex As Exception : decIva = 0 : End Try
        lblIva.Text = Format(decIva, "#,##0.00").ToString
        '-------------------------------------------------
        strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decPro = cmdSum.ExecuteScalar : Catch ex As Exception : decPro = 0 : End Try
        lblProp.Text = Format(decPro, "#,##0.00").ToString
        '-------------------------------------------------
        decTot = decSub + decDsc + decIva + decPro
        lblTot.Text = Format(decTot, "#,##0.00").ToString
        '-------------------------------------------------
        lblLin.Text = davCdx.Count.ToString
        '-------------------------------------------------
        lblCan.Text = Format(intTem, "#,##0.00").ToString
        '-------------------------------------------------
        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aPtr = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : intTem = cmdSum.ExecuteScalar : Catch ex As Exception : intTem = 0 : End Try
        ' Replaces the text set a few lines above; "##0" drops decimals, so a sum of 12 shows as
        ' 12.
        lblCan.Text = Format(intTem, "##0").ToString
        '-------------------------------------------------
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Sums credits and change from vwCta for rows whose aCon matches the account, shows both, and
    ''' adds them into the paid amount; for example 200.00 plus 0.00 gives 200.00. A failing query
    ''' counts as 0. The payment-line count reads davPag, so Exhibe_Pag must run first.
    ''' </summary>
    Private Sub Calcular_Pagos()
        cnnBDSum.ConnectionString = modstrcnnBDPdv : cnnBDSum.Open()
        strSum = "SELECT SUM(aCre) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decPagos = cmdSum.ExecuteScalar : Catch ex As Exception : decPagos = 0 : End Try
        lblPagos.Text = Format(decPagos, "#,##0.00").ToString
        '--------------------
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCon = " + PreparaStr(intPtr)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try : decCambio = cmdSum.ExecuteScalar : Catch ex As Exception : decCambio = 0 : End Try
        decCambio = decCambio
        lblCambio.Text = Format(decCambio, "#,##0.00").ToString
        '----------------------------------------
        decPagado = decPagos + decCambio
        lblPagado.Text = Format(decPagado, "#,##0.00").ToString
        '-----------------------------------------------------------------
        lblPag.Text = davPag.Count.ToString
        '-----------------------------------------------------------------
        cnnBDSum.Close() : cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Fills a new DataSet with strCta and binds its default view to grdCta. On any error it shows
    ''' the message, unbinds the grid and assigns an empty view, so the record label below shows 0
    ''' rather than reading a stale count. The adapter, dataset and connection are released in
    ''' Finally whether or not the fill worked.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCta.ConnectionString = _
            modstrcnnBDPdv : cnnBDCta.Open()
            dapCta.SelectCommand = New _
            SqlClient.SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If dasCta IsNot Nothing Then : davCta = _
                New DataView : davCta = _
                dasCta.Tables("tabCta").DefaultView
                grdCta.DataSource = davCta
            End If
        Catch ex As Exception
            davCta = New DataView : grdCta.DataSource = Nothing
            MsgBox(ex.Message)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
        '---------------------------------------
        lblReg.Text = davCta.Count.ToString
    End Sub
    ''' <summary>
    ''' Fills grdCdx from strCdx in the same way as the account grid, but an error is swallowed
    ''' without a message, leaving davCdx and the grid as they were before the call.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
        Finally
            dapCdx.Dispose() : dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for payments, loaded from strPag into davPag and grdPag; errors are swallowed
    ''' and the earlier view stays in place.
    ''' </summary>
    Private Sub Exhibe_Pag()
        Try
            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()
            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If dasPag IsNot Nothing Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
                grdPag.DataSource = davPag
            End If
        Catch ex As Exception
        Finally
            dapPag.Dispose() : dasPag.Dispose()
            cnnBDPag.Close() : cnnBDPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets alternate rows to WhiteSmoke, whole-row selection, hidden row headers, single vertical
    ''' cell borders, fixed column and row sizes, and no blank new-row line.
    ''' </summary>
    Private Sub Asignar_PrmGrdCta()
        With grdCta
            Dim DgvCellStyleCta As New DataGridViewCellStyle
            DgvCellStyleCta.BackColor = Color.WhiteSmoke
            .AlternatingRowsDefaultCellStyle = DgvCellStyleCta
            .SelectionMode = _
            DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .ColumnHeadersVisible = True
            .BorderStyle = BorderStyle.Fixed3D
            .AdvancedCellBorderStyle.Left = _
            DataGridViewAdvancedCellBorderStyle.Single
            .AdvancedCellBorderStyle.Right = _
            DataGridViewAdvancedCellBorderStyle.Single
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
        End With
    End Sub
    ''' <summary>
    ''' Reorders the columns by name, so the grid must already be bound; a missing column name
    ''' returns Nothing and the assignment throws.
    ''' </summary>
    Private Sub Ordenar_ColumnasCta()
        With grdCta
            .Columns("FolTxt").DisplayIndex = 0
            .Columns("Cta").DisplayIndex = 1
            .Columns("Per").DisplayIndex = 2
            .Columns("Fec").DisplayIndex = 3
            .Columns("HorC").DisplayIndex = 4
            .Columns("VtaTot").DisplayIndex = 5
        End With
    End Sub
    Private Sub Ordenar_ColumnasCdx()
        With grdCdx
            .Columns("Can").DisplayIndex = 0
            .Columns("NomPluL").DisplayIndex = 1
            .Columns("TotVta").DisplayIndex = 2
        End With
    End Sub
    Private Sub Ordenar_ColumnasPag()
        With grdPag
            .Columns("Hora").DisplayIndex = 0
            .Columns("PluPag").DisplayIndex = 1
            .Columns("Nom").DisplayIndex = 2
            .Columns("Imp").DisplayIndex = 3
        End With
    End Sub
    ''' <summary>
    ''' Same look and behaviour as the account grid, applied to the item grid.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        With grdCdx
            Dim DgvCellStyleCdx As New DataGridViewCellStyle
            DgvCellStyleCdx.BackColor = Color.WhiteSmoke
            .AlternatingRowsDefaultCellStyle = DgvCellStyleCdx
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .ColumnHeadersVisible = True
            .BorderStyle = BorderStyle.Fixed3D
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
        End With
    End Sub
    ''' <summary>
    ''' Same look and behaviour as the account grid, applied to the payment grid.
    ''' </summary>
    Private Sub Asignar_PrmGrdPag()
        With grdPag
            Dim DgvCellStylePag As New DataGridViewCellStyle
            DgvCellStylePag.BackColor = Color.WhiteSmoke
            .AlternatingRowsDefaultCellStyle = DgvCellStylePag
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .ColumnHeadersVisible = True
            .BorderStyle = BorderStyle.Fixed3D
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
        End With
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Proceso_Imprimir()
    End Sub
    ''' <summary>
    ''' Publishes the item and payment views and then builds the suggested-tip, discount and class
    ''' views. Each list must be loaded before it is adjusted: Leer_PropSugerida before
    ''' Asignar_PropinaSugerida, and strDsc with Exhibir_NotaDsc before Asignar_DscSinIva.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        '-------------------------------------------------------------------------------------
        modDataView = davCdx
        modDataView2 = davPag
        '-------------------------------------------------------------------------------------
        Call Leer_PropSugerida()
        '-------------------------------------------------------------------------------------
        If Mid(mVecPos, 32, 1) = "1" Then : Call Asignar_PropinaSugerida() : End If
        modDataViewProSug = davProSug
        modDataViewMsg = mdavMsg
        '-------------------------------------------------------------------------------------
        strDsc = "SELECT * FROM vwPag WHERE " + _
            "SUBSTRING(aPlu,1,2) = " + PreparaStr("94") + " AND " + _
            "aPtr = " + PreparaStr(intPtr)
        ' Reads strDsc, which is assigned just above, so this call must follow that assignment.
        Call Exhibir_NotaDsc()
        '--------------------------------------------------------------
        If Mid(mVecPdv, 38, 1) = "1" Then : Call Asignar_DscSinIva() : End If
        modDataViewDsc = davDsc
        '---------------------------------------------------------------------------------------------
        If Mid(mVecPos, 5, 1) = "1" Then
            ' The overall total, the class totals and the class rows are reset before the
            ' groups are added.
            decTotClasif = 0
            ' Resetting these matters because this method can run more than once, for example
            ' again after a folio is assigned.
            For intK = 1 To 5 : decTotCla(intK) = 0 : Next intK
            Try : davCla.Table.Clear() : Catch ex As Exception : End Try
            ' Each of the 8 characters of mVecSup gives a class from 0 to 4 for that group, stored
            ' at index class+1. A missing or non-numeric character throws on conversion and falls
            ' back to 4, that is index 5. Example: if character 3 is "2", decTotSup(3) is added to
            ' decTotCla(3) and to the overall total.
            For intS = 1 To 8
                Try : intPSup = Mid(mVecSup, intS, 1) : Catch ex As Exception : intPSup = 4 : End Try
                intK = intPSup + 1 : decTotCla(intK) += decTotSup(intS) : decTotClasif += decTotSup(intS)
            Next intS
            For intK = 1 To 5
                ' If the division throws, as it can when the overall total is zero, the share is
                ' 0; "#0.0%" scales by 100, so 300 of 1200 prints as "25.0%".
                Try : decPor = decTotCla(intK) / decTotClasif : Catch ex As Exception : decPor = 0 : End Try
                strPor = Format(decPor, "#0.0%").ToString : strTot = Format(decTotCla(intK), "##0.00").ToString
                ' Only classes with a positive total get a row, and the amounts are stored as
                ' formatted text.
                If decTotCla(intK) > 0 Then
                    Try
                        With davCla.AddNew
                            .BeginEdit() : .Item("aTot") = strTot : .Item("aPor") = strPor : .EndEdit()
                        End With
                    Catch ex As Exception
                    End Try
                End If
            Next intK
        End If
        ' Assigned even when the class flag is off, in which case davCla keeps whatever it held
        ' before.
        modDataViewCla = davCla
    End Sub
    ''' <summary>
    ''' Opens the source PDF, writes a copy to outputFile, and draws the image over the content of
    ''' every page at one centred position worked out from page 1, including its rotation. The image
    ''' is shrunk only if it is larger than the page: for a 612x792 page and an 800x400 image,
    ''' ScaleToFit gives 612x306 at (0, 243). Smaller images keep their size and are centred.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As pdf.PdfReader = Nothing
        Dim pagesize As Rectangle
        Dim stamper As pdf.PdfStamper = Nothing
        Dim watermark As Image = Nothing
        Dim contentByte As pdf.PdfContentByte = Nothing
        Dim pages As Integer = 0
        pagesize = Nothing
        Dim positionX, positionY As Single
        Dim i As Integer
        Dim fs As IO.FileStream = Nothing
        Try
            reader = New pdf.PdfReader(sourceFile)
            pagesize = reader.GetPageSizeWithRotation(1)
            fs = New IO.FileStream(outputFile, IO.FileMode.Create)
            stamper = New pdf.PdfStamper(reader, fs)
            watermark = Image.GetInstance(watermarkImage)

            If watermark.Width > pagesize.Width OrElse watermark.Height > _
            pagesize.Height Then
                watermark.ScaleToFit(pagesize.Width, pagesize.Height)
                positionX = (pagesize.Width - watermark.ScaledWidth) / 2
                positionY = (pagesize.Height - watermark.ScaledHeight) / 2
            Else
                positionX = (pagesize.Width - watermark.Width) / 2
                positionY = (pagesize.Height - watermark.Height) / 2
            End If

            watermark.SetAbsolutePosition(positionX, positionY)

            pages = reader.NumberOfPages

            For i = 1 To (pages)
                contentByte = stamper.GetOverContent(i)
                contentByte.AddImage(watermark)
            Next
            ' Both are set to Nothing once closed so Finally does not close them a second time;
            ' after an exception, Finally closes whatever is still open and always disposes the
            ' output stream.
            stamper.Close() : stamper = Nothing
            reader.Close() : reader = Nothing
        Catch ex As Exception
            ' Rethrows to the caller once the Finally cleanup has run.
            Throw ex
        Finally
            If stamper IsNot Nothing Then
                Try : stamper.Close() : Catch ex As Exception : End Try
            End If
            If reader IsNot Nothing Then reader.Close()
            If fs IsNot Nothing Then fs.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the message form modally under a wait cursor and releases it as soon as it is closed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        '******************************************
        Dim x As New frmPos_Mensaje
        x.ShowDialog()
        x.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After the modal folio form closes, the print views are rebuilt so they reflect the folio
    ''' just assigned.
    ''' </summary>
    Private Sub btnFolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolio.Click
        Cursor.Current = Cursors.WaitCursor
        Dim x As New frmPos_AsignarFolio
        x.ShowDialog() : x.Dispose()
        Call Proceso_Imprimir()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads five two-digit percentages from characters 13 to 22 of mVecPdv, with a non-numeric
    ''' pair becoming 0. The base is decTotDeb when character 35 of mVecPos is "1", otherwise
    ''' decSubTot. Each percentage is applied to the base, and only amounts above 0 are added as
    ''' rows.
    ''' </summary>
    Private Sub Asignar_PropinaSugerida()
        '--------------------------------------------
        Try : intPs1 = Mid(mVecPdv, 13, 2) : Catch ex As Exception : intPs1 = 0 : End Try
        Try : intPs2 = Mid(mVecPdv, 15, 2) : Catch ex As Exception : intPs2 = 0 : End Try
        Try : intPs3 = Mid(mVecPdv, 17, 2) : Catch ex As Exception : intPs3 = 0 : End Try
        Try : intPs4 = Mid(mVecPdv, 19, 2) : Catch ex As Exception : intPs4 = 0 : End Try
        Try : intPs5 = Mid(mVecPdv, 21, 2) : Catch ex As Exception : intPs5 = 0 : End Try
        If Mid(mVecPos, 35, 1) = "1" Then : decTem = decTotDeb : Else : decTem = decSubTot : End If
        For intI = 1 To 5
            Select Case intI
                Case 1
                    ' "/" is floating-point division in VB, so a pair "15" gives 0.15, and on a
                    ' base of 400.00 the amount is 60.00 with the label "15%  " followed by mPs1.
                    decProSug = intPs1 / 100 * decTem
                    strDes = Mid(mVecPdv, 13, 2) + "%  " + mPs1
                    strTot = Format(decProSug, "##0.00").ToString
                Case 2
                    decProSug = intPs2 / 100 * decTem
                    strDes = Mid(mVecPdv, 15, 2) + "%  " + mPs2
                    strTot = Format(decProSug, "##0.00").ToString
                Case 3
                    decProSug = intPs3 / 100 * decTem
                    strDes = Mid(mVecPdv, 17, 2) + "%  " + mPs3
                    strTot = Format(decProSug, "##0.00").ToString
                Case 4
                    decProSug = intPs4 / 100 * decTem
                    strDes = Mid(mVecPdv, 19, 2) + "%  " + mPs4
                    strTot = Format(decProSug, "##0.00").ToString
                Case 5
                    decProSug = intPs5 / 100 * decTem
                    strDes = Mid(mVecPdv, 21, 2) + "%  " + mPs5
                    strTot = Format(decProSug, "##0.00").ToString
            End Select
            ' Asignar_PropSug reads the shared strDes and strTot that were set in this iteration.
            If decProSug > 0 Then : Call Asignar_PropSug() : End If
        Next
    End Sub
    ''' <summary>
    ''' The dataset is cleared first because Fill appends to an existing table, and this can run on
    ''' every print. Rows are loaded where aDes equals "xxx", and the default view becomes
    ''' davProSug, to which tip rows are then added. If an error occurs, davProSug keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Leer_PropSugerida()
        Try
            dasProSug.Clear()
            cnnBDProSug.ConnectionString = modstrcnnBDPdv
            cnnBDProSug.Open()
            strProSug = "SELECT * FROM vwProSug WHERE aDes = " + _
                PreparaStr("xxx")
            dapProSug.SelectCommand = New _
                SqlClient.SqlCommand(strProSug, cnnBDProSug)
            dapProSug.Fill(dasProSug, "tabProSug")
            davProSug = New Data.DataView
            davProSug = dasProSug.Tables("tabProSug").DefaultView
        Catch ex As Exception
        Finally
            dapProSug.Dispose()
            cnnBDProSug.Close()
            cnnBDProSug.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds one row to the tip view from strDes and strTot; a failure, such as a missing column, is
    ''' ignored and no row is added.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Try
            With davProSug.AddNew
                .BeginEdit() : .Item("aDes") = strDes
                .Item("aTot") = strTot : .EndEdit()
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For every discount row whose aPlu starts with "94", aImp is replaced by decTotDscCalc and
    ''' aExt by its negation; for example, 25.00 gives aImp 25.00 and aExt -25.00. A null aPlu fails
    ''' conversion, becomes "" and is skipped.
    ''' </summary>
    Private Sub Asignar_DscSinIva()
        For intI = 0 To davDsc.Count - 1
            Try : strPluX = davDsc.Item(intI).Item("aPlu") : Catch ex As Exception : strPluX = "" : End Try
            If strPluX <> "" Then
                If Mid(strPluX, 1, 2) = "94" Then
                    davDsc.Item(intI).Item("aImp") = decTotDscCalc
                    davDsc.Item(intI).Item("aExt") = -decTotDscCalc
                End If
            End If
        Next intI
    End Sub
    ''' <summary>
    ''' Clears the dataset so repeated prints do not pile up rows, then fills davDsc from strDsc;
    ''' errors are swallowed and the previous davDsc stays in place.
    ''' </summary>
    Private Sub Exhibir_NotaDsc()
        Try
            dasDsc.Clear()
            cnnBDDsc.ConnectionString = modstrcnnBDPdv
            cnnBDDsc.Open()
            dapDsc.SelectCommand = New SqlClient.SqlCommand(strDsc, cnnBDDsc)
            dapDsc.Fill(dasDsc, "tabDsc")
            davDsc = New DataView
            davDsc = dasDsc.Tables("tabDsc").DefaultView
        Catch ex As Exception
        Finally
            dapDsc.Dispose()
            cnnBDDsc.Close()
            cnnBDDsc.Dispose()
        End Try
    End Sub
End Class
