' Windows form that lists the consumption notes of client mCli from the vwCon view, shows the
' selected note's PDF in an embedded viewer and prints a watermarked duplicate of it. On load,
' filling the year combo and selecting the current year runs its change handler, which queries the
' database and binds the grid. Clicking a row takes the year from aFec and loads the zero-padded
' folio PDF from that year's folder. The form fields strPath, strFol and strAno are set while a
' note is displayed and read again when printing, so a note must be shown before Proceso_Imprimir
' runs. When enabled, the exit and print buttons take their text, colours and fonts from rows of
' vwBas with aTab 7.
Imports PosPdv.Module1
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Public Class frmPos_Consumos
    Dim cnnBDTkt As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapTkt As New SqlDataAdapter
    Dim cmdTkt As New SqlCommand
    Dim darTkt As SqlDataReader
    Dim dasTkt As New DataSet
    Dim davTkt As New DataView
    Dim datTkt As New DataTable

    Dim strTkt As String
    ''' <summary>
    ''' Folder under the program-files path (strPF) where Proceso_Imprimir looks for the watermark
    ''' image.
    ''' </summary>
    Dim strDirZalvirio As String = "\Sistemas JALSANIX"
    ''' <summary>
    ''' Shared current folder: Verificar_Carpeta leaves it on the year's Duplicado folder and
    ''' Exhibe_Pdf resets it to the year folder; the year handler and Proceso_Imprimir read whatever
    ''' value it holds at that moment.
    ''' </summary>
    Dim strPath As String
    Dim strLinea As String
    Dim strNota As String
    Dim strFec As String
    Dim strBDPdv As String
    Dim strPF As String
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strFol As String
    Dim strAno As String
    Dim intI As Integer
    Dim intAno As Integer
    Dim datFec As Date

    ''' <summary>
    ''' Button slots filled by Cargar_OtrosBotones: 1 is exit and 2 is print; index 0 is never
    ''' assigned.
    ''' </summary>
    Dim intB7(2) As Windows.Forms.Button
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Private Sub frmPos_Consumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit processor the 32-bit program-files folder is used, otherwise the plain one,
        ' so the watermark path points at the same install location on either system.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Carga_anos()
        ' Carga_anos adds years 2000 to 2099 in order, so a combo index equals year minus 2000; in
        ' 2024 this is 24, the position of "2024".
        intAno = Now.Year - 2000
        strAno = (intAno + 2000).ToString
        Verificar_Carpeta()

        ' Setting the index raises cmbAno_SelectedIndexChanged, which loads and binds the notes;
        ' Verificar_Carpeta has to run first so the folder that handler checks already exists.
        cmbAno.SelectedIndex = intAno
        strFol = ""

        ' With an empty grid Rows(0) throws and no PDF is shown; otherwise the first row's year
        ' decides which year folder Exhibe_Pdf reads from.
        Try
            grdTkt.Rows(0).Selected = True
            datFec = davTkt(0).Item("aFec")
            strAno = datFec.Year.ToString
            Exhibe_Pdf()
        Catch ex As Exception

        End Try
        ' Buttons are customised only when position 61 of mVecPos is "1" and mExisteBotPer is
        ' True; the colour list must be filled before the buttons are styled because Leer_Color
        ' looks colour names up in it.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If


        ' When mRes is 1, claseResizeForm scales the form and grid to mWidht and mHeight, then the
        ' form is recentred.
        If mRes = 1 Then
            Dim clase As New claseResizeForm
            clase.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdTkt
            clase.ResizeGridView(mGrdView)
            Call Me.CenterToScreen()
        End If
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_Imprimir()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        strAno = cmbAno.SelectedItem
        ' The check uses strPath as left by the last call that built it, not a path rebuilt from
        ' the newly chosen year.
        If System.IO.Directory.Exists(strPath) Then
            Exhibe_Tkts()
            Asignar_PrmGrdTkt()
            Try
                ' Scrolls to the last row and then clears the selection, so no row stays
                ' highlighted after a reload; the Try covers an empty grid, where RowCount - 1 is
                ' -1.
                grdTkt.FirstDisplayedScrollingRowIndex = grdTkt.RowCount - 1
                grdTkt.ClearSelection()
                grdTkt.Rows(grdTkt.RowCount - 1).Selected = True
                grdTkt.ClearSelection()
            Catch ex As Exception
            End Try
            lblReg.Text = davTkt.Count.ToString
        Else
            mMsg1 = "No hay notas en este año"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
        End If
    End Sub
    Private Sub CargaNotas(ByVal strPath As String)
        strPath = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\Notas\" & strAno & "\"
        Dim di As New IO.DirectoryInfo(strPath)
        Dim diar1 As IO.FileInfo() = di.GetFiles()
        Dim dra As IO.FileInfo
        'list the names of all files in the specified directory
        For Each dra In diar1
            strNota = Mid(dra.Name, 1, 6)
            strFec = dra.LastWriteTime
            Registrar_EnGrid()

        Next
        Try
            davTkt.Item(0).Delete()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Exhibe_Tkts()
        Try
            ' The client key goes in as a parameter; PreparaParametro turns a blank mCli into
            ' DBNull, and the query then returns no rows.
            Me.cnnBDTkt.ConnectionString = modstrcnnBDPdv
            Me.cnnBDTkt.Open()
            strTkt = "SELECT * FROM vwCon WHERE aCve = @aCve ORDER BY aFol DESC"
            Me.dapTkt.SelectCommand = New SqlCommand(strTkt, Me.cnnBDTkt)
            Me.dapTkt.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParametro(mCli))
            Me.dasTkt = New DataSet
            Me.dapTkt.Fill(dasTkt, "tabTkt")
            datTkt = dasTkt.Tables("tabTkt")
            ' davTkt is replaced by the new table's DefaultView, and grid row indexes are later
            ' used directly as davTkt indexes, which relies on the grid staying bound to this
            ' view.
            If Not dasTkt Is Nothing Then
                davTkt = New DataView
                davTkt = dasTkt.Tables("tabTkt").DefaultView
                grdTkt.DataSource = davTkt
            End If
        Catch ex As Exception

        Finally
            ' The adapter, dataset and connection are released here whether the query succeeds or
            ' fails; the DataView bound to the grid keeps its table.
            dapTkt.Dispose()
            dasTkt.Dispose()
            Me.cnnBDTkt.Close()
            Me.cnnBDTkt.Dispose()
        End Try
    End Sub
    Private Sub Registrar_EnGrid()
        Try
            Dim nRow As DataRowView = davTkt.AddNew
            nRow.BeginEdit()
            nRow.Item("aFol") = strNota
            nRow.Item("aFec") = strFec
            nRow.EndEdit()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub grdTkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTkt.Click
        Try
            ' The grid is bound to davTkt, so the current cell's row index selects the matching
            ' view row; if no date can be read, today's date is used, which points at the current
            ' year's folder.
            datFec = davTkt(grdTkt.CurrentCell.RowIndex).Item("aFec")
        Catch ex As Exception
            datFec = Date.Today.Date
        End Try
        strAno = datFec.Year.ToString
        Exhibe_Pdf()
    End Sub
    Private Sub Exhibe_Pdf()
        ' Mid(CurDir(), 1, 2) keeps the drive, e.g. "D:", giving
        ' "D:\JalsanixDocs\Pdv\Pdf\Notas\2024\".
        strPath = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\Notas\" & strAno & "\"
        Try
            ' Reads the folio from the grid column "Fol"; a missing current cell leaves strFol
            ' empty.
            strFol = grdTkt.Rows(grdTkt.CurrentCell.RowIndex).Cells("Fol").Value
        Catch ex As Exception
            strFol = ""
        End Try
        Try
            ' Pads the folio to six digits: "123" becomes "000123" and the file loaded is
            ' "000123.pdf"; a folio longer than six characters gives StrDup a negative count, it
            ' throws, and strFol becomes empty.
            strFol = StrDup(6 - Len(strFol), "0") & strFol
        Catch ex As Exception
            strFol = ""
        End Try
        strNota = strFol & ".pdf"
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A load failure is shown to the user as the full exception text rather than being
            ' ignored.
            AxAcroPDF1.LoadFile(strPath & strNota)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Proceso_Imprimir()
        ' Relies on strPath and strFol from the last Exhibe_Pdf call; with an empty folio the name
        ' becomes ".pdf", which normally does not exist, so the "select a folio" message is shown.
        strPdf1 = strPath & strFol & ".pdf"
        strPdf2 = strPath & "Duplicado\" & strFol & "D.pdf"
        If File.Exists(strPdf1) Then
            Try
                ' Deletes any earlier duplicate so a fresh one is written; a missing file is
                ' ignored.
                Kill(strPdf2)
            Catch ex As Exception
            End Try
            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgDup.png"
            Try
                ' If stamping fails the error is swallowed and printing still tries whatever file
                ' is at strPdf2.
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
            End Try

            Try
                Dim p As New Process
                ' Prints through the shell "printto" verb of the application registered for PDF
                ' files, passing the printer name mNomImpNot in quotes; the code waits at most 10
                ' seconds for that process before closing it.
                p.StartInfo.Verb = "printto"
                p.StartInfo.Arguments = Chr(34) & mNomImpNot & Chr(34)
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.FileName = strPdf2
                p.Start()
                p.WaitForExit(10000)
                p.CloseMainWindow()
                p.Close()
                p = Nothing
            Catch ex As Exception
            End Try
        Else
            mMsg1 = "Seleccione un folio"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub
    ''' <summary>
    ''' Stamps one image onto every page of sourceFile and writes the result to outputFile. Size and
    ''' position come from page 1 only, so pages of other sizes get the same coordinates. An image
    ''' wider or taller than the page is scaled to fit, keeping its proportions, then centred; a
    ''' smaller one is centred at natural size. Example on a 612 by 792 page: a 400 by 300 image
    ''' sits at left 106, bottom 246; a 1224 by 792 image scales to 612 by 396 and sits at left 0,
    ''' bottom 198. On error the open objects are closed and the exception is rethrown to the
    ''' caller.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As PdfReader = Nothing
        Dim stamper As PdfStamper = Nothing
        Dim fs As FileStream = Nothing
        Dim img As iTextSharp.text.Image = Nothing
        Dim cb As PdfContentByte = Nothing
        Dim pdfSize As iTextSharp.text.Rectangle = Nothing
        Dim numberOfPages As Integer = 0
        Try
            reader = New PdfReader(sourceFile)

            pdfSize = reader.GetPageSizeWithRotation(1)

            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)

            img = iTextSharp.text.Image.GetInstance(watermarkImage)

            Dim left As Single
            Dim bottom As Single

            If (img.Width > pdfSize.Width OrElse img.Height > pdfSize.Height) Then
                img.ScaleToFit(pdfSize.Width, pdfSize.Height)

                left = (pdfSize.Width - img.ScaledWidth) / 2
                bottom = (pdfSize.Height - img.ScaledHeight) / 2
            Else
                left = (pdfSize.Width - img.Width) / 2
                bottom = (pdfSize.Height - img.Height) / 2
            End If
            Call img.SetAbsolutePosition(left, bottom)

            numberOfPages = reader.NumberOfPages

            For i As Integer = 1 To numberOfPages
                ' Over-content draws on top of the existing page content, so the watermark appears
                ' above the note's text.
                cb = stamper.GetOverContent(i)

                cb.AddImage(img)
            Next

            ' Closing the stamper writes the stamped file; the reader is closed after it because
            ' the stamper reads pages from it.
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
            Throw ex
        End Try
    End Sub
    Private Sub Carga_anos()
        ' Fills the combo with 100 entries, "2000" through "2099", in ascending order; intI counts
        ' them but is not read here.
        intI = 0
        intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1
            intAno = intAno + 1
        Loop While intAno <= 2099
    End Sub
    Private Sub Asignar_PrmGrdTkt()
        Dim DefaultCellStyle As New DataGridViewCellStyle
        DefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
        ' Applied after every reload because the grid is rebound each time a year is chosen.
        grdTkt.AlternatingRowsDefaultCellStyle = DefaultCellStyle
        grdTkt.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdTkt.RowHeadersVisible = False
        grdTkt.ColumnHeadersVisible = True
        grdTkt.BorderStyle = BorderStyle.Fixed3D
        grdTkt.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdTkt.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdTkt.AllowUserToResizeColumns = False
        grdTkt.AllowUserToResizeRows = False
        grdTkt.AllowUserToAddRows = False
    End Sub
    Private Sub Verificar_Carpeta()
        ' Creates the year folder and its Duplicado subfolder for strAno; creation errors are
        ' ignored, and strPath is left on the Duplicado path.
        strPath = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\Notas\" & strAno & "\"
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\Notas\" & strAno & "\Duplicado\"
        If Not System.IO.Directory.Exists(strPath) Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Exhibir_Mensaje()
        ' The caller sets mMsg1, mMsg1Aut and mintMsgAut in the shared module before calling; the
        ' dialog is modal, so execution waits until it is closed.
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImprimir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Rows come ordered by aBtn; code 58 styles slot 1 (exit) and code 35 styles slot 2
        ' (print). Any other code, or an unreadable one (taken as 0), is skipped. Asignar_Boton
        ' reads the current row through the shared field intI, so it must be called from inside
        ' this loop.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 35
                    intBtn = 2
                    Asignar_Boton()
            End Select
        Next
    End Sub
    Private Sub Asignar_Boton()
        Try
            ' Each column falls back to a default when missing or null: empty text, no image or
            ' colour, text shown (0), white lettering (1), size 4 and bold (1).
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    Private Sub Asignar_BotonPan()
        Try
            ' Background image and colour are cleared first, so earlier styling does not carry
            ' over when the row sets only one of them.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            ' aLet 0 gives black lettering and 1 gives white; any other value leaves the current
            ' colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB7(intBtn).ForeColor = System.Drawing.Color.White
            End Select
        Catch ex As Exception
        End Try

        ' An aImg value beginning with a drive letter and ":\" is loaded as an image file. Anything
        ' else is taken as a colour name for Leer_Color.
        If Not Mid(strAdj, 2, 2) = ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        Try
            ' aExhTxt 0 shows the configured text and 1 leaves the button without text; other
            ' values leave the text unchanged.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' Font size is the stored size plus 6, so the default 4 gives 10 points; aNorNeg 0 is
        ' regular and 1 is bold, in font family mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Leer_BtnBas7()
        Try
            Me.cnnBDBas7.ConnectionString = modstrcnnBDPdv
            Me.cnnBDBas7.Open()
            ' PreparaStr turns 7 into the quoted literal '7', so the query reads rows whose aTab
            ' is '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            Me.dapBas7.SelectCommand = New SqlCommand(strBas7, Me.cnnBDBas7)
            Me.dasBas7 = New DataSet
            Me.dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            Me.cnnBDBas7.Close()
            Me.cnnBDBas7.Dispose()
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Builds an SQL literal: a blank value becomes unquoted NULL; otherwise single quotes are
        ' doubled and the trimmed text is wrapped in quotes, so "O'Neil" becomes 'O''Neil'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    Private Function PreparaParametro(ByVal strValor As String) As Object
        ' For parameter values, a blank string is sent as DBNull and any other value is trimmed.
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner drawing lets cmbWebColor_DrawItem show a colour swatch next to each name; the list
        ' holds every KnownColor name, sorted.
        cmbWebColor.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colorNames As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colorNames)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index <> -1 Then
            Dim brush As System.Drawing.Brush = New System.Drawing.SolidBrush(Drawing.Color.FromName(cmbWebColor.Items(e.Index)))
            ' Draws a 30-pixel framed swatch of the named colour at the left of the item and
            ' writes the name from x 35.
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            brush.Dispose()
            e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first means a name not in the list leaves no earlier selection
                ' behind; the lookup below then throws on index -1 and strColor falls back to
                ' Nothing.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try

            Try
                strColor = Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
