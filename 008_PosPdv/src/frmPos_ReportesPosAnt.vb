' This form lists a fixed catalogue of report names in a grid, restores the backup archive for a
' chosen past day into a working folder, and shows or prints the report PDF picked in the grid. On
' load it creates the folders and runs a one-row query that gives davTkt its single aRep column.
' It then fills that view with report names and clears the working folder. Moving the date picker
' to yesterday triggers the copy and extraction of that day's zip. A grid click or the print
' button then opens the matching file from the Reps subfolder. Much state is shared through
' fields: strPath, strNota and strFol carry paths and names between methods, and intI and intBtn
' carry the row and button slot between the button-styling routines.
Imports System.IO
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports ComponentAce.Compression

Public Class frmPos_ReportesPosAnt
    Private cnnBDTkt As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapTkt As New SqlDataAdapter
    Private cmdTkt As New SqlCommand
    Private darTkt As SqlDataReader
    Private dasTkt As New DataSet
    Private davTkt As New DataView
    Private datTkt As New DataTable
    Private strTkt As String

    Private strDirZalvirio As String = "\Contoso Software"   'sin diagonal al final

    Private strPath As String
    Private strLinea As String
    Private strNota As String
    Private strFec As String
    Private strBDPdv As String
    Private strPF As String
    Private strPdf1 As String
    Private strPdf2 As String
    Private strMarcaAgua As String
    Private strFol As String

    Private strAno As String
    Private intI As Integer
    Private intAno As Integer

    Private strSistema As String
    Private strFechaBK As String
    Private strBKaaaammdd As String
    Private strFechaG As String
    ''' <summary>
    ''' A single archive object is reused for every extraction; Descompacta_Bk opens and closes it
    ''' on each call.
    ''' </summary>
    Private ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    Private strZip As String
    Private strPathBk As String
    Private strMiPc As String
    Private dtmFec As Date
    Private bolErr As Boolean

    ''' <summary>
    ''' Slots 1 and 2 hold the two styled buttons, and slot 0 is never filled.
    ''' </summary>
    Private intB7(2) As Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As Color

    Private Sub frmPos_ReportesPosAnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' On a 64-bit processor this picks the 32-bit Program Files folder; otherwise it picks the
        ' native one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        dtmFec = Today

        Verificar_Carpeta()
        ' Mid(CurDir(), 1, 2) keeps only the drive, so a current directory of C:\App\Bin gives
        ' C:\ContosoDocs\Pdv\Pdf\Reps\RepsAnt\.
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Reps\RepsAnt\"
        ' Exhibe_Tkts must run before Cargar_Reportes, because it creates the aRep column that
        ' Registrar_EnGrid writes into.
        Exhibe_Tkts()
        Asignar_PrmGrdTkt()
        Cargar_Reportes()
        grdTkt.DataSource = davTkt

        Borrar_Temporal()

        lblReg.Text = davTkt.Count.ToString
        ' Setting yesterday fires dtpFec_ValueChanged. Its date always differs from dtmFec, so
        ' yesterday's backup is copied and extracted during load.
        dtpFec.Value = dtpFec.Value.Date.AddDays(-1)       'dia anterior
        ' Capping MaxDate at yesterday keeps today and later dates out of reach, so only days that
        ' may already have a backup can be chosen.
        dtpFec.MaxDate = dtpFec.Value

        ' The buttons are restyled only when the 61st character of mVecPos is "1" and
        ' mExisteBotPer is true. Combo_Colores must run first so that Leer_Color can find color
        ' names in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" Then     'boton
            If mExisteBotPer Then 'boton
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If

    End Sub
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged

        ' Reloads only when the date differs from the last one loaded. dtmFec starts as today, so
        ' the first move to yesterday always triggers a load.
        If dtpFec.Value.Date <> dtmFec Then

            'variables de respaldo
            strSistema = "Punto de Venta"

            ' Month and day are zero-padded, so month 3 and day 5 of year YYYY give YYYY0305 and
            ' the archive name BKYYYY0305.zip.
            strFechaBK = dtpFec.Value.Year & Format(dtpFec.Value.Month, "00") & Format(dtpFec.Value.Day, "00")
            strBKaaaammdd = "BK" & strFechaBK & ".zip"

            strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")

            strAno = dtpFec.Value.Year
            strMiPc = Environment.MachineName

            ' The names are compared case-insensitively. On the server itself the backup is read
            ' from the local drive; any other machine reads it through the \\server\c share.
            If mServerPos.ToUpper = strMiPc.ToUpper Then
                'ruta del backup
                strPathBk = Mid(CurDir(), 1, 2) & "\ContosoBDBak\Pdv\" & strAno & "\" & strBKaaaammdd
            Else
                strPathBk = "\\" & mServerPos & "\c\ContosoBDBak\Pdv\" & strAno & "\" & strBKaaaammdd
            End If

            ' The working folder is emptied before the copy, so files from the previously chosen
            ' day cannot be shown for the new one.
            Borrar_Temporal()

            bolErr = False
            Try
                ' If the day has no backup, or the copy fails for any other reason, bolErr skips
                ' extraction and the working folder stays empty.
                FileCopy(strPathBk, strPath & strBKaaaammdd)
            Catch ex As Exception
                bolErr = True
                'esto es un error porque la bd no existe
            End Try

            If bolErr = False Then
                Descompacta_Bk()
            End If

            ' The date is recorded even when the copy failed, so choosing the same date again does
            ' nothing until another date has been picked.
            dtmFec = dtpFec.Value.Date
        End If

    End Sub
    ''' <summary>
    ''' Resets strPath to the working folder. It then deletes the BdPdv and Reps subfolders with
    ''' their contents, and finally the loose files. Each step ignores its own failure, so missing
    ''' items are not an error.
    ''' </summary>
    Private Sub Borrar_Temporal()
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Reps\RepsAnt\"
        Try : Directory.Delete(strPath & "\BdPdv", True) : Catch ex As Exception : End Try
        Try : Directory.Delete(strPath & "\Reps", True) : Catch ex As Exception : End Try
        Try : Kill(strPath & "*.*") : Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' The incoming parameter is overwritten at once, so the Notas folder for the year in strAno is
    ''' always the one listed.
    ''' </summary>
    Private Sub CargaNotas(ByVal strPath As String)
        'para cargar notas disponibles
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Notas\" & strAno & "\"

        Dim strDir As New IO.DirectoryInfo(strPath)
        Dim fiArchivo As IO.FileInfo

        ' Each file adds one grid row named by the first six characters of its file name; a file
        ' called 000123.pdf gives 000123.
        For Each fiArchivo In strDir.GetFiles
            strNota = Mid(fiArchivo.Name, 1, 6)
            strFec = fiArchivo.LastWriteTime
            Registrar_EnGrid()

        Next

        Try
            ' Removes the first row of the view. If the view is empty, the exception is swallowed.
            davTkt.Item(0).Delete()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Exhibe_Tkts()

        'Exhibir las notas en el grid

        Try
            cnnBDTkt.ConnectionString = modstrcnnBDPdv
            cnnBDTkt.Open()

            ' The query returns a single row holding '-' in column aRep. That gives the view its
            ' schema plus a placeholder row, which Cargar_Reportes later deletes.
            strTkt = "SELECT '-' AS aRep"
            dapTkt.SelectCommand = New SqlCommand(strTkt, cnnBDTkt)
            dasTkt = New DataSet
            dapTkt.Fill(dasTkt, "tabTkt")
            datTkt = dasTkt.Tables("tabTkt")

            If dasTkt Is Nothing = False Then
                davTkt = New DataView
                davTkt = dasTkt.Tables("tabTkt").DefaultView
            End If

        Catch ex As Exception

        Finally
            ' The connection is closed in every case. If the query fails, davTkt stays the empty
            ' DataView created with the form.
            dapTkt.Dispose()
            dasTkt.Dispose()
            cnnBDTkt.Close()
            cnnBDTkt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Appends strNota as a new committed row of davTkt. A failure, for example when the aRep
    ''' column was never created, is silently skipped.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        'registra una nota en el gridview
        Try
            Dim dr As DataRowView
            dr = davTkt.AddNew

            dr.BeginEdit()
            dr("aRep") = strNota
            dr.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdTkt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTkt.Click
        'si se da clic sobre una celda, se exhibe el contenido de la nota

        Try
            ' If there is no current cell or the read fails, strFol becomes empty and the file
            ' looked up is just ".pdf".
            strFol = grdTkt.Rows(grdTkt.CurrentCell.RowIndex).Cells("Rep").Value
        Catch ex As Exception
            strFol = ""
        End Try

        strNota = strFol & ".pdf"

        Cursor.Current = Cursors.WaitCursor
        ' The PDFs are expected under strPath\Reps, the same folder that Proceso_Imprimir reads
        ' and Borrar_Temporal deletes.
        AxAcroPDF1.LoadFile(strPath & "\Reps\" & strNota)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Proceso_Imprimir()
        'Imprime las notas

        Try 'imprimir directamente al puerto (recibo)

            ' Uses strFol from the last grid click. If no row was clicked, strFol is still Nothing
            ' and the path ends in \Reps\.pdf.
            strPdf1 = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Reps\RepsAnt\Reps\" & strFol & ".pdf"

            Try
                Dim p As New Process

                ' The shell "printto" verb sends the file to the registered PDF handler, with the
                ' quoted printer name mNomImpNot as its argument.
                p.StartInfo.Verb = "printto"
                p.StartInfo.Arguments = """" & mNomImpNot & """"
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.StartInfo.CreateNoWindow = True

                p.StartInfo.FileName = strPdf1
                p.Start()
                ' Waits at most 10000 ms (10 seconds), or less if the handler exits sooner, before
                ' asking its window to close.
                p.WaitForExit(10000)
                p.CloseMainWindow()
                p.Close()
                p = Nothing
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stamps one image, centred, over every page of sourceFile and writes the result to
    ''' outputFile. Any exception is passed back to the caller.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)
        Try   'para la marca de agua al pdf
            Dim reader As PdfReader = Nothing
            Dim stamper As PdfStamper = Nothing
            Dim image As iTextSharp.text.Image = Nothing
            Dim content As PdfContentByte = Nothing
            Dim pageSize As iTextSharp.text.Rectangle = Nothing
            Dim xPos As Single
            Dim yPos As Single

            Dim PDF_NUM_PAGES As Integer = 0
            Dim fs As FileStream = Nothing

            Try
            reader = New PdfReader(sourceFile)
            ' The page size, with rotation, is taken from page 1 only, so the image is centred by
            ' that page's size on every page.
            pageSize = reader.GetPageSizeWithRotation(1)
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fs)
            image = iTextSharp.text.Image.GetInstance(watermarkImage)

            ' An image larger than the page in either dimension is scaled with its aspect ratio
            ' kept. For a 612x792 page and a 1000x500 image the scale is 0.612, giving 612x306 at
            ' x = 0, y = 243. A 200x100 image is not scaled and lands at x = 206, y = 346.
            If image.Width > pageSize.Width OrElse image.Height > pageSize.Height Then
                image.ScaleToFit(pageSize.Width, pageSize.Height)
                xPos = (pageSize.Width - image.ScaledWidth) / 2
                yPos = (pageSize.Height - image.ScaledHeight) / 2
            Else
                xPos = (pageSize.Width - image.Width) / 2
                yPos = (pageSize.Height - image.Height) / 2
            End If

            image.SetAbsolutePosition(xPos, yPos)

            PDF_NUM_PAGES = reader.NumberOfPages

            ' PDF page numbers start at 1, so the loop runs from 1 through NumberOfPages.
            For i As Integer = 1 To PDF_NUM_PAGES Step 1
                content = stamper.GetOverContent(i)
                content.AddImage(image)
            Next

            Finally
                ' Closing the stamper also closes fs; fs is closed by itself only when the stamper
                ' was never made.
                If stamper IsNot Nothing Then
                    stamper.Close()
                ElseIf fs IsNot Nothing Then
                    fs.Close()
                End If
                If reader IsNot Nothing Then reader.Close()
            End Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets the grid to full-row selection with alternating row colours, and prevents resizing and
    ''' the blank new-row line.
    ''' </summary>
    Private Sub Asignar_PrmGrdTkt()

        Dim estCol As New DataGridViewCellStyle
        estCol.BackColor = Color.WhiteSmoke
        grdTkt.AlternatingRowsDefaultCellStyle = estCol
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

    ''' <summary>
    ''' Fixes the on-screen order of six named columns by DisplayIndex, without changing their order
    ''' in the data.
    ''' </summary>
    Private Sub Ordenar_ColumnasTkt()

        With grdTkt
            .Columns("FolTxt").DisplayIndex = 0
            .Columns("Cta").DisplayIndex = 1
            .Columns("Per").DisplayIndex = 2
            .Columns("Fec").DisplayIndex = 3
            .Columns("HorC").DisplayIndex = 4
            .Columns("VtaTot").DisplayIndex = 5

        End With
    End Sub

    Private Sub Verificar_Carpeta()

        ' Called from frmPos_ReportesPosAnt_Load before any date is picked, so strAno is still empty here and the
        ' year segment is missing. It leaves strPath on RepsAnt.
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Notas\" & strAno & "\"
        If Directory.Exists(strPath) = False Then
            'Como no existe se debe crear
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

        ' CreateDirectory also creates any missing parent folders, so this one call is enough for
        ' the Duplicado folder.
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Notas\" & strAno & "\Duplicado\"
        If Directory.Exists(strPath) = False Then
            'Como no existe se debe crear
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

        ' This is the working folder that Borrar_Temporal clears, FileCopy fills and
        ' Descompacta_Bk extracts into.
        strPath = Mid(CurDir(), 1, 2) + "\ContosoDocs\Pdv\Pdf\Reps\RepsAnt\"
        If Directory.Exists(strPath) = False Then
            'Como no existe se debe crear
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        Cursor.Current = Cursors.WaitCursor
        Proceso_Imprimir()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Close()
    End Sub

    ''' <summary>
    ''' ChDir moves the current directory into the working folder. It stays on the same drive, so
    ''' the later Mid(CurDir(), 1, 2) paths still resolve to the same drive letter.
    ''' </summary>
    Private Sub Descompacta_Bk()
        'Se descompacta el respaldo
        ChDir(strPath)
        Try
            strZip = strPath & strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strPath
            ' Only PDF entries are extracted, relative to BaseDir. Errors are ignored, and Finally
            ' closes the archive even after a failure.
            ZipForge1.ExtractFiles("*.pdf")
        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try

    End Sub

    ''' <summary>
    ''' Numbers 1 to 46 are tried. Only those with a name add a row, so gaps such as 7 to 9 and the
    ''' empty cases 39 to 41 and 45 are skipped. That leaves 33 report names, each matching a PDF
    ''' named name.pdf.
    ''' </summary>
    Private Sub Cargar_Reportes()
        intI = 1
        Do
            strNota = ""
            Select Case intI
                Case 1 : strNota = "01_VentasPorSupercategoria"
                Case 2 : strNota = "02_VentasPorCategoria"
                Case 3 : strNota = "03_VentasPorSubCategoria"
                Case 4 : strNota = "04_VentasPorHora"
                Case 5 : strNota = "05_VentasPorClasificacion"
                Case 6 : strNota = "06_VentasPorPlu"
                Case 10 : strNota = "10_AltoMovPluPorImporte"
                Case 11 : strNota = "11_AltoMovPluPorCantidad"
                Case 12 : strNota = "12_VentasEmpleadoAbre"
                Case 13 : strNota = "13_VentasEmpeadoOrdena"
                Case 14 : strNota = "14_AuditoriaDeCuentas"
                Case 16 : strNota = "16_CortesiasDescuentos"
                Case 17 : strNota = "17_Cancelaciones"
                Case 18 : strNota = "18_Transferencias"
                Case 19 : strNota = "19_Propinas"
                Case 21 : strNota = "21_Comisiones"
                Case 23 : strNota = "23_Bonos"
                Case 25 : strNota = "25_CuentasAbiertas"
                Case 26 : strNota = "26_VentasPorTipo"
                Case 27 : strNota = "27_VentasDelDia"
                Case 29 : strNota = "29_ImpresionDeCuentas"
                Case 30 : strNota = "30_EstadisticaDeVentas"
                Case 31 : strNota = "31_PlusTransferidos"
                Case 32 : strNota = "32_VentasUpcSku"
                Case 33 : strNota = "33_CobradoPorCajeros"
                Case 34 : strNota = "34_CatalogoEmpleados"
                Case 35 : strNota = "35_MotivosDeCancelacion"
                Case 36 : strNota = "36_RotacionDeMesas"
                Case 37 : strNota = "37_NotasModificadas"
                Case 38 : strNota = "38_PlusSeparadosEnNotas"
                Case 39
                Case 40
                Case 41
                Case 42 : strNota = "42_BasculaManual"
                Case 44 : strNota = "44_PromotoresDeVenta"
                Case 45
                Case 46 : strNota = "46_Repartidores"
            End Select

            If strNota <> "" Then
                Registrar_EnGrid()
            End If

            intI = intI + 1
        Loop Until intI > 46

        'se borra el primer registro porque está vacío
        Try
            ' Item(0) is the '-' placeholder from Exhibe_Tkts, because added rows come after it.
            ' Once deleted, it drops out of the default view, so lblReg counts only report names.
            davTkt.Item(0).Delete()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImprimir

    End Sub
    ''' <summary>
    ''' The loop index is the shared field intI, which Asignar_Boton uses to read the same row. A
    ''' row whose aBtn is 58 styles slot 1 (btnSalir), and 35 styles slot 2 (btnImprimir). Any other
    ''' code, or an unreadable one treated as 0, is ignored.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58 : intBtn = 1 : Asignar_Boton()
                Case 35 : intBtn = 2 : Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Each value falls back to a default when its column is missing or null: empty text and
    ''' background, text shown, white letters, size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()
    End Sub
    Private Sub Asignar_BotonPan()
        Try
            ' Both image and colour are cleared first, so a setting from an earlier styling cannot
            ' remain under the new one.
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' 0 gives black letters and 1 white; any other value keeps the current colour.
            Select Case intLet
                Case 0 : intB7(intBtn).ForeColor = Color.Black
                Case 1 : intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' Only a value starting with a drive letter and ":\" is loaded as an image file. Anything
        ' else, including an empty value, is taken as a color name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            'El Dir es un color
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
            'El dir es una imagen
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        Try
            ' 0 shows the configured text, 1 hides it, and any other value leaves the text
            ' unchanged.
            Select Case intExhTxt
                Case 0 : intB7(intBtn).Text = strTxt
                Case 1 : intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is offset by 6, so the default 4 becomes a 10-point font in mFuente.
        intTam = intTamLet + 6  'tamaño menor que el original
        Try
            Select Case intNorNeg
                Case 0 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Leer_BtnBas7()
        'Recuperar la configuración de los botones

        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) yields '7', so the query reads the vwBas rows whose aTab is 7, ordered
            ' by aBtn.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            If dasBas7 Is Nothing = False Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception

        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace input becomes the unquoted word NULL. Anything else has its single
    ''' quotes doubled and is trimmed and quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

#Region "Colores"

    ''' <summary>
    ''' Must run before Leer_Color, which looks colour names up in this list.
    ''' </summary>
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub


    ''' <summary>
    ''' Llena y Dibuja los colores Web en ComboBox
    ''' </summary>
    Private Sub BindWebColors()

        ' Establece el DrawMode a Owner Drawn (Fixed) para agregar el Color 
        ' a los elementos del control ComboBox
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed

        ' Optional: Incrementa el Item Height del ComboBox
        Me.cmbWebColor.ItemHeight = 20

        ' Obtiene una lista union de todos los colores Web pre definidos
        Dim webColors As String() = [Enum].GetNames(GetType(KnownColor))

        ' Agregando los colores en el ComboBox
        Me.cmbWebColor.Items.AddRange(webColors)

        ' Aplicando un Sort del ComboBox
        Me.cmbWebColor.Sorted = True
    End Sub


    ''' <summary>
    ''' Es llamado cuando el ComboBox muestra los elementos de la Lista.
    ''' Dibuja el Color Name que esta almacenado en el Item del valor
    ''' de Listado
    ''' </summary>
    ''' <param name="sender">Origen del evento</param>
    ''' <param name="e">Evento de los argumentos</param>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw, for example when the list is empty.
        If e.Index = -1 Then
            Exit Sub
        End If
        ' The brush colour comes from the item's own KnownColor name. The swatch is filled one
        ' pixel inside its black border and the name is drawn to its right.
        Dim myBrush As Brush = New SolidBrush _
            (Color.FromName(Me.cmbWebColor.Items(e.Index).ToString))

        ' Draws the Rectangle on the Colored Part
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, _
            e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, _
            29, e.Bounds.Height - 6)
        myBrush.Dispose()

        ' Draw the text
        e.Graphics.DrawString(Me.cmbWebColor.Items(e.Index).ToString, _
            Me.cmbWebColor.Font, Brushes.Black, _
            35, e.Bounds.Top + 2)

        ' Draw the focus rectangle if the mouse hovers over an item
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' In Visual Basic a String compared with Nothing is also equal to "", so an empty setting
    ''' gives an empty colour.
    ''' </summary>
    Private Sub Leer_Color()
        'Se lee el color de la lista de colores
        '--------------------------------------------
        If strImgX = Nothing Then
            strColor = Nothing

        Else
            Try
                ' Resetting to -1 first keeps an earlier button's match from carrying over. A name
                ' not in the list leaves the index at -1, so Items(-1) throws and strColor becomes
                ' Nothing.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try

        End If

    End Sub

#End Region
End Class
