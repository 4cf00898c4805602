' Lets the user look up a record from the vwTbt view by description, pick it or print the list,
' and also try out row highlighting, in-grid edits and Code 128 barcode images. At load the same
' query fills two separate datasets: one is bound through a filterable DataView to the old-style
' grid grdTab, the other to the DataGridView grdTgv. Typing in txtNombre re-filters davTab through
' Ejecuta_Proceso and PreparaStr. Picking a row copies its key and description into mCveTab and
' mNomTab and closes the form. The barcode buttons render txtNombre's text either inline with
' iTextSharp or through clase_CrearCodigoDeBarra.
Imports System.Data
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf

Public Class frmPdv_ConsPrueba
    ''' <summary>
    ''' There is one connection per data source (grdTab, grdTgv and single commands), each opened,
    ''' closed and disposed around its own query.
    ''' </summary>
    Dim cnnBDTab As New SqlConnection
    Dim cnnBDTgv As New SqlConnection
    Dim cnnBDPlu As New SqlConnection

    Dim dapTab As New SqlDataAdapter
    Dim dasTab As New DataSet
    Dim cmdTab As New SqlCommand
    Dim strTab As String
    Dim davTab As New DataView
    Dim datTab As New DataTable

    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim datPlu As New DataTable

    Dim dapTgv As New SqlDataAdapter
    Dim dasTgv As New DataSet
    Dim cmdTgv As New SqlCommand
    Dim strTgv As String
    Dim davTgv As New DataView
    Dim datTgv As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Created once with the form, so every print request reuses the same report window.
    ''' </summary>
    Dim frmImp As New frmPdv_ImpReportes   '---Forma de impresion de movimientos
    Dim strFiltro As String              '---Contiene todos los posibles filtros para los grids
    Dim strFilNombre As String

    Dim strFec As String
    Dim strMin As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strCve As String
    Dim strDes As String
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim intI As Integer

    Private Sub frmPdv_ConsPrueba_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The second assignment replaces the first, leaving strFec at midnight of today; strMin is
        ' later replaced by a minute count.
        strFec = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strFec = Format(Today, "yyyyMMdd HH:mm:ss").ToString
        strMin = Format(Now, "HH:mm").ToString

        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            ' Reads the two dates of PdvEys row '1070' on one open connection before the finally
            ' block closes it.
            strPlu = "select PdvEys_FecE FROM PdvEys WHERE PdvEys_Cve = '1070'"
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            datFec1 = cmdPlu.ExecuteScalar()

            strPlu = "select PdvEys_FecS FROM PdvEys WHERE PdvEys_Cve = '1070'"
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            datFec2 = cmdPlu.ExecuteScalar()

            ' Whole minutes between the two dates, e.g. FecE 10:00 and FecS 11:30 give "90"; an
            ' error here leaves the clock text set above.
            strMin = DateDiff(DateInterval.Minute, datFec1, datFec2).ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

        ' Cleared so that closing without picking a row hands back an empty key.
        mCveTab = ""
        Inicializar_filtros()
        Exhibe_grid()
        Exhibe_dgv()
        Tool_tips()
        txtNombre.Focus()
        ' Runs after Exhibe_dgv has bound grdTgv, because the style applies to the rows it already
        ' shows.
        Asignar_ParametrosDgv()

    End Sub

    ''' <summary>
    ''' Runs whatever statement is held in strDatos as a non-query on a freshly opened connection,
    ''' showing any error in a message box.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPlu)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", CType(MessageBoxButtons.OK, MessageBoxButtons), CType(MessageBoxIcon.Error, MessageBoxIcon))

        Finally
            cmdDatos.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Clearing txtNombre raises TextChanged, which already calls Procesa_grid; the
            ' explicit call also rebinds when the text was already empty.
            Case 2  '---Exhibe todos los datos
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4  '---Retorna el numero de cliente
                Try
                    ' If Asigna_campos throws, for example when no row is current, Me.Close is
                    ' skipped and the form stays open without a message.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try

            Case 6  '---Impresión de detalle de facturas
                Cursor.Current = Cursors.WaitCursor

                Try
                    modRep = 2
                    ' Passes the filtered view, so the report prints only the rows now shown in
                    ' grdTab.
                    modDataView = davTab
                    frmImp.ShowDialog()

                Catch ex As Exception
                    MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                Cursor.Current = Cursors.Default

        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.Click, grdTab.CurrentCellChanged
        ' Handles both click and cell change so the whole current row stays highlighted as the
        ' cursor moves.
        If grdTab.CurrentRowIndex <> -1 Then grdTab.Select(grdTab.CurrentRowIndex)
    End Sub

    Private Sub grdTab_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.DoubleClick
        If grdTab.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter, rebinds the grid, refreshes the count and moves the selection to the
    ''' first row when any row is current.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdTab.DataSource = davTab
        lblReg.Text = davTab.Count.ToString

        If grdTab.CurrentRowIndex <> -1 Then
            grdTab.Select(0)
        End If

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Builds a DataView filter for descriptions that start with the typed text, e.g. if the
        ' escaped text is abc the filter is (aDes LIKE 'abc*').
        strFilNombre = "(aDes LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""

        ' Empty text leaves the filter blank, which makes the view show every row.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        '---Filtra todos los filtros
        davTab.RowFilter = strFiltro
        lblReg.Text = davTab.Count.ToString

    End Sub

    ''' <summary>
    ''' Disables the grid and buttons 2 and 4 (show all and return the record).
    ''' </summary>
    Private Sub Inactivar_campos()

        '---Deshabilita los controles de datos
        grdTab.Enabled = False

        '---Deshabilita botones 
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the filtered, sorted view, so it points at the row the user sees
        ' and not at the table's own order.
        mCveTab = davTab.Item(grdTab.CurrentRowIndex)("aCve").ToString.Trim
        mNomTab = davTab.Item(grdTab.CurrentRowIndex)("aDes").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdTab, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' The same view is queried again in Exhibe_dgv. Each grid gets its own DataSet, so
            ' edits in grdTgv never touch davTab.
            strTab = "SELECT * FROM vwTbt "
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet

            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")

            If Not dasTab Is Nothing Then

                davTab = New DataView
                ' DefaultView is the view that Ejecuta_Proceso filters later. The New DataView on
                ' the line before is replaced at once.
                davTab = dasTab.Tables("tabTab").DefaultView
                grdTab.DataSource = davTab

                If grdTab.CurrentRowIndex <> -1 Then grdTab.Select(0)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", CType(MessageBoxButtons.OK, MessageBoxButtons), CType(MessageBoxIcon.Error, MessageBoxIcon))

        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try

        ' Runs after the Try, so a failed load still shows the count of whatever view davTab
        ' holds.
        lblReg.Text = davTab.Count.ToString

    End Sub

    Private Sub Exhibe_dgv()

        Try
            cnnBDTgv.ConnectionString = modstrcnnBDPdv
            cnnBDTgv.Open()
            strTgv = "SELECT * FROM vwTbt "
            dapTgv.SelectCommand = New SqlCommand(strTgv, cnnBDTgv)
            dasTgv = New DataSet

            dapTgv.Fill(dasTgv, "tabTgv")
            datTgv = dasTgv.Tables("tabTgv")

            If Not dasTgv Is Nothing Then

                davTgv = New DataView
                davTgv = dasTgv.Tables("tabTgv").DefaultView
                ' grdTgv gets no row selection here; Asignar_ParametrosDgv styles it afterwards.
                grdTgv.DataSource = davTgv

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", CType(MessageBoxButtons.OK, MessageBoxButtons), CType(MessageBoxIcon.Error, MessageBoxIcon))

        Finally
            dapTgv.Dispose()
            dasTgv.Dispose()
            cnnBDTgv.Close()
            cnnBDTgv.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Turns text into a quoted literal for a filter expression: single quotes are doubled and then
    ''' the result is trimmed, e.g. O'Neil becomes 'O''Neil'. Blank or whitespace input yields the
    ''' bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub ConsutarTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsutarTablerosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmConsP As New frmPdv_ConsultarPos
        frmConsP.ShowDialog()
        frmConsP.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Toggles a yellow mark on the clicked row. Unmarking restores the colour of the alternating
    ''' style: white for even indexes, WhiteSmoke for odd ones, e.g. row 3 gives 3 Mod 2 = 1 and so
    ''' WhiteSmoke.
    ''' </summary>
    Private Sub grdTgv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTgv.Click
        If grdTgv.CurrentRow Is Nothing Then Exit Sub

        Dim intRow As Integer
        Dim Color1 As Color = grdTgv.Rows(grdTgv.CurrentRow.Index).DefaultCellStyle.BackColor
        Dim intNum As Integer

        If Color1 = Color.Yellow Then
            intRow = grdTgv.CurrentRow.Index

            intNum = grdTgv.CurrentRow.Index Mod 2

            If intNum = 0 Then
                grdTgv.Rows(grdTgv.CurrentRow.Index).DefaultCellStyle.BackColor = Color.White
            Else
                grdTgv.Rows(grdTgv.CurrentRow.Index).DefaultCellStyle.BackColor = Color.WhiteSmoke
            End If

        Else
            grdTgv.Rows(grdTgv.CurrentRow.Index).DefaultCellStyle.BackColor = Color.Yellow
        End If

        ' Clearing the selection keeps the full-row selection colour from hiding the yellow mark.
        grdTgv.ClearSelection()
    End Sub

    Private Sub Asignar_ParametrosDgv()
        ' The WhiteSmoke alternating colour matches the colour grdTgv_Click restores for odd rows.
        Dim estiloAlternantedeRenglon As DataGridViewCellStyle = New DataGridViewCellStyle()

        estiloAlternantedeRenglon.BackColor = Color.WhiteSmoke
        grdTgv.AlternatingRowsDefaultCellStyle = estiloAlternantedeRenglon

        grdTgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdTgv.RowHeadersVisible = False
        grdTgv.ColumnHeadersVisible = True
        grdTgv.BorderStyle = BorderStyle.Fixed3D
        grdTgv.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdTgv.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdTgv.AllowUserToResizeColumns = False
        grdTgv.AllowUserToResizeRows = False
        grdTgv.AllowUserToAddRows = False

    End Sub

    Private Sub btnAsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsi.Click

        Try
            ' Writes the typed text into the description cell of the current row; when no cell is
            ' current the exception is ignored.
            grdTgv.Rows(grdTgv.CurrentCell.RowIndex).Cells("aDes").Value = txtNombre.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeer.Click

        ' Loops over the view's row count and indexes grdTgv rows by the same number, appending
        ' two spaces and the index to each description, e.g. "Mesa" in row 2 becomes "Mesa  2". A
        ' missing key or description is read as empty.
        For intI = 0 To davTgv.Count - 1
            Try
                strCve = grdTgv.Rows(intI).Cells("aCve").Value.ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strDes = grdTgv.Rows(intI).Cells("aDes").Value.ToString.Trim
            Catch ex As Exception
                strDes = ""
            End Try

            Try
                grdTgv.Rows(intI).Cells("aDes").Value = strDes & "  " & intI.ToString
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''Boton de codigo de barra generico

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim c128 As New Barcode128


        c128.BarHeight = 40
        ' The barcode encodes txtNombre's text, and a check character is added by
        ' GenerateChecksum.
        c128.Code = txtNombre.Text
        c128.GenerateChecksum = True
        c128.CodeType = Barcode.CODE128

        Try
            ' The drawing is encoded to PNG and read back into a GDI+ Bitmap so it can be drawn
            ' with System.Drawing.
            Dim bm As New System.Drawing.Bitmap(New IO.MemoryStream(c128.CreateDrawingImage(Color.Black, Color.WhiteSmoke).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
            Dim bmTotal As System.Drawing.Image = New System.Drawing.Bitmap(bm.Width, bm.Height)

            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmTotal)

            ' Paints a white canvas the size of the barcode and then draws the barcode on it, so
            ' the saved JPEG has an opaque background.
            g.FillRectangle(New System.Drawing.SolidBrush(Color.White), _
                            0, 0, bm.Width, bm.Height)

            g.DrawImage(bm, 0, 0)

            picBarra.Image = bmTotal
            ' Overwrites a fixed file path each time; any failure here or above is swallowed and
            ' leaves picBarra as it was.
            bmTotal.Save("C:\ContosoDocs\Pdv\CodBar.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)


        Catch ex As System.Exception

        End Try


    End Sub

    ''///Boton de codigo de barra desde clase 

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim bm As Bitmap = Nothing

        Try

            ' The PictureBox is replaced only when the helper returns an image. An exception's
            ' message is kept in a local and not shown.
            bm = clase_CrearCodigoDeBarra.codigo128(txtNombre.Text)

            If Not IsNothing(bm) Then
                picBarra.Image = bm
            End If

        Catch ex As Exception
            Dim tt As String = ex.Message.ToString()
        End Try

    End Sub

End Class
