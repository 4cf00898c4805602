' Provides row navigation, paging and local settings for a form that shows up to six DataGridView
' panels, reached by index 1 to 6 through the dgv array. Raw keystrokes typed between "{" and "}"
' are collected into a command string. ProcesaComando then maps that string to selecting a grid,
' turning the page, moving the row cursor or toggling the settings box. Paging moves a window of
' six entries by raising intPriCmd and page, and Regresa_Pagina1 resets both; while off page 1,
' mTimer2Interval takes mHomePageInterval and the normal value waits in mTimer2IntervalTemp. Font
' size and the two intervals are saved as three lines in mCfgFilePath and read back with defaults,
' while bolUpDown and bolCambiandoPagina mark a move or page change in progress.
Imports System.IO
Imports System.Text

Partial Public Class frmCmd_F06
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the row cursor intSelectedRow up one row in grid dgvId, selects that whole row and
    ''' makes column 7 current. A grid whose background is White is treated as inactive and left
    ''' untouched. bolUpDown stays True for the whole move so that Limpiar_Seleccion does not clear
    ''' the new selection, and any error is swallowed.
    ''' </summary>
    Public Sub Dgv_Up(ByVal dgvId As Integer)
        bolUpDown = True
        Try
            If dgv(dgvId).RowCount > 0 Then
                If dgv(dgvId).BackgroundColor = Color.White Then
                    ' Exit Sub inside the Try skips the reset at the end of the method, so the
                    ' flag must be cleared here first.
                    bolUpDown = False
                    Exit Sub
                End If

                ' At the top row 0 - 1 gives -1, which is clamped back to 0, so pressing up on the
                ' first row keeps it selected.
                intSelectedRow -= 1
                If intSelectedRow < 0 Then
                    intSelectedRow = 0
                End If

                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(intSelectedRow).Selected = True

                ' Ajustar scroll horizontal
                Dim scrollOffset As Integer = dgv(dgvId).HorizontalScrollingOffset

                ' Making a cell current can scroll the grid sideways to reach it, which is why the
                ' horizontal offset is captured before this line and restored after. A grid with
                ' fewer than eight columns throws here, and the Catch ends the move.
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(intSelectedRow).Cells(7)

                ' Asegurar que la fila seleccionada está visible verticalmente
                If intSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse
           intSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then

                    ' Recentres only when the row is outside the visible window. With 10 visible
                    ' rows and row 25 selected, the first displayed row becomes 25 - 5 = 20; for
                    ' row 3 it becomes Max(0, -2) = 0.
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - (dgv(dgvId).DisplayedRowCount(False) \ 2))
                End If

                ' Restaurar scroll horizontal
                dgv(dgvId).HorizontalScrollingOffset = scrollOffset
            End If
        Catch ex As Exception
        End Try
        bolUpDown = False
    End Sub

    ''' <summary>
    ''' Mirror of Dgv_Up that moves one row down. The upper limit comes from the count of the bound
    ''' list for DataSource and DataMember, not from RowCount.
    ''' </summary>
    Public Sub Dgv_Down(ByVal dgvId As Integer)
        bolUpDown = True
        Try
            If dgv(dgvId).RowCount > 0 Then
                If dgv(dgvId).BackgroundColor = Color.White Then
                    bolUpDown = False
                    Exit Sub
                End If

                Dim Count1 As Integer = dgv(dgvId).BindingContext(dgv(dgvId).DataSource, dgv(dgvId).DataMember).Count
                Dim newRow As Integer = intSelectedRow + 1

                ' With Count1 = 4 and intSelectedRow = 3, newRow 4 is clamped to 3, so the last
                ' row stays selected.
                If newRow > Count1 - 1 Then
                    newRow = Count1 - 1
                End If

                ' intSelectedRow is a single field and is not kept per grid, so the same index
                ' carries over when dgvId changes.
                intSelectedRow = newRow
                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(newRow).Selected = True

                ' Ajustar scroll horizontal
                Dim scrollOffset As Integer = dgv(dgvId).HorizontalScrollingOffset

                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(newRow).Cells(7)

                ' Asegurar que la fila seleccionada está visible verticalmente
                If newRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse
           newRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then

                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, newRow - (dgv(dgvId).DisplayedRowCount(False) \ 2))
                End If

                ' Restaurar scroll horizontal
                dgv(dgvId).HorizontalScrollingOffset = scrollOffset
            End If
        Catch ex As Exception
        End Try
        bolUpDown = False
    End Sub
    ''' <summary>
    ''' Clears the selection on grids 1 to 6 and skips any grid without a DataSource. Each
    ''' ClearSelection has its own Try, so one failing grid does not stop the others.
    ''' </summary>
    Private Sub Eliminar_Selected()
        For i As Integer = 1 To 6
            If IsNothing(dgv(i).DataSource) Then Continue For

            Dim Count1 As Integer = dgv(i).BindingContext(dgv(i).DataSource, dgv(i).DataMember).Count
            Try
                dgv(i).ClearSelection()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Does nothing while the settings box is open. When bolCmd is True it toggles between two
    ''' pages on DataGrid12 using bolPage; otherwise it steps through the six-entry pages with
    ''' Cambia_Pagina. Past the first check, focus always ends on LblImp.
    ''' </summary>
    Private Sub btn_Page()
        If GroupBox1.Visible = True Then Exit Sub

        If bolCmd = True Then
            Select Case bolPage
                Case False         'Pagina 1
                    bolPage = True
                    btnPag.Text = "Pag 2"

                    intSelectedRow2 = 0
                    Try
                        ' Selecting row 0 fails when DataGrid12 has no rows; the error is ignored
                        ' and the page flag has already flipped.
                        DataGrid12.CurrentRowIndex = 0
                        DataGrid12.Select(DataGrid12.CurrentRowIndex)
                    Catch ex As Exception
                    End Try

                Case True         'Pagina 2
                    bolPage = False
                    btnPag.Text = "Pag 1"
                    DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)

            End Select
        Else
            Cambia_Pagina()
        End If

        LblImp.Focus()
    End Sub

    ''' <summary>
    ''' Forces bolCmd to True before btn_Consultar runs, so btn_Page afterwards takes the two-page
    ''' branch until something resets the flag.
    ''' </summary>
    Private Sub Borra_Consultar()
        bolCmd = True
        btn_Consultar()
    End Sub

#Region "   Las imagenes de los productos "

    ''' <summary>
    ''' A click on each grid selects it by its own index, the same as Button1 to Button6 and the
    ''' digit commands.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        Sel_Dgv(1)
    End Sub
    Private Sub DataGridView2_Click(sender As Object, e As EventArgs) Handles DataGridView2.Click
        Sel_Dgv(2)
    End Sub

    Private Sub DataGridView3_Click(sender As Object, e As EventArgs) Handles DataGridView3.Click
        Sel_Dgv(3)
    End Sub

    Private Sub DataGridView4_Click(sender As Object, e As EventArgs) Handles DataGridView4.Click
        Sel_Dgv(4)
    End Sub
    Private Sub DataGridView5_Click(sender As Object, e As EventArgs) Handles DataGridView5.Click
        Sel_Dgv(5)
    End Sub
    Private Sub DataGridView6_Click(sender As Object, e As EventArgs) Handles DataGridView6.Click
        Sel_Dgv(6)
    End Sub

#End Region

    Private Sub btnPag_Click(sender As Object, e As EventArgs) Handles btnPag.Click
        btn_Page()
    End Sub

    Private Sub btnDow_Click(sender As Object, e As EventArgs) Handles btnDow.Click
        btn_Down()
        Exit Sub
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        btn_Up()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Handler for raw keyboard input. Every key is marked handled, then translated to a character
    ''' and fed to a small state machine that builds comandoActual between braces.
    ''' </summary>
    Private Sub OnKeyPressed(sender As Object, e As RawInput_dll.RawInputEventArg)
        e.KeyPressEvent.Handled = True ' Esto evita que la tecla siga siendo procesada por el sistema.

        Dim mChar As String = e.KeyPressEvent.VKeyName
        Dim vKey As Integer = e.KeyPressEvent.VKey

        ' Si el GroupBox está visible y presionas Escape, se oculta
        If GroupBox1.Visible = True Then
            ' Runs only while the settings box is visible, and Muestra_Conf then toggles it, so
            ' this key can only hide the box, never open it.
            If e.KeyPressEvent.VKey = 27 Then
                Muestra_Conf()
            End If
        End If

        ' Conversión de teclas numéricas
        If vKey >= 48 AndAlso vKey <= 57 Then ' Teclas del 0-9
            ' The top-row keys 48 to 57 and the keypad keys 96 to 105 both map to "0" to "9", so
            ' vKey 53 and vKey 101 both give "5". Keys not listed keep their VKeyName text.
            mChar = (vKey - 48).ToString()
        ElseIf vKey >= 96 AndAlso vKey <= 105 Then ' Teclas numéricas del teclado
            mChar = (vKey - 96).ToString()
        ElseIf vKey = 220 Then
            mChar = "|"
        ElseIf vKey = 186 Then
            mChar = ";"    ' Conversión explícita para ";"
        ElseIf vKey = 186 Then
            mChar = ";"
        ElseIf vKey = 219 Then
            mChar = "{"
        ElseIf vKey = 220 Then
            mChar = "|"
        ElseIf vKey = 221 Then
            mChar = "}"
        ElseIf vKey = 160 Then
            ' Keys 160 and 16 become empty text, so they add nothing to a command being captured.
            mChar = String.Empty
        ElseIf vKey = 16 Then
            mChar = ""
        End If

        ' Manejo de comandos
        If mChar = "{" AndAlso Not capturandoComando Then

            ' An opening brace starts a fresh capture. A second "{" during a capture fails this
            ' test and is appended as text, and a "}" outside a capture is ignored.
            capturandoComando = True
            nuevoComando = False
            comandoActual = String.Empty
            teclaProcesada = True
        ElseIf mChar = "}" AndAlso capturandoComando Then
            ' Closing the capture sets nuevoComando. The text stays in comandoActual until the
            ' next "{" clears it.
            capturandoComando = False
            nuevoComando = True
            teclaProcesada = True
        ElseIf capturandoComando Then
            ' For example, the keys "{", "1", "2", key 186, "3", "}" build "12;3".
            comandoActual &= mChar
            teclaProcesada = True
        End If

        If nuevoComando Then
            nuevoComando = False ' Resetear la bandera
            ' Runs once per closing brace, with the whole text collected since the opening brace.
            ProcesaComando(comandoActual)
        End If

    End Sub

    ' Procesa el comando completo
    Public Sub ProcesaComando(comando As String)
        ' The command text is expected as "<mImp>;<action>". Only commands whose first field
        ' equals mImp are acted on. A matching command with no ";" is ignored.
        If mImp = comando.Split(";"c)(0) AndAlso comando.Contains(";") Then ' Verificar si el comando coincide con mImp

            ' Only the second field is used, lowercased; any further ";" fields are ignored. With
            ' mImp = "12", the command "12;3" gives Dato "3" and selects grid 4.
            Dim Dato As String = (comando.Split(";"c)(1)).ToLower()

            ' Digit n selects Sel_Dgv(n + 1). The letters call the button actions, and "w" toggles
            ' the settings box.
            Select Case Dato
                Case "0"
                    Sel_Dgv(1)
                    Exit Sub
                Case "1"
                    Sel_Dgv(2)
                    Exit Sub
                Case "2"
                    Sel_Dgv(3)
                    Exit Sub
                Case "3"
                    Sel_Dgv(4)
                    Exit Sub
                Case "4"
                    Sel_Dgv(5)
                    Exit Sub
                Case "5"
                    Sel_Dgv(6)
                    Exit Sub
                Case "6"
                    Sel_Dgv(7)
                    Exit Sub
                Case "7"
                    Sel_Dgv(8)
                    Exit Sub
                Case "8"
                    Sel_Dgv(9)
                    Exit Sub
                Case "9"
                    Sel_Dgv(10)
                    Exit Sub
                Case "b"
                    btn_Borrar()
                    Exit Sub
                Case "r"
                    btn_Consultar()
                    Exit Sub
                ' "s" is accepted and does nothing.
                Case "s"
                    Exit Sub
                Case "p"
                    btn_Page()
                Case "u"
                    btn_Up()
                Case "d"
                    btn_Down()
                Case "w"
                    Muestra_Conf()
            End Select
        End If
    End Sub

    Private Sub NudRefresh_ValueChanged(sender As Object, e As EventArgs) Handles NudRefresh.ValueChanged
        Cambiar_Intervalo_Act()
    End Sub

    ''' <summary>
    ''' Centres the form on the first non-primary screen when mPantalla is 2, and on the primary
    ''' screen otherwise. If no matching screen exists, the form keeps its position.
    ''' </summary>
    Private Sub Pantalla()
        If mPantalla = 2 Then
            Dim targetScreen = Screen.AllScreens.FirstOrDefault(Function(s) Not s.Primary)
            If targetScreen IsNot Nothing Then
                Dim screenLocation As Point = targetScreen.Bounds.Location
                ' The "/" produces a Double that is converted back to Integer. For a 1920-pixel
                ' screen and a 1000-pixel form the offset is 460; a form larger than the screen
                ' gets a negative offset.
                Dim offsetX As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                Dim offsetY As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                screenLocation.Offset(offsetX, offsetY)
                ' Manual start position makes WinForms use the Location set next instead of
                ' placing the form itself.
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = screenLocation
            End If
        Else
            Dim targetScreen = Screen.AllScreens.FirstOrDefault(Function(s) s.Primary)
            If targetScreen IsNot Nothing Then
                Dim screenLocation As Point = targetScreen.Bounds.Location
                Dim offsetX As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                Dim offsetY As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                screenLocation.Offset(offsetX, offsetY)
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = screenLocation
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

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Sel_Dgv(6)
    End Sub

    Private Sub LblImp_DoubleClick(sender As Object, e As EventArgs) Handles LblImp.DoubleClick
        Muestra_Conf()
    End Sub

    ''' <summary>
    ''' Toggles the settings box and works only on page 1. Opening it first loads the current values
    ''' into the spin boxes; any value that differs raises ValueChanged, and the Cambiar_* handlers
    ''' then rewrite the config file.
    ''' </summary>
    Private Sub Muestra_Conf()
        If page > 1 Then Exit Sub

        If GroupBox1.Visible = True Then
            GroupBox1.Visible = False
            GroupBox1.SendToBack()
        Else
            NudFont.Value = fontSize
            NudPage.Value = mHomePageInterval
            NudRefresh.Value = mTimer2Interval
            GroupBox1.Visible = True
            GroupBox1.BringToFront()
        End If
    End Sub

    Private Sub NudFont_ValueChanged(sender As Object, e As EventArgs) Handles NudFont.ValueChanged
        Cambiar_Tamaño_Letra()
    End Sub

    ''' <summary>
    ''' Ignored until bolLoad is True, so values set while the form loads are not saved. It saves
    ''' the new size and then refonts grids 1 to 6 at fontSize times mHeightRatio, for example 12 ×
    ''' 1.5 = 18 points.
    ''' </summary>
    Public Sub Cambiar_Tamaño_Letra()
        If bolLoad = False Then Exit Sub
        fontSize = NudFont.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
        If IsNothing(dgv) Then Exit Sub
        For i As Integer = 1 To 6
            dgv(i).Font = New Drawing.Font("Microsoft Sans Serif", (fontSize * mHeightRatio), Drawing.FontStyle.Bold)
        Next
    End Sub

    ''' <summary>
    ''' Overwrites the config file with three UTF-8 lines in a fixed order: font size, refresh
    ''' interval, page-1 interval. Leer_Conf_Local reads them back by position, so the order must
    ''' stay the same. Errors are logged and not rethrown.
    ''' </summary>
    Public Sub Guarda_Conf_Local(ByVal fSize As Integer, ByVal actInt As Integer, ByVal pag1Int As Integer)
        Try
            ' Creates the Pdv folder under the drive of the current directory; Mid keeps the first
            ' two characters, so "D:\App" gives "D:".
            Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv")
            Using strmWriter As New IO.StreamWriter(mCfgFilePath, False, Encoding.UTF8)

                With strmWriter
                    .WriteLine(fSize)
                    .WriteLine(actInt)
                    .WriteLine(pag1Int)

                End With
            End Using

            ' Keeps the saved copy of the refresh interval in step, so Regresa_Pagina1 restores
            ' the latest value.
            mTimer2IntervalTemp = mTimer2Interval

        Catch ex As Exception
            strMsgLog = "ERROR F10 Guardar Configuracion Local - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the three settings saved by Guarda_Conf_Local. A missing file leaves the current
    ''' values untouched, and missing lines fall back to 12, 5 and 30.
    ''' </summary>
    Private Sub Leer_Conf_Local()
        Try
            If Not File.Exists(mCfgFilePath) Then
                Exit Sub
            End If

            Dim lines As New List(Of String)()

            Using objReader As New StreamReader(mCfgFilePath)
                While Not objReader.EndOfStream
                    lines.Add(objReader.ReadLine())
                End While
            End Using

            If lines.Count >= 1 Then
                ' Each line is converted implicitly. A non-numeric line throws into the silent
                ' Catch, so the fields read before it keep their new values, the later ones stay
                ' as they were and the temporary interval is not synced.
                fontSize = lines(0)
            Else
                fontSize = 12
            End If

            If lines.Count >= 2 Then
                mTimer2Interval = lines(1)
            Else
                mTimer2Interval = 5
            End If

            If lines.Count >= 3 Then
                mHomePageInterval = lines(2)
            Else
                mHomePageInterval = 30
            End If

            mTimer2IntervalTemp = mTimer2Interval

        Catch ex As Exception
        End Try
    End Sub

    ' Formato para todos los dgv
    Public Sub FormatDataGridView(ByVal dgView As DataGridView, Optional initial As Boolean = False)
        ' Verificamos si el control es nulo
        If IsNothing(dgView) Then
            Exit Sub
        End If

        ' Aplicar formato general al DataGridView
        dgView.Font = New Drawing.Font("Microsoft Sans Serif", (fontSize * mHeightRatio), Drawing.FontStyle.Bold)

        ' Configuración de interacción y apariencia
        dgView.ReadOnly = True
        ' Full-row selection matches Dgv_Up and Dgv_Down, which select whole rows.
        dgView.AllowUserToAddRows = False
        dgView.AllowUserToDeleteRows = True
        dgView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgView.AllowUserToResizeColumns = False
        dgView.AllowUserToResizeRows = False

        ' Estilo de bordes y filas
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


        ' Alternar colores de las filas para dgv pares e impares
        Dim dataGridViewCellStyle1 As New DataGridViewCellStyle With {
        .BackColor = Color.LightGray
    }

        Dim dataGridViewCellStyle2 As New DataGridViewCellStyle With {
        .BackColor = Color.White
    }

        ' Removing the first 12 characters of a name such as "DataGridView3" leaves "3". Odd grids
        ' start with white rows and even grids with light gray ones, so side-by-side grids
        ' alternate. A name that does not fit this pattern makes CInt throw here.
        Dim dgvId As Integer = CInt(dgView.Name.Remove(0, 12))
        If dgvId Mod 2 = 0 Then
            dgView.RowsDefaultCellStyle = dataGridViewCellStyle1
            dgView.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle2
        Else
            dgView.RowsDefaultCellStyle = dataGridViewCellStyle2
            dgView.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1
        End If
        ' Ajustar color de fondo y de selección
        If initial Then
            dgView.BackgroundColor = Color.White
        End If
        ' The background is always White after this method, which is the state Dgv_Up and Dgv_Down
        ' treat as inactive.
        dgView.BackgroundColor = Color.White
        If dgView.BackgroundColor = Color.White Then
            dgView.BackgroundColor = Color.White
        End If
        If dgView.BackgroundColor = Color.Yellow Then
            dgView.BackgroundColor = Color.Yellow
        End If

        dgView.DefaultCellStyle.SelectionBackColor = Color.LightBlue
        dgView.DefaultCellStyle.SelectionForeColor = Color.Black

        ' Determinar la longitud de la descripción basada en mNumRenCmd
        Dim _nuevaLongitud As Integer
        ' Picks the base width of the description column from mNumRenCmd: 300 for 6, 218 for 8 and
        ' 169 otherwise.
        Select Case mNumRenCmd
            Case 5, 10
                _nuevaLongitud = 169
            Case 6
                _nuevaLongitud = 300
            Case 8
                _nuevaLongitud = 218
            Case Else
                _nuevaLongitud = 169
        End Select

        ' Formatear las columnas
        For Each col As DataGridViewColumn In dgView.Columns
            ' Ocultar columnas no necesarias
            If col.HeaderText <> "aCan2" And col.HeaderText <> "aNomL" Then
                ' Only the columns whose header text is aCan2 or aNomL stay visible. They are
                ' matched by HeaderText, even though headers are hidden.
                col.Visible = False
            End If

            ' Ajustar alineación de las columnas
            If col.HeaderText = "aCan2" Then
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            ' Ajustar el orden de las columnas
            If col.HeaderText = "aCan2" Then
                col.DisplayIndex = 0
            End If

            If col.HeaderText = "aNomL" Then
                col.DisplayIndex = 2
            End If

            ' Ajustar el ancho de las columnas
            If col.HeaderText = "aCan2" Then
                col.Width = CInt(27 * mWidthRatio)
            End If
            If col.HeaderText = "aNomL" Then
                ' The base width is scaled by mWidthRatio; 218 × 1.25 = 272.5, which CInt rounds
                ' to the even value 272.
                col.Width = CInt(_nuevaLongitud * mWidthRatio)
            End If
        Next

        ' Configuración de comportamiento de las filas y barras de desplazamiento
        dgView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' Together with wrapping, this lets rows grow past the 36-pixel template height when a
        ' description needs more lines.
        dgView.ScrollBars = ScrollBars.Vertical

        ' Limpiar cualquier selección en el DataGridView
        dgView.ClearSelection()
    End Sub
    ''' <summary>
    ''' A finished data binding clears the selection unless a Dgv_Up or Dgv_Down move is under way,
    ''' so a rebind during a move keeps the chosen row.
    ''' </summary>
    Private Sub Limpiar_Seleccion(ByVal dgvId As Integer)
        If bolUpDown = False Then
            dgv(dgvId).ClearSelection()
        End If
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
    Private Sub DataGridView6_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView6.DataBindingComplete
        Limpiar_Seleccion(6)
    End Sub

    ' Método de formateo para las celdas
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView4.CellFormatting, DataGridView3.CellFormatting, DataGridView5.CellFormatting, DataGridView2.CellFormatting, DataGridView6.CellFormatting, DataGridView1.CellFormatting
        ' Trims each cell value and sets the row font to bold, adding italic on any page other
        ' than 1. The grid is matched by reference in DataGridViewList, which AddDataGridViews
        ' fills; a grid missing from that list gets no font change.
        Dim dgView As DataGridView = TryCast(sender, DataGridView)
        If dgView IsNot Nothing Then
            Dim tmpStyle As FontStyle = FontStyle.Bold
            If page <> 1 Then
                tmpStyle = tmpStyle Or FontStyle.Italic
            End If
            If e.Value IsNot Nothing Then
                e.Value = e.Value.ToString().Trim()
            End If
            ' Aquí se ajusta el tamaño de la letra
            For Each grid As DataGridView In DataGridViewList
                If dgView Is grid Then
                    grid.Rows(e.RowIndex).DefaultCellStyle.Font = New Drawing.Font("Microsoft Sans Serif", (fontSize * mHeightRatio), tmpStyle)
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves forward to the next window of six entries. totalPages is the count divided by 6 and
    ''' rounded up, so 14 entries give 3 pages; on the last page it wraps to page 1 through
    ''' Regresa_Pagina1.
    ''' </summary>
    Private Sub Cambia_Pagina()
        Dim intCuantosCmd As Integer = davCdx.Count
        Dim totalPages As Integer = CInt(Math.Ceiling(intCuantosCmd / 6))

        If page >= totalPages Then
            Regresa_Pagina1()
            Exit Sub
        End If

        ' Stops when no entries lie beyond the next window. With 12 entries and intPriCmd = 6, 12
        ' <= 12 holds, so the page stays.
        If intCuantosCmd <= 6 Or intCuantosCmd <= intPriCmd + 6 Then Exit Sub

        bolCambiandoPagina = True
        Timer2.Enabled = False
        ' The normal interval is saved only when leaving page 1, so later page turns cannot
        ' overwrite it with the page interval.
        If page = 1 Then mTimer2IntervalTemp = mTimer2Interval
        mTimer2Interval = mHomePageInterval

        ' Timer2 is turned off, intK2 is reset and the timer is turned back on with the new
        ' interval.
        intK2 = 0
        Timer2.Enabled = True

        bolExtraCmd = True
        intPriCmd += 6
        page += 1

        btnPag.Text = "Pag " & page

        Try
            ' Pages after the first use this button image with black text. If it cannot be loaded,
            ' the page-1 image is tried instead.
            Poner_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"))
            btnPag.ForeColor = Color.Black
        Catch ex As Exception
            ' The fallback image is also read from disk. If it is missing too, the error is
            ' logged and the page change goes on.
            Try
                Poner_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try
        End Try

        ' Logging happens only when the debug marker file exists on the current drive. pTemp holds
        ' the previous page, so a log line reads " Cambia pagina: 01 a pagina: 02".
        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0"c) & " a pagina: " & page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        ' intNumCmd is reset, the grids are cleared and then refilled for the new window, and
        ' command buttons 1 to 6 turn italic.
        intNumCmd = 0
        Limpiar_Grids()
        Exhibir_Comandas()

        For intB As Integer = 1 To 6
            SetFontStyle(intB, True)
        Next intB

        bolCambiandoPagina = False

        ' Recorded after the refill so the next log line shows this page as its starting point.
        pTemp = page
    End Sub

    ''' <summary>
    ''' Returns to the first window of six entries. It is a no-op on page 1 and undoes what
    ''' Cambia_Pagina changed: the offset, the extra-page flag, the timer interval, the button image
    ''' and the italic style.
    ''' </summary>
    Private Sub Regresa_Pagina1()
        If page = 1 Then Exit Sub

        bolCambiandoPagina = True

        intPriCmd = 0
        intNumCmd = 0
        page = 1
        ' bolPriVez is True only while Exhibir_Comandas refills the grids here.
        bolPriVez = True

        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0"c) & " a pagina: " & page.ToString.PadLeft(2, "0"c)
            Grabar_ErrLog(strMsgLog)
        End If

        Limpiar_Grids()
        Exhibir_Comandas()
        bolPriVez = False

        ' Restores the refresh interval saved when the form left page 1.
        mTimer2Interval = mTimer2IntervalTemp

        bolExtraCmd = False

        btnPag.Text = "Pag " & page

        Try
            Poner_Imagen(btnPag, Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png"))
            btnPag.ForeColor = Color.White
        Catch ex As Exception
            strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try

        For intB As Integer = 1 To 6
            SetFontStyle(intB, False)
        Next intB

        bolCambiandoPagina = False
    End Sub
    Private Sub Limpiar_Grids()
        ' Sets intCve to -1 before calling Exhibe_Comanda for each of the six grids.
        intCve = -1
        For intA As Integer = 1 To 6
            Exhibe_Comanda(intA)
        Next
    End Sub

#Region "   Intervalo de refresco "

    ' Evento: Cuando se cambia el valor del NumericUpDown para que las comandas se refresquen
    Private Sub Cambiar_Intervalo_Act()
        ' Ignored until bolLoad is True. It then saves the new refresh interval together with the
        ' other two settings.
        If bolLoad = False Then Exit Sub
        mTimer2Interval = NudRefresh.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

#End Region

#Region "   Intervalo de cambio de la pagina 1 "

    ' Evento: Cuando se cambia el valor del NumericUpDown para que la pagina 1 cambie a las otras
    Private Sub Cambiar_Intervalo_Pagina1()
        ' Same pattern as the refresh interval: after load, it stores and saves the page-1
        ' interval that Cambia_Pagina uses for Timer2 on later pages.
        If bolLoad = False Then Exit Sub
        mHomePageInterval = NudPage.Value
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
    End Sub

#End Region

    Private Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        Muestra_Conf()
    End Sub

#Region "   Asignado el estilo de letra italic al botón definido por su índice   "
    ' Asignado el estilo de letra italic al botón definido por su índice
    Sub SetFontStyle(ByVal intB As Integer, Optional ByVal italics As Boolean = False)
        ' Mid is 1-based, so this tests character 126 of mVecPdv. When it is "1", btnFontSize is
        ' set to 9 and keeps that value for later calls.
        If Mid(mVecPdv, 126, 1) = "1" Then
            btnFontSize = 9
        End If
        If italics Then
            btnCmd(intB).Font = New System.Drawing.Font("Roboto", btnFontSize * mHeightRatio, CType((System.Drawing.FontStyle.Bold Or FontStyle.Italic), System.Drawing.FontStyle))
        Else
            btnCmd(intB).Font = New System.Drawing.Font("Roboto", btnFontSize * mHeightRatio, System.Drawing.FontStyle.Bold)
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Walks the control tree recursively and adds each DataGridView whose name starts with
    ''' "datagridview", ignoring case. The children of a DataGridView are not searched, because the
    ''' grid test comes before the HasChildren test.
    ''' </summary>
    Private Sub AddDataGridViews(container As Control)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is DataGridView Then
                ' Solo agrega DataGridView con nombre que empieza por "DataGridView"
                If ctrl.Name.ToLower.StartsWith("datagridview") Then
                    DataGridViewList.Add(CType(ctrl, DataGridView))
                End If
            ElseIf ctrl.HasChildren Then
                AddDataGridViews(ctrl)
            End If
        Next
    End Sub

End Class
