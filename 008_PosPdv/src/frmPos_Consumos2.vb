' Lists one customer's consumption tickets for one year from vwCon, shows their count and summed
' amount, and opens the PDF note saved under the selected folio. The shared field strAno drives
' both the queries and the year folder path, and the year button switches it between the current
' and previous year. When enabled, the exit and print buttons are restyled from vwBas rows. Shared
' fields pass values between steps: intI and intBtn carry the current vwBas row and target button
' into Asignar_Boton and Asignar_BotonPan, and strImgX/strColor pass a color name into Leer_Color
' and the result back out.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports iTextSharp.text

Public Class frmPos_Consumos2
    Dim cnnBDTkt As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cmdSum As New SqlCommand
    Dim strSum As String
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
    Dim strDirZalvirio As String = "\Soluciones Ejemplo"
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

    Dim intI As Integer
    Dim intAno As Integer
    Dim datFec As Date
    Dim Proc As New System.Diagnostics.Process
    Dim decTot As Decimal
    ''' <summary>
    ''' Only slots 1 (btnSalir) and 2 (btnImprimir) are filled, matching the intBtn values chosen in
    ''' Exhibir_OtrosBotones; slot 0 stays Nothing.
    ''' </summary>
    Dim intB7(2) As Button
    Dim intTamLet As Integer ' 0:Standart 1:Grande 2:Mediano 3:Chico 4:Muy chico
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strAno As String
    Dim strColor As Color
    ''' <summary>
    ''' True while the year button offers the previous year, so the first click switches to last
    ''' year.
    ''' </summary>
    Dim BolAnoAnt As Boolean = True
    Private Sub frmPos_Consumos2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' strPF becomes the program files folder, using the x86 folder on AMD64. It later prefixes
        ' the watermark image path in Proceso_Imprimir.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture") : If strPF = "AMD64" Then strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") Else strPF = System.Environment.GetEnvironmentVariable("programfiles")
        lblCli.Text = mCli & "  " & mNomCli
        ' strAno must be set before Verificar_Carpeta and Exhibe_Tkts, since both read it.
        strAno = Today.Year.ToString 'Año actual
        Verificar_Carpeta()
        strFol = ""
        Exhibe_Tkts()
        Asignar_PrmGrdTkt()
        Try
            ' Scrolls to the last row, then leaves nothing selected. With an empty grid, RowCount
            ' - 1 is -1 and the exception is ignored.
            grdTkt.FirstDisplayedScrollingRowIndex = grdTkt.RowCount - 1
            grdTkt.ClearSelection()
            grdTkt.Rows(grdTkt.RowCount - 1).Selected = True
            grdTkt.ClearSelection()
        Catch ex As Exception
        End Try
        Try
        Catch ex As Exception
        End Try
        ' Button restyling runs only when the 61st character of mVecPos is "1" and mExisteBotPer
        ' is set. Order matters: the color combo must be filled before Leer_Color looks names up
        ' in it, the button slots must be set, and davBas7 must be loaded before
        ' Exhibir_OtrosBotones reads it.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Leer_BtnBas7()
            Exhibir_OtrosBotones()
        End If

        ' When mRes is 1, the form and grid are passed to claseResizeForm with mWidht and mHeight,
        ' and the form is then centered.
        If mRes = 1 Then
            Dim res As New claseResizeForm
            res.ResizeForm(Me, mWidht, mHeight)
            mGrdView = Me.grdTkt   ' Determina el grd a redimensionar
            res.ResizeGridView(mGrdView)
            CenterToScreen()
        End If
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        Exhibe_Pdf()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Scans the year's notes folder and adds one view row per file. The folio is the first six
    ''' characters of the file name (e.g. "000123.pdf" gives "000123") and the date is the last
    ''' write time. The first view row is then deleted, with errors ignored.
    ''' </summary>
    Private Sub CargaNotas(ByVal strPath As String)
        strPath = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Notas\" & strAno & "\"
        Dim direct As New System.IO.DirectoryInfo(strPath)
        For Each arch As System.IO.FileInfo In direct.GetFiles()
            strNota = Mid(arch.Name, 1, 6)
            strFec = arch.LastWriteTime
            Registrar_EnGrid()
        Next
        Try
            davTkt(0).Delete()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to the tickets of client mCli in year strAno, newest folio first. A second
    ''' query then sums aImp for the same filter. Both parameters go through PreparaPrm, so a blank
    ''' value is sent as DBNull.
    ''' </summary>
    Private Sub Exhibe_Tkts()
        Try
            cnnBDTkt.ConnectionString = modstrcnnBDPdv
            cnnBDTkt.Open()
            strTkt = "SELECT * FROM vwCon WHERE aCve = @Cve AND YEAR(aFec) = @Ano ORDER BY aFol DESC"
            dapTkt.SelectCommand = New SqlClient.SqlCommand(strTkt, cnnBDTkt)
            dapTkt.SelectCommand.Parameters.AddWithValue("@Cve", PreparaPrm(mCli))
            dapTkt.SelectCommand.Parameters.AddWithValue("@Ano", PreparaPrm(strAno))
            dasTkt = New DataSet
            dapTkt.Fill(dasTkt, "tabTkt")
            datTkt = dasTkt.Tables("tabTkt")
            If Not dasTkt Is Nothing Then
                davTkt = New DataView
                davTkt = dasTkt.Tables("tabTkt").DefaultView
                grdTkt.DataSource = davTkt
            End If
        Catch x As Exception
            MessageBox.Show(x.Message)
        Finally
            dapTkt.Dispose()
            dasTkt.Dispose()
            cnnBDTkt.Close()
            cnnBDTkt.Dispose()
        End Try
        ' If the query failed, davTkt keeps whatever view it held before, so the count reflects
        ' that view.
        lblReg.Text = davTkt.Count.ToString
        Dim objQry As Object
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            strSum = "SELECT SUM(aImp) FROM vwCon WHERE aCve = @Cve AND YEAR(aFec) = @Ano"
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@Cve", PreparaPrm(mCli))
            cmdSum.Parameters.AddWithValue("@Ano", PreparaPrm(strAno))
            Try
                ' SUM over no matching rows returns DBNull, which becomes a total of 0. Any
                ' failure also gives 0.
                objQry = cmdSum.ExecuteScalar
                If IsDBNull(objQry) Then
                    decTot = 0
                Else
                    decTot = objQry
                End If
            Catch ex As Exception
                decTot = 0
            End Try
        Catch ex As Exception
            decTot = 0
        Finally
            Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            Catch ex As Exception
            End Try
        End Try
        ' For example, 1234.5 shows as "1,234.50". Because "#" drops the leading zero, 0 shows as
        ' ".00".
        lblTot.Text = Format(decTot, "#,###.00").ToString
    End Sub
    ''' <summary>
    ''' Appends a row to the bound view using strNota as aFol and strFec as aFec. ADO.NET converts
    ''' the date text, and any failure is ignored.
    ''' </summary>
    Private Sub Registrar_EnGrid() 'vwCon
        Try
            Dim drwTkt As DataRowView = davTkt.AddNew
            drwTkt.BeginEdit()
            drwTkt("aFol") = strNota
            drwTkt("aFec") = strFec
            drwTkt.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grdTkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTkt.Click
        Try
            ' Looks up the view row at the grid's current row index. With no current cell, datFec
            ' falls back to today.
            datFec = davTkt(grdTkt.CurrentCell.RowIndex)("aFec")
        Catch ex As Exception
            datFec = Today.Date
        End Try
    End Sub
    Private Sub Exhibe_Pdf()
        ' Mid(CurDir, 1, 2) keeps only the drive, so from "D:\Pos" this is
        ' "D:\SybeDex\Pdv\Pdf\Notas\" plus strAno plus "\".
        strPath = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Notas\" & strAno & "\"
        Try
            ' Reads the "Fol" cell of the current row. With no current row, the folio becomes "".
            strFol = grdTkt.Rows(grdTkt.CurrentCell.RowIndex).Cells("Fol").Value
        Catch ex As Exception
            strFol = ""
        End Try
        Try
            ' Left-pads to six digits, so "123" becomes "000123" and "" becomes "000000". A folio
            ' longer than six characters makes StrDup throw, and the folio becomes "".
            strFol = StrDup(6 - Len(strFol), "0") & strFol
        Catch ex As Exception
            strFol = ""
        End Try
        strNota = strFol & ".pdf"
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Starts the PDF path so the shell opens it with its associated viewer. A missing file
            ' throws, and the error is ignored. The Proc field is reused on each call.
            Proc.StartInfo.FileName = strPath & strNota
            Proc.Start()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Depends on strPath and strFol as last set by Exhibe_Pdf. The copy goes to the Duplicado
    ''' subfolder with a "D" suffix, e.g. "000123D.pdf".
    ''' </summary>
    Private Sub Proceso_Imprimir() 'Imprimir
        strPdf1 = strPath & strFol & ".pdf"
        strPdf2 = strPath & "Duplicado\" & strFol & "D.pdf"
        If System.IO.File.Exists(strPdf1) = True Then
            Try
                ' Removes any previous copy before stamping. A missing file raises an error, which
                ' is ignored.
                Kill(strPdf2)
            Catch ex As Exception
            End Try
            strMarcaAgua = strPF & strDirZalvirio & "\Punto De Venta\Imagenes\MsgDup.png"
            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
            Catch ex As Exception
            End Try
            Try
                Dim objPsi As New System.Diagnostics.Process
                ' The "printto" verb sends the stamped copy to the printer named in mNomImpNot,
                ' quoted in case the name has spaces. The call waits at most 10000 ms (10 s)
                ' before closing the process.
                objPsi.StartInfo.Verb = "printto"
                objPsi.StartInfo.Arguments = Chr(34) & mNomImpNot & Chr(34)
                objPsi.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                objPsi.StartInfo.CreateNoWindow = True
                objPsi.StartInfo.FileName = strPdf2
                objPsi.Start()
                objPsi.WaitForExit(10000)
                objPsi.CloseMainWindow()
                objPsi.Close()
                objPsi = Nothing
            Catch ex As Exception
            End Try
        Else
            ' The original note does not exist, so the shared message fields are set and the
            ' message dialog is shown.
            mMsg1 = "Seleccione un folio" : mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0 : Exhibir_Mensaje()
        End If
    End Sub
    ''' <summary>
    ''' Stamps one image over every page, centered using the size of page 1, and shrinks it only
    ''' when it is larger than that page. Example on a 612x792 page: a 200x100 image lands at x =
    ''' (612-200)/2 = 206, y = (792-100)/2 = 346. An 800x400 image scales to 612x306, landing at x =
    ''' 0, y = 243.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Dim reader As PdfReader = Nothing
        Dim stamper As PdfStamper = Nothing
        Dim img As iTextSharp.text.Image = Nothing
        Dim overContent As PdfContentByte = Nothing
        Dim pageRect As iTextSharp.text.Rectangle = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Dim numOfPages = 0
        Dim xCoord, yCoord As Single
        Try
            ' Set up pdf objects
            reader = New PdfReader(sourceFile)
            pageRect = reader.GetPageSizeWithRotation(1)
            fs = New System.IO.FileStream(outputFile, System.IO.FileMode.Create)
            stamper = New PdfStamper(reader, fs)
            img = iTextSharp.text.Image.GetInstance(watermarkImage)
            ' Scale the image that it is guaranteed to fit
            If img.Width > pageRect.Width OrElse img.Height > pageRect.Height Then
                img.ScaleToFit(pageRect.Width, pageRect.Height)
                xCoord = (pageRect.Width - img.ScaledWidth) / 2.0F
                yCoord = (pageRect.Height - img.ScaledHeight) / 2.0F
            Else
                xCoord = (pageRect.Width - img.Width) / 2.0F
                yCoord = (pageRect.Height - img.Height) / 2.0F
            End If
            ' Position the watermark in the center of the page
            img.SetAbsolutePosition(xCoord, yCoord)
            ' Apply watermark to all pages
            numOfPages = reader.NumberOfPages
            For p = 1 To numOfPages
                overContent = stamper.GetOverContent(p)
                overContent.AddImage(img)
            Next
            ' Closing the stamper writes the output file. On any error, the stream and reader are
            ' released before the exception is rethrown.
            stamper.Close()
            reader.Close()
        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbAno with the 100 years from 2000 through 2099 as text.
    ''' </summary>
    Private Sub Carga_anos()
        intI = 0 : intAno = 2000
        Do
            cmbAno.Items.Add(intAno.ToString)
            intI = intI + 1 : intAno = intAno + 1
        Loop While intAno <= 2099
    End Sub
    Private Sub Asignar_PrmGrdTkt()
        Dim dgv1 As New DataGridViewCellStyle
        dgv1.BackColor = Color.WhiteSmoke
        grdTkt.AlternatingRowsDefaultCellStyle = dgv1
        grdTkt.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdTkt.RowHeadersVisible = False
        grdTkt.ColumnHeadersVisible = True
        grdTkt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        grdTkt.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdTkt.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdTkt.AllowUserToResizeColumns = False
        grdTkt.AllowUserToResizeRows = False
        ' Without the blank new-row line, grid row indexes line up with view rows, so RowCount - 1
        ' in Load is the last ticket.
        grdTkt.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Creates the year folder and its Duplicado subfolder if missing, ignoring failures. strPath
    ''' is left pointing at Duplicado until Exhibe_Pdf resets it.
    ''' </summary>
    Private Sub Verificar_Carpeta()
        strPath = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Notas\" & strAno & "\" 'Checa o crea carpeta
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
        strPath = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Pdf\Notas\" & strAno & "\Duplicado\" 'Checa o crea carpeta
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        ' Callers set mMsg1, mMsg1Aut and mintMsgAut before calling.
        Dim frm2 As New frmPos_Mensaje
        frm2.ShowDialog()
        frm2.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImprimir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        ' Uses the field intI as the loop counter because Asignar_Boton reads davBas7(intI). An
        ' aBtn of 58 maps to slot 1 (exit) and 35 to slot 2 (print). Other values are skipped.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58 'Cancelar
                    intBtn = 1 : Asignar_Boton()
                Case 35 '# Imprimir
                    intBtn = 2 : Asignar_Boton()
            End Select
        Next
    End Sub
    Private Sub Asignar_Boton()
        Try
            ' A missing or null column throws on Trim or on conversion, so each setting has a
            ' fallback: empty text and image, text shown, white letters, size 4, bold.
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI)("aLet") 'Letras 0:Negro 1:Blanco
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4 'letra muy chica como default
        End Try
        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1 'negrita
        End Try
        Asignar_BotonPan()
    End Sub
    Private Sub Asignar_BotonPan()
        ' The button is reset first. A value in aImg whose second and third characters are ":\",
        ' such as "C:\img\b.png", is loaded as a background image file. Any other value is treated
        ' as a color name and resolved through Leer_Color.
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        'Color de fondo del botón
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj : Leer_Color()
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
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' Font size is the stored size plus 6, so the default 4 gives 10 and 0 gives 6. Values
        ' other than 0 or 1 in intLet, intExhTxt or intNorNeg leave that property unchanged.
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
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr turns 7 into the literal '7', so only table 7 rows are read, ordered by
            ' button code. Errors are ignored, leaving davBas7 as it was.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch x As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a SQL literal. Blank input gives NULL; otherwise single quotes are doubled and the
    ''' value is trimmed and quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strString As String
        If strValor.Trim = "" Then
            strString = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strString = "'" & strValor.Trim & "'"
        End If
        Return strString
    End Function
    ''' <summary>
    ''' Blank input becomes DBNull; otherwise the trimmed text is returned, so " 15 " becomes "15".
    ''' </summary>
    Private Function PreparaPrm(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills the owner-drawn combo with every KnownColor name, sorted. The DrawItem handler paints
    ''' a swatch next to each name.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim retVal As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(retVal)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            Exit Sub
        End If
        ' The swatch is a 30-pixel black frame filled with the named color, and the name is drawn
        ' at x = 35.
        Dim brush As New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        e.Graphics.FillRectangle(brush, (e.Bounds.Left + 3), (e.Bounds.Top + 3), 29, (e.Bounds.Height - 6))
        brush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, (e.Bounds.Top + 2))
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' In VB, an empty string also equals Nothing, so a blank aImg gives strColor = Nothing.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' The color is found by selecting the name in cmbWebColor. If that leaves
                ' SelectedIndex at -1, the lookup throws and strColor becomes Nothing.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
        Exit Sub
    End Sub

    Private Sub btnAñoAnt_Click(sender As Object, e As EventArgs) Handles btnAñoAnt.Click
        ' Each click flips between current year Y and Y - 1. The caption offers the other year,
        ' and the grid and total are requeried for the new strAno.
        Select Case BolAnoAnt
            Case False
                strAno = Today.Year.ToString 'Año actual
                btnAñoAnt.Text = "Año anterior " & (Today.Year - 1).ToString
                BolAnoAnt = True
            Case True
                strAno = (Today.Year - 1).ToString 'Año anterior
                btnAñoAnt.Text = "Año actual " & Today.Year.ToString
                BolAnoAnt = False
        End Select

        lblAno.Text = strAno

        Exhibe_Tkts()
    End Sub
End Class
