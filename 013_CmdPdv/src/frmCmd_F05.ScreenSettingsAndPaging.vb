' Drives a five-grid order display: it handles remote key commands, pages through orders five at a
' time, and keeps a small local settings file for font size and the two timer intervals.
' ProcesaComando and the button handlers both call Sel_Dgv, btn_* and Muestra_Conf. The settings
' panel writes the file through Guarda_Conf_Local, and Leer_Conf_Local reads it back in the same
' three-line order. Cambia_Pagina and Regresa_Pagina1 share page, intPriCmd, mTimer2Interval and
' mTimer2IntervalTemp. Page 1 keeps the user's refresh interval, and the extra pages use
' mHomePageInterval until the display returns to page 1.
Partial Public Class frmCmd_F05
    Inherits System.Windows.Forms.Form

    Public Sub ProcesaComando(comando As String)
        ' The command has the form "target;key". It is ignored unless the first field equals mImp
        ' and a ';' follows it.
        If mImp <> comando.Split(";"c)(0) OrElse Not comando.Contains(";") Then
            Return
        End If
        ' ToLower makes the letter keys case-insensitive. Digit key n selects grid n+1, so
        ' "target;0" calls Sel_Dgv(1) and "target;9" calls Sel_Dgv(10). Keys that match no case
        ' fall through and do nothing.
        Select Case comando.Split(";"c)(1).ToLower
            Case "0"
                Sel_Dgv(1)
            Case "1"
                Sel_Dgv(2)
            Case "2"
                Sel_Dgv(3)
            Case "3"
                Sel_Dgv(4)
            Case "4"
                Sel_Dgv(5)
            Case "5"
                Sel_Dgv(6)
            Case "6"
                Sel_Dgv(7)
            Case "7"
                Sel_Dgv(8)
            Case "8"
                Sel_Dgv(9)
            Case "9"
                Sel_Dgv(10)
            Case "b"
                btn_Borrar()
            Case "r"
                btn_Consultar()
            Case "s"
            Case "p"
                btn_Page()
            Case "u"
                btn_Up()
            Case "d"
                btn_Down()
            Case "w"
                Muestra_Conf()
        End Select

    End Sub

    Private Sub NudRefresh_ValueChanged(sender As Object, e As EventArgs) Handles NudRefresh.ValueChanged
        Cambiar_Intervalo_Act()
    End Sub

    ''' <summary>
    ''' Centres the form on the first non-primary screen when mPantalla is 2, and on the primary
    ''' screen otherwise. If no matching screen is found, position and StartPosition stay unchanged.
    ''' Example: a secondary screen at origin (1920,0), 1920x1080, and an 800x600 form give an
    ''' offset of (560,240) and a location of (2480,240).
    ''' </summary>
    Private Sub Pantalla()
        Dim scr As Screen
        Dim loc As Point
        If mPantalla = 2 Then
            scr = Screen.AllScreens.FirstOrDefault(Function(s) s.Primary = False)
            If scr IsNot Nothing Then
                loc = scr.Bounds.Location
                Dim X = CInt((scr.Bounds.Width - Me.Width) / 2)
                Dim Y = CInt((scr.Bounds.Height - Me.Height) / 2)
                loc.Offset(X, Y)
                ' StartPosition must be Manual, or WinForms ignores the assigned Location when the
                ' form is first shown.
                Me.StartPosition = Windows.Forms.FormStartPosition.Manual
                Me.Location = loc
            End If
        Else
            scr = Screen.AllScreens.FirstOrDefault(Function(s) s.Primary = True)
            If scr IsNot Nothing Then
                loc = scr.Bounds.Location
                Dim X = CInt((scr.Bounds.Width - Me.Width) / 2)
                Dim Y = CInt((scr.Bounds.Height - Me.Height) / 2)
                loc.Offset(X, Y)
                Me.StartPosition = Windows.Forms.FormStartPosition.Manual
                Me.Location = loc
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Sel_Dgv(1)
    End Sub

    Private Sub NudPage_ValueChanged(sender As Object, e As EventArgs) Handles NudPage.ValueChanged
        Cambiar_Intervalo_Pagina1()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Sel_Dgv(2)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Sel_Dgv(3)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Sel_Dgv(4)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Sel_Dgv(5)
    End Sub

    Private Sub LblImp_DoubleClick(sender As Object, e As EventArgs) Handles LblImp.DoubleClick
        Muestra_Conf()
    End Sub

    ''' <summary>
    ''' The settings panel can only be toggled while on page 1 (or lower). On later pages the call
    ''' does nothing.
    ''' </summary>
    Private Sub Muestra_Conf()
        If page <= 1 Then
            If GroupBox1.Visible = True Then
                GroupBox1.Visible = False
                GroupBox1.SendToBack()
            Else
                ' Values outside each NumericUpDown's Minimum/Maximum throw here. A real change in
                ' value raises the ValueChanged handlers, which rewrite the settings file once
                ' bolLoad is True.
                NudFont.Value = fontSize
                NudPage.Value = mHomePageInterval
                NudRefresh.Value = mTimer2Interval
                GroupBox1.Visible = True
                GroupBox1.BringToFront()
            End If
        End If
    End Sub

    Private Sub NudFont_ValueChanged(sender As Object, e As EventArgs) Handles NudFont.ValueChanged
        Cambiar_Tamaño_Letra()
    End Sub

    ''' <summary>
    ''' Does nothing until bolLoad is True, so value changes during startup neither save nor
    ''' restyle. The new size is saved with the current intervals, and then grids 1 to 5 are
    ''' refont-ed. Example: fontSize 12 with mHeightRatio 1.5 gives an 18-point bold font.
    ''' </summary>
    Public Sub Cambiar_Tamaño_Letra()
        If bolLoad = False Then
            Exit Sub
        End If
        fontSize = Convert.ToInt32(NudFont.Value)
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
        If IsNothing(dgv) Then
            Exit Sub
        End If
        For x = 1 To 5
            dgv(x).Font =
                New Font("Microsoft Sans Serif", CType(fontSize * mHeightRatio, Single), FontStyle.Bold)
        Next

    End Sub

    ''' <summary>
    ''' Overwrites the file (append is False) with exactly three lines in the order font size,
    ''' refresh interval, page-1 interval, which Leer_Conf_Local expects. The directory is created
    ''' on the drive of the current directory, e.g. "C:" from Mid(CurDir,1,2). Failures are logged
    ''' and not rethrown.
    ''' </summary>
    Public Sub Guarda_Conf_Local(fSize As Integer, actInt As Integer, pag1Int As Integer)
        Try
            IO.Directory.CreateDirectory(Mid(CurDir, 1, 2) & "\SybeDex\Pdv")
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(mCfgFilePath, False, System.Text.Encoding.UTF8)
                sw.WriteLine(fSize)
                sw.WriteLine(actInt)
                sw.WriteLine(pag1Int)
            End Using
            ' The backup copies the mTimer2Interval field, not the actInt argument.
            mTimer2IntervalTemp = mTimer2Interval
        Catch ex As Exception
            strMsgLog = "ERROR F10 Guardar Configuracion Local - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try
    End Sub

    ''' <summary>
    ''' A missing file leaves fontSize and both intervals untouched. A file with fewer lines gets
    ''' defaults for the absent ones (12, 5, 30). A non-numeric line throws into the empty Catch,
    ''' which keeps the values assigned before it and skips the rest, including the
    ''' mTimer2IntervalTemp copy.
    ''' </summary>
    Private Sub Leer_Conf_Local()
        Dim line As String
        Dim lines As New List(Of String)
        Try
            If Not System.IO.File.Exists(mCfgFilePath) Then
                Exit Sub
            End If
            Using sr As System.IO.StreamReader = New System.IO.StreamReader(mCfgFilePath)
                Do Until sr.EndOfStream
                    line = sr.ReadLine()
                    lines.Add(line)
                Loop
            End Using

            If lines.Count >= 1 Then
                fontSize = CType(lines.Item(0), Integer)
            Else
                fontSize = 12
            End If
            If lines.Count >= 2 Then
                mTimer2Interval = CType(lines.Item(1), Integer)
            Else
                mTimer2Interval = 5
            End If
            If lines.Count >= 3 Then
                mHomePageInterval = CType(lines.Item(2), Integer)
            Else
                mHomePageInterval = 30
            End If
            mTimer2IntervalTemp = mTimer2Interval
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires the grid's Name to be 12 characters followed by an integer. "DataGridView3" yields
    ''' 3; any other name makes CType throw.
    ''' </summary>
    Public Sub FormatDataGridView(ByVal dgView As DataGridView, Optional ByVal initial As Boolean = False)
        If IsNothing(dgView) Then Exit Sub
        dgView.Font = New Font("Microsoft Sans Serif", CType(fontSize * mHeightRatio, Single), FontStyle.Bold)
        dgView.ReadOnly = True
        dgView.AllowUserToAddRows = False
        dgView.AllowUserToDeleteRows = True
        dgView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgView.AllowUserToResizeColumns = False
        dgView.AllowUserToResizeRows = False
        dgView.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
        dgView.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
        dgView.RowTemplate.ReadOnly = True
        dgView.RowTemplate.Height = 36
        dgView.RowTemplate.Resizable = DataGridViewTriState.True
        dgView.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgView.ColumnHeadersVisible = False
        dgView.RowHeadersVisible = False

        Dim c1 As New DataGridViewCellStyle With {.BackColor = Color.LightGray}
        Dim c2 As New DataGridViewCellStyle With {.BackColor = Color.White}

        Dim dg As Integer = CType(dgView.Name.Remove(0, 12), Integer)
        ' Odd/even grid numbers swap the two row colours. Grid 3 starts white with light-gray
        ' alternate rows, and grid 2 starts light gray, so adjacent grids differ.
        If dg Mod 2 = 0 Then
            dgView.RowsDefaultCellStyle = c1
            dgView.AlternatingRowsDefaultCellStyle = c2
        Else
            dgView.RowsDefaultCellStyle = c2
            dgView.AlternatingRowsDefaultCellStyle = c1
        End If

        If initial = True Then
            dgView.BackgroundColor = Color.White
        End If
        dgView.BackgroundColor = Color.White
        If dgView.BackgroundColor = Color.White Then
            dgView.BackgroundColor = Color.White
        End If
        If dgView.BackgroundColor = Color.Yellow Then
            dgView.BackgroundColor = Color.Yellow
        End If

        dgView.DefaultCellStyle.SelectionBackColor = Color.LightBlue
        dgView.DefaultCellStyle.SelectionForeColor = Color.Black

        Dim ancho As Integer
        Select Case 5
            Case 5, 10
                ancho = 169
            Case 6
                ancho = 300
            Case 8
                ancho = 218
            Case Else
                ancho = 169
        End Select

        ' Only the aCan2 and aNomL columns stay visible. The quantity-style column is
        ' right-aligned and placed first. Both widths scale by mWidthRatio, e.g. 169*1.25 = 211
        ' pixels for aNomL.
        For Each col As DataGridViewColumn In dgView.Columns
            If (col.HeaderText <> "aCan2" And col.HeaderText <> "aNomL") Then col.Visible = False
            If col.HeaderText = "aCan2" Then
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            If col.HeaderText = "aCan2" Then col.DisplayIndex = 0
            If col.HeaderText = "aNomL" Then col.DisplayIndex = 2
            If col.HeaderText = "aCan2" Then col.Width = CType(27 * mWidthRatio, Integer)
            If col.HeaderText = "aNomL" Then col.Width = CType(ancho * mWidthRatio, Integer)
        Next

        dgView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        dgView.ScrollBars = ScrollBars.Vertical
        dgView.ClearSelection()

    End Sub

    ''' <summary>
    ''' While bolUpDown is True, rebinding keeps the current selection, so a row chosen with up/down
    ''' is not cleared when the grid's data is rebound.
    ''' </summary>
    Private Sub Limpiar_Seleccion(dgvId As Integer)
        If bolUpDown = True Then
            Exit Sub
        End If
        Me.dgv(dgvId).ClearSelection()

    End Sub

    Private Sub DataGridView1_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        Limpiar_Seleccion(1)
    End Sub
    Private Sub DataGridView2_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView2.DataBindingComplete
        Limpiar_Seleccion(2)
    End Sub
    Private Sub DataGridView3_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView3.DataBindingComplete
        Limpiar_Seleccion(3)
    End Sub
    Private Sub DataGridView4_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView4.DataBindingComplete
        Limpiar_Seleccion(4)
    End Sub
    Private Sub DataGridView5_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView5.DataBindingComplete
        Limpiar_Seleccion(5)
    End Sub

    ''' <summary>
    ''' Trims every displayed value and sets the whole row's font: bold on page 1, bold italic on
    ''' other pages, so later pages look different. The local dgv hides the form's dgv field inside
    ''' this handler.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView5.CellFormatting, DataGridView4.CellFormatting, DataGridView3.CellFormatting, DataGridView2.CellFormatting, DataGridView1.CellFormatting
        Dim dgv As DataGridView = TryCast(sender, DataGridView)
        If dgv Is Nothing Then Exit Sub ' no DataGridView
        Dim estilo As FontStyle = FontStyle.Bold
        If Me.page <> 1 Then
            estilo = estilo Or FontStyle.Italic
        End If
        If e.Value IsNot Nothing Then
            e.Value = e.Value.ToString.Trim
        End If

        ' Styling applies only when the sender is registered in DataGridViewList, which
        ' AddDataGridViews fills.
        For Each dgvItem As DataGridView In Me.DataGridViewList
            If dgv Is dgvItem Then
                dgvItem.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", CType(fontSize * mHeightRatio, Single), estilo)
                Exit Sub
            End If
        Next dgvItem
    End Sub

    ''' <summary>
    ''' Pages hold five orders each. Example: 12 orders give Ceiling(12/5) = 3 pages. On page 2
    ''' (intPriCmd 5), 12 &gt; 10, so it advances to page 3 with intPriCmd 10. Once page reaches 3,
    ''' the next call returns to page 1.
    ''' </summary>
    Private Sub Cambia_Pagina()
        Dim cmds As Integer = davCdx.Count
        Dim paginas As Integer = CInt(Math.Ceiling(cmds / 5))
        If page >= paginas Then
            Regresa_Pagina1()
            Exit Sub
        End If

        ' Or evaluates both sides. The page stays put when everything fits on one page or no
        ' orders exist past the next block of five.
        If cmds <= 5 Or cmds <= intPriCmd + 5 Then
            Exit Sub
        End If

        bolCambiandoPagina = True
        Timer2.Enabled = False

        ' The user's refresh interval is saved only when leaving page 1, so page-to-page moves do
        ' not overwrite the backup that Regresa_Pagina1 restores.
        If page = 1 Then
            mTimer2IntervalTemp = mTimer2Interval
        End If

        ' Later pages use mHomePageInterval as the timer interval. Timer2 is disabled while the
        ' interval and intK2 change, and is then re-enabled.
        mTimer2Interval = mHomePageInterval
        intK2 = 0
        Timer2.Enabled = True
        bolExtraCmd = True
        intPriCmd += 5
        page += 1
        btnPag.Text = "Pag " & page
        Try
            ' If the first image fails to load, the second is used. If that also fails, the
            ' error is logged and the page change goes on.
            Cambiar_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC10.png"))
            btnPag.ForeColor = Color.Black
        Catch ex As Exception
            Try
                Cambiar_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try
        End Try

        ' Page transitions are logged only when that marker file exists. pTemp holds the page
        ' shown before this change.
        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0"c) & " a pagina: " & page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        ' Grids are cleared and refilled for the new block of five, and then buttons 1 to 5 are
        ' set to italic to match the later-page row style.
        intNumCmd = 0
        Limpiar_Grids()
        Exhibir_Comandas()
        For x = 1 To 5
            SetFontStyle(x, True)
        Next

        bolCambiandoPagina = False
        pTemp = page
    End Sub

    ''' <summary>
    ''' Undoes Cambia_Pagina. It resets the first-order index and page, refills the grids with
    ''' bolPriVez set only around Exhibir_Comandas, restores the saved refresh interval, and resets
    ''' the button image and fonts to non-italic. Calling it on page 1 does nothing.
    ''' </summary>
    Private Sub Regresa_Pagina1()
        If page = 1 Then Exit Sub
        bolCambiandoPagina = True
        intPriCmd = 0
        intNumCmd = 0
        page = 1
        bolPriVez = True
        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0"c) & " a pagina: " & page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        Limpiar_Grids()
        Exhibir_Comandas()
        bolPriVez = False

        mTimer2Interval = mTimer2IntervalTemp
        bolExtraCmd = False

        btnPag.Text = "Pag " & page
        Try
            Cambiar_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC17.png"))
            btnPag.ForeColor = Color.White
        Catch ex As Exception
            strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try

        For x = 1 To 5
            SetFontStyle(x)
        Next
        bolCambiandoPagina = False
    End Sub

    ''' <summary>
    ''' Sets intCve to -1 before calling Exhibe_Comanda for each of grids 1 to 5.
    ''' </summary>
    Private Sub Limpiar_Grids()
        intCve = -1
        For x = 1 To 5
            Exhibe_Comanda(x)
        Next
    End Sub

    ''' <summary>
    ''' Guarded by bolLoad like the font handler. The new refresh interval is saved together with
    ''' the current font size and page-1 interval.
    ''' </summary>
    Private Sub Cambiar_Intervalo_Act()
        If bolLoad = False Then
            Exit Sub
        End If
        mTimer2Interval = Convert.ToInt32(NudRefresh.Value)
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

    ''' <summary>
    ''' Same bolLoad guard. Only the page-1 interval changes in the saved file.
    ''' </summary>
    Private Sub Cambiar_Intervalo_Pagina1()
        If bolLoad = False Then
            Exit Sub
        End If
        mHomePageInterval = Convert.ToInt32(NudPage.Value)
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        Muestra_Conf()
    End Sub

    ''' <summary>
    ''' When character 126 of mVecPdv is "1", btnFontSize is permanently set to 9 before scaling.
    ''' Example: 9 with mHeightRatio 1.2 gives a 10.8-point font on order button intB.
    ''' </summary>
    Public Sub SetFontStyle(intB As Integer, Optional italics As Boolean = False)
        If Mid(mVecPdv, 126, 1) = "1" Then btnFontSize = 9
        If italics = True Then
            btnCmd(intB).Font = New Font("Roboto", CType(btnFontSize * mHeightRatio, Single), FontStyle.Bold Or FontStyle.Italic)
        Else
            btnCmd(intB).Font = New Font("Roboto", CType(btnFontSize * mHeightRatio, Single), FontStyle.Bold)
        End If

    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and collects grids whose name starts with "datagridview",
    ''' ignoring case. A DataGridView's own child controls are not searched, because the recursion
    ''' only follows the ElseIf branch.
    ''' </summary>
    Private Sub AddDataGridViews(container As Control)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is DataGridView Then
                If ctrl.Name.ToLower.StartsWith("datagridview") Then
                    Me.DataGridViewList.Add(DirectCast(ctrl, DataGridView))
                End If
            ElseIf ctrl.HasChildren Then
                AddDataGridViews(ctrl)
            End If
        Next ctrl
    End Sub

End Class
