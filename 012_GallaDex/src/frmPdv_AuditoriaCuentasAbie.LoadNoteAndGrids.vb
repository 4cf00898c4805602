' Audits open point-of-sale accounts. On load it records the Program Files folder, calls
' Exhibe_CtasCerradas, optionally rescales the form and its two grids, and applies the logo and
' icon. Clicking a row of grdCta copies that row's cells into form-level fields, with intPtr as
' the key, builds the detail query in strCdx, loads grdCdx and computes the note totals from the
' same key. Exhibe_Nota must set intPtr and strCdx before Exhibe_Cdx and Calcular_Nota run,
' because both read only those shared fields. Every value concatenated into SQL here goes through
' PreparaStr, and a shared helper stamps a centred image onto each page of a PDF.
Partial Public Class frmPdv_AuditoriaCuentasAbie
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

#End Region


    Private Sub frmPdv_AuditoriaCuentasAbie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Para saber las características de la computadora que se está utilizando
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' When the variable reports AMD64, the x86 Program Files folder is used instead, and the
        ' chosen path is kept in strPF.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        Exhibe_CtasCerradas()
        ' RESOLUCION DE PROBLEMAS EN LAS ESTACIONES
        If mRes = 1 Then
            ' Resizing runs only when mRes is 1, and it runs after the accounts have been loaded.
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            ' ResizeGridView receives each grid through the shared mGrdView field, so the field is
            ' pointed at grdCta and then at grdCdx before each call.
            mGrdView = grdCta
            objResizeForm.ResizeGridView(mGrdView)
            mGrdView = grdCdx
            objResizeForm.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' The logo and the icon are set in separate Try blocks, so a failure on one still lets the
        ' other apply and does not stop the form from loading.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

#Region " Botones "
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
#End Region

#Region " Grid Cuentas"
    Private Sub grdCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCta.Click
        Exhibe_Nota()
    End Sub
    ''' <summary>
    ''' Does nothing when the accounts view is empty. Each cell of the current row is read inside
    ''' its own Try, so a missing column, a null value (Trim on Nothing) or a failed conversion
    ''' gives a default: 0 for numbers, empty text, 1 for Per and the current time for Fec.
    ''' </summary>
    Private Sub Exhibe_Nota()
        If davCta.Count <= 0 Then Exit Sub
        Try
            ' intPtr is the key that ties the selected account to the detail query and to every
            ' sum in Calcular_Nota.
            intPtr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Con").Value
        Catch ex As Exception
            intPtr = 0
        End Try
        Try
            mstrFolio = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fol").Value
        Catch ex As Exception
            mstrFolio = ""
        End Try
        ' The folio is read as text; an empty or non-numeric one gives 0.
        Try
            intFolio = CInt(mstrFolio)
        Catch ex As Exception
            intFolio = 0
        End Try
        Try
            strFolTxt = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("FolTxt").Value.Trim
        Catch ex As Exception
            strFolTxt = ""
        End Try
        Try
            intPer = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Per").Value
        Catch ex As Exception
            intPer = 1
        End Try
        Try
            strPos = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Pos").Value.Trim
        Catch ex As Exception
            strPos = ""
        End Try
        Try
            strLoc = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Loc").Value.Trim
        Catch ex As Exception
            strLoc = ""
        End Try
        Try
            strHor = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Hor").Value.Trim
        Catch ex As Exception
            strHor = ""
        End Try
        Try
            strAbr = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Abr").Value.Trim
        Catch ex As Exception
            strAbr = ""
        End Try
        Try
            strCaj = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Caj").Value.Trim
        Catch ex As Exception
            strCaj = ""
        End Try
        Try
            strNumCta = grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Cta").Value.Trim
        Catch ex As Exception
            strNumCta = ""
        End Try
        Try
            decImp = CDec(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("VtaTot").Value)
        Catch ex As Exception
            decImp = 0
        End Try
        Try
            datFec = CDate(grdCta.Rows(grdCta.CurrentCell.RowIndex).Cells("Fec").Value)
        Catch ex As Exception
            datFec = Now
        End Try
        ' Selects the detail lines whose Ptr equals intPtr, joined to PdvPlu by PLU code. It drops
        ' rows whose Vod is 'V' and keeps only PLUs whose Mod is '0'.
        strCdx = "SELECT PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Hor AS aHor, " _
               & "PdvCdx.PdvCdx_NomL AS aNomL, PdvCdx.PdvCdx_Sub AS aSub, " _
               & "PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Ptr AS aPtr, " _
               & "PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_Mod AS aMod " _
               & "FROM   PdvCdx " _
               & "INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " _
               & "WHERE NOT PdvCdx.PdvCdx_Vod = " & PreparaStr("V") _
               & " AND PdvPlu.PdvPlu_Mod = " & PreparaStr("0") _
               & " AND PdvCdx.PdvCdx_Ptr = " & PreparaStr(intPtr)
        ' Order matters: load the rows, reorder the columns, scroll, style the grid, then compute
        ' totals and show the folio.
        Exhibe_Cdx()
        Ordenar_ColumnasCdx()
        Try
            ' Scrolls to the last line. With no rows the index is -1, which throws, and the Try
            ' swallows it.
            grdCdx.FirstDisplayedScrollingRowIndex = grdCdx.RowCount - 1
        Catch ex As Exception
        End Try
        Asignar_PrmGrdCdx()
        Calcular_Nota()
        lblFolio.Text = strFolTxt
    End Sub
    ''' <summary>
    ''' Opens one connection and runs five scalar SUM queries against vwCdx and vwPag, all filtered
    ''' by the same intPtr. It then closes and disposes the connection.
    ''' </summary>
    Private Sub Calcular_Nota()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr)
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            ' When no rows match, SUM returns DBNull, so the conversion to Decimal throws and the
            ' Catch turns it into 0.
            decSub = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSub = 0
        End Try
        lblSubTot.Text = Format(decSub, "#,##0.00").ToString
        '
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPtr = " & PreparaStr(intPtr) & " AND SUBSTRING(aPlu,1,4) = " & PreparaStr("9431")
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decDsc = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDsc = 0
        End Try
        ' Payment rows whose PLU starts with 9431 are summed and negated, so they reduce the
        ' total. For example, payments of 10 give -10.
        decDsc = -1 * decDsc
        lblDsc.Text = Format(decDsc, "#,##0.00").ToString
        '
        strSum = "SELECT SUM(aIva) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr)
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decIva = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIva = 0
        End Try
        lblIva.Text = Format(decIva, "#,##0.00").ToString
        '
        strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " & PreparaStr(intPtr)
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decPro = cmdSum.ExecuteScalar
        Catch ex As Exception
            decPro = 0
        End Try
        lblProp.Text = Format(decPro, "#,##0.00").ToString
        ' For example, subtotal 100, discount -10, IVA 14.40 and aPro 5 give a total of 109.40.
        decTot = decSub + decDsc + decIva + decPro
        lblTot.Text = Format(decTot, "#,##0.00").ToString
        ' The line count comes from the filtered detail view. The amounts come from the views'
        ' sums.
        lblLin.Text = davCdx.Count.ToString
        lblCan.Text = Format(intTem, "#,##0.00").ToString

        strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aPtr = " & PreparaStr(intPtr)
        cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
        Try

            ' The quantity sum is shown as a whole number. An empty result falls back to 0 in the
            ' same way as the amounts.
            intTem = cmdSum.ExecuteScalar
        Catch ex As Exception
            intTem = 0
        End Try
        lblCan.Text = Format(intTem, "##0").ToString

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
#End Region

#Region " Métodos "
    ''' <summary>
    ''' Fills grdCta from strCta, which must already hold the query, and binds the table's
    ''' DefaultView. Errors appear in a message box. Finally releases the adapter, the DataSet and
    ''' the connection on both paths.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            dapCta.SelectCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
                grdCta.DataSource = davCta
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
        ' If the fill fails, davCta keeps whatever it held before, and its count is still shown.
        lblReg.Text = davCta.Count.ToString
    End Sub
    ''' <summary>
    ''' Same pattern as Exhibe_Ctas, but for the detail grid and the strCdx query that Exhibe_Nota
    ''' builds just before calling it.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Styles the accounts grid with alternating WhiteSmoke rows and full-row selection. It blocks
    ''' resizing and the blank new row, so every row comes from the data source.
    ''' </summary>
    Private Sub Asignar_PrmGrdCta()
        Dim stlGrid As New DataGridViewCellStyle
        stlGrid.BackColor = Color.WhiteSmoke
        grdCta.AlternatingRowsDefaultCellStyle = stlGrid
        grdCta.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCta.RowHeadersVisible = False
        grdCta.ColumnHeadersVisible = True
        grdCta.BorderStyle = BorderStyle.Fixed3D
        grdCta.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCta.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCta.AllowUserToResizeColumns = False
        grdCta.AllowUserToResizeRows = False
        grdCta.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Changes only display order. Columns are looked up by name, so a missing column name throws.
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
    ''' <summary>
    ''' Expects grdCdx to contain columns named Can, HorOrd, NomPluL and TotVta. A missing name
    ''' throws.
    ''' </summary>
    Private Sub Ordenar_ColumnasCdx()
        With grdCdx
            .Columns("Can").DisplayIndex = 0
            .Columns("HorOrd").DisplayIndex = 1
            .Columns("NomPluL").DisplayIndex = 2
            .Columns("TotVta").DisplayIndex = 3
        End With
    End Sub
    Private Sub Asignar_PrmGrdCdx()
        Dim stlGrid As New DataGridViewCellStyle  'Establece la propiedad DataGridView.AlternatingRowsDefaultCellStyle a este nuevo objeto DataGridViewCellStyle con la propiedad BackColor establecida en gris claro
        stlGrid.BackColor = Color.WhiteSmoke 'estilo de fila de presentación
        grdCdx.AlternatingRowsDefaultCellStyle = stlGrid
        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect   'permitir seleccionar fila
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.BorderStyle = BorderStyle.Fixed3D
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False
        ' Without the placeholder new row, RowCount equals the number of data rows, so RowCount -
        ' 1 in Exhibe_Nota is the last real line.
        grdCdx.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Blank or whitespace input becomes the literal NULL. Otherwise apostrophes are doubled and
    ''' the trimmed value is quoted. For example, "O'Neil " becomes 'O''Neil'. Integer arguments
    ''' arrive as text, so an intPtr of 0 gives '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''") ' Se reemplazan los apostrofes simples con dos apostrofes simples.
        PreparaStr = "'" & strValor.Trim & "'" ' Se delimita la cadena de caracteres con apostrofes simples.
    End Function
    ''' <summary>
    ''' Reads sourceFile, writes outputFile through a PdfStamper, and draws the same image in the
    ''' over-content layer of each page. On any error it closes the stamper, the stream and the
    ''' reader, then rethrows to the caller.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim fsSalida As System.IO.FileStream = Nothing
        Dim imgWatermark As iTextSharp.text.Image = Nothing
        Dim over As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim r As iTextSharp.text.Rectangle = Nothing
        Dim MarginX As Single, MarginY As Single
        Dim numeroPaginas As Integer = 0

        Try
            reader = New iTextSharp.text.pdf.PdfReader(sourceFile)
            ' Only page 1's size, with rotation, sets the position used for every page.
            r = reader.GetPageSizeWithRotation(1) ' Get the page size
            ' Create the stamper and the watermark images
            fsSalida = New System.IO.FileStream(outputFile, IO.FileMode.Create)
            stamper = New iTextSharp.text.pdf.PdfStamper(reader, fsSalida)
            imgWatermark = iTextSharp.text.Image.GetInstance(watermarkImage)
            ' Ensure that the watermark doesn't run off the page
            If imgWatermark.Width > r.Width OrElse imgWatermark.Height > r.Height Then
                ' ScaleToFit keeps the image's proportions, so the margins are computed from the
                ' scaled size.
                imgWatermark.ScaleToFit(r.Width, r.Height)
                MarginX = (r.Width - imgWatermark.ScaledWidth) / 2
                MarginY = (r.Height - imgWatermark.ScaledHeight) / 2
            Else
                ' For example, an image 200 by 100 on a page 612 by 792 gives margins of 206 and
                ' 346, which centres it.
                MarginX = (r.Width - imgWatermark.Width) / 2
                MarginY = (r.Height - imgWatermark.Height) / 2
            End If
            ' Set the position of the watermark and add it to every page of the content
            imgWatermark.SetAbsolutePosition(MarginX, MarginY)
            numeroPaginas = reader.NumberOfPages
            ' iTextSharp numbers pages from 1, so the loop runs from 1 to NumberOfPages inclusive.
            For i As Integer = 1 To numeroPaginas
                over = stamper.GetOverContent(i)
                over.AddImage(imgWatermark)
            Next
            stamper.Close()
            reader.Close()
        Catch ex As Exception
            If Not stamper Is Nothing Then
                Try
                    stamper.Close()
                Catch exCierre As Exception
                End Try
            End If
            If Not fsSalida Is Nothing Then fsSalida.Close()
            If Not reader Is Nothing Then reader.Close()
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Shows the message form modally with a wait cursor, then disposes it and restores the default
    ''' cursor once the dialog closes.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim frmMensaje As New frmPdv_Mensaje
        frmMensaje.ShowDialog()
        frmMensaje.Dispose()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
#End Region

End Class
