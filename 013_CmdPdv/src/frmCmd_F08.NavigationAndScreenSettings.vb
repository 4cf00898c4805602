' Drives navigation and display settings for a form that shows orders in up to eight grids.
' On-screen buttons, grid clicks and raw keyboard commands all move a selection, flip pages or
' toggle the settings panel. Raw key presses between "{" and "}" are collected into a command
' string, and ProcesaComando runs it only when its first field matches mImp. Up/down moves share
' intSelectedRow and set bolUpDown, so the DataBindingComplete handlers leave the new selection
' alone. Font size and the two timer intervals are written to mCfgFilePath as three lines, and
' Leer_Conf_Local reads them back in the same order.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Data.SqlClient
Imports PdvEvents.KeyboardHook

Partial Public Class frmCmd_F08
    Inherits System.Windows.Forms.Form

#Region "Botones"

    ''' <summary>
    ''' While the settings panel is open, "down" lowers the font size instead of moving a selection.
    ''' In recall mode it moves through DataGrid11 or DataGrid12, chosen by bolPage. Otherwise it
    ''' moves within grid intBtnX, but only when btnBumpYellow(intBtnX) is true.
    ''' </summary>
    Private Sub btn_Down()
        'Abajo
        If GroupBox1.Visible Then
            ' The Minimum guard keeps the value in range. Changing Value raises
            ' NudFont_ValueChanged, which applies the font and saves the settings.
            If NudFont.Value > NudFont.Minimum Then NudFont.Value -= 1
        Else
            Select Case bolRecall
                Case True
                    Select Case bolPage
                        Case False
                            Dim iTotal As Integer = DataGrid11.BindingContext(DataGrid11.DataSource, DataGrid11.DataMember).Count
                            intSelectedRow += 1
                            ' Clamps to the last bound row. Example: with 5 rows, intSelectedRow 4
                            ' becomes 5 and is clamped back to 4, so the last row stays selected.
                            If intSelectedRow > iTotal - 1 Then intSelectedRow = iTotal - 1
                            Try
                                If DataGrid11.VisibleRowCount > 0 Then
                                    ' The old row is unselected before CurrentRowIndex moves, so
                                    ' only one row stays highlighted.
                                    DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                    DataGrid11.CurrentRowIndex = intSelectedRow
                                    DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                    ' Only the page-1 grid updates intCve from davCtas and redraws
                                    ' the note with Exhibe_Nota. The DataGrid12 branch below
                                    ' changes only the highlight.
                                    intCve = davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim
                                    Exhibe_Nota()
                                End If
                            Catch ex As Exception
                            End Try
                        Case True
                            Dim iTotal As Integer = DataGrid12.BindingContext(DataGrid12.DataSource, DataGrid12.DataMember).Count
                            intSelectedRow2 += 1
                            If intSelectedRow2 > iTotal - 1 Then intSelectedRow2 = iTotal - 1
                            Try
                                If DataGrid12.VisibleRowCount > 0 Then
                                    DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                    DataGrid12.CurrentRowIndex = intSelectedRow2
                                    DataGrid12.Select(DataGrid12.CurrentRowIndex)
                                End If
                            Catch ex As Exception
                            End Try
                    End Select
                Case False
                    ' This early return also skips the LblImp.Focus call at the end.
                    If Not btnBumpYellow(intBtnX) Then Return
                    Dgv_Down(intBtnX)
            End Select
        End If
        LblImp.Focus()
    End Sub


    ''' <summary>
    ''' Moves the shared intSelectedRow up one row in grid dgvId, stopping at 0. bolUpDown stays
    ''' true for the whole move, so Limpiar_Seleccion ignores any DataBindingComplete raised
    ''' meanwhile. Any exception is swallowed, and the flag is then cleared.
    ''' </summary>
    Public Sub Dgv_Up(dgvId As Integer)
        bolUpDown = True

        Try

            If dgv(dgvId).RowCount > 0 Then
                ' A grid with a White background is not navigated. The flag is cleared here
                ' because the Return skips the reset at the end.
                If dgv(dgvId).BackgroundColor = Color.White Then bolUpDown = False : Return
                intSelectedRow -= 1
                If intSelectedRow < 0 Then
                    intSelectedRow = 0
                End If

                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(intSelectedRow).Selected = True

                ' Setting CurrentCell to column 7 can scroll sideways. The horizontal offset is
                ' saved here and restored after the vertical adjustment.
                Dim currentHorizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(intSelectedRow).Cells(7)

                ' Scrolls only when the row lies outside the visible window, then puts it about
                ' half a screen below the top. Example: 10 rows shown and row 25 selected gives
                ' first row 20; row 3 gives Max(0, -2) = 0.
                If intSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse
                        intSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - (dgv(dgvId).DisplayedRowCount(False) \ 2))
                End If
                dgv(dgvId).HorizontalScrollingOffset = currentHorizontalOffset

            End If

        Catch ex As Exception
        End Try

        bolUpDown = False
    End Sub

    ''' <summary>
    ''' Mirror of Dgv_Up. The limit comes from the binding manager's count, and the same bolUpDown
    ''' bracketing, White-background exit and scroll-restore steps apply.
    ''' </summary>
    Public Sub Dgv_Down(dgvId As Integer)
        bolUpDown = True

        Try
            If dgv(dgvId).RowCount > 0 Then
                If dgv(dgvId).BackgroundColor = Color.White Then bolUpDown = False : Exit Sub
                Dim iTotal As Integer = dgv(dgvId).BindingContext(dgv(dgvId).DataSource, dgv(dgvId).DataMember).Count
                Dim newIntSelectedRow As Integer = intSelectedRow + 1
                ' Example: with 6 bound items and intSelectedRow 5, the candidate 6 is clamped to
                ' 5 and the selection stays on the last row.
                If newIntSelectedRow > iTotal - 1 Then newIntSelectedRow = iTotal - 1
                intSelectedRow = newIntSelectedRow

                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(newIntSelectedRow).Selected = True
                Dim currentHorizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(newIntSelectedRow).Cells(7)

                If newIntSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse
                        newIntSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, newIntSelectedRow - (dgv(dgvId).DisplayedRowCount(False) \ 2))
                End If
                dgv(dgvId).HorizontalScrollingOffset = currentHorizontalOffset
            End If
        Catch ex As Exception
        End Try

        bolUpDown = False
    End Sub

    ''' <summary>
    ''' Clears the selection in grids 1 to 8 and skips any without a DataSource. Each grid has its
    ''' own Try, so one failure doesn't stop the rest.
    ''' </summary>
    Private Sub Eliminar_Selected()
        For i = 1 To 8
            If IsNothing(dgv(i).DataSource) Then
                Continue For
            Else
                Dim iTotal As Integer = dgv(i).BindingContext(dgv(i).DataSource, dgv(i).DataMember).Count
                Try
                    dgv(i).ClearSelection()
                Catch ex As Exception
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Does nothing while the settings panel is visible. With bolCmd set, it toggles between the
    ''' two pages of DataGrid11/DataGrid12. Otherwise it hands paging of the eight grids to
    ''' Cambia_Pagina.
    ''' </summary>
    Private Sub btn_Page()
        If GroupBox1.Visible Then Return
        Select Case bolCmd
            Case True
                Select Case bolPage
                    Case False
                        bolPage = True
                        btnPag.Text = "Pag 2"
                        ' Entering page 2 starts its selection at row 0. Leaving it unselects the
                        ' current row, but intSelectedRow2 is reset only here.
                        intSelectedRow2 = 0

                        Try
                            DataGrid12.CurrentRowIndex = 0
                            DataGrid12.Select(DataGrid12.CurrentRowIndex)
                        Catch ex As Exception
                        End Try

                    Case True
                        bolPage = False
                        btnPag.Text = "Pag 1"
                        DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                End Select
            Case False
                '1 a 2
                Cambia_Pagina()
        End Select
        LblImp.Focus()
    End Sub

    ''' <summary>
    ''' Sets bolCmd before calling btn_Consultar, so later btn_Page calls take the
    ''' DataGrid11/DataGrid12 toggle branch.
    ''' </summary>
    Private Sub Borra_Consultar()

        bolCmd = True

        btn_Consultar()
    End Sub


    ''' <summary>
    ''' Grid n's click selects index n through Sel_Dgv. Button1 to Button8 and keyboard digits 0 to
    ''' 7 map to the same indexes.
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

    Private Sub DataGridView7_Click(sender As Object, e As EventArgs) Handles DataGridView7.Click
        Sel_Dgv(7)
    End Sub

    Private Sub DataGridView8_Click(sender As Object, e As EventArgs) Handles DataGridView8.Click
        Sel_Dgv(8)
    End Sub

    Private Sub btnPag_Click(sender As Object, e As EventArgs) Handles btnPag.Click
        btn_Page()
    End Sub

    Private Sub btnDow_Click(sender As Object, e As EventArgs) Handles btnDow.Click
        btn_Down()
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        btn_Up()
    End Sub

#End Region

    ''' <summary>
    ''' Marks every raw key as handled and turns it into a string. Top-row and numpad digits become
    ''' the digit, 219/220/221 become "{", "|", "}", 186 becomes ";", and 160 and 16 become empty.
    ''' Any other key keeps its VKeyName. The string then feeds the command-capture state below.
    ''' </summary>
    Private Sub OnKeyPressed(sender As Object, e As RawInput_dll.RawInputEventArg)
        'Declare a variable to store the pressed key object
        e.KeyPressEvent.Handled = True

        'Get the actual key code name as detected by Raw Input
        Dim strKey As String = e.KeyPressEvent.VKeyName
        Dim testKey As Integer = 0
        'Here we test the pressed number location key or altGr row on the board by the name given to the key
        'this is because if won't be handled if they are handled by key codes so here we simply adjust we convert the location name code to a usable number
        'also the numpad numbers has to be converted into their coresponding numbers

        If GroupBox1.Visible AndAlso e.KeyPressEvent.VKey = Keys.Escape Then
            ' Escape closes the open panel, then still goes through capture below and is appended
            ' if a capture is open.
            Muestra_Conf()
        End If

        If e.KeyPressEvent.VKey >= 48 AndAlso e.KeyPressEvent.VKey <= 57 Then
            ' Example: top-row VKey 53 gives 53 - 48 = 5, and numpad VKey 101 gives 101 - 96 = 5.
            ' Both become "5".
            testKey = e.KeyPressEvent.VKey - 48
            strKey = testKey.ToString
        ElseIf e.KeyPressEvent.VKey >= 96 AndAlso e.KeyPressEvent.VKey <= 105 Then
            testKey = e.KeyPressEvent.VKey - 96
            strKey = testKey.ToString
        ElseIf e.KeyPressEvent.VKey = 220 Then
            strKey = "|"
        ElseIf e.KeyPressEvent.VKey = 186 Then
            strKey = ";"

        ElseIf e.KeyPressEvent.VKey = 186 Then
            strKey = ";"

        ElseIf e.KeyPressEvent.VKey = 219 Then
            strKey = "{"
        ElseIf e.KeyPressEvent.VKey = 220 Then
            strKey = "|"
        ElseIf e.KeyPressEvent.VKey = 221 Then
            strKey = "}"
        ElseIf e.KeyPressEvent.VKey = 160 Then
            ' Blanking these codes means pressing them inside a command adds nothing to the
            ' buffer.
            strKey = String.Empty

        ElseIf e.KeyPressEvent.VKey = 16 Then
            strKey = String.Empty
        Else
            strKey = strKey

        End If

        ' A "{" starts a capture only when none is open; inside a capture it falls to the append
        ' branch. A "}" outside a capture is ignored. Example: keys {, 3, ;, 5, } build "3;5" and
        ' then dispatch it.
        If strKey = "{" AndAlso Not capturandoComando Then
            ' Comienza a capturar el comando
            capturandoComando = True
            nuevoComando = False
            comandoActual = String.Empty
            teclaProcesada = True
        ElseIf strKey = "}" AndAlso capturandoComando Then
            ' Finaliza la captura del comando
            capturandoComando = False
            nuevoComando = True
            teclaProcesada = True
        ElseIf capturandoComando Then
            ' Añade la tecla al comando actual
            comandoActual &= strKey
            teclaProcesada = True
        End If

        ' Procesa el comando si es uno nuevo
        If nuevoComando Then
            ' The flag is cleared before dispatch so each command runs once. comandoActual is kept
            ' until the next "{" clears it.
            nuevoComando = False
            ProcesaComando(comandoActual)
        End If

    End Sub

    Sub ProcesaComando(comando As String)
        ' The text before the first ";" must equal mImp exactly. Only then is a second field read,
        ' and a matching command without a ";" is ignored.
        Dim strImpCmd As String = comando.Split(";")(0)

        If mImp = strImpCmd AndAlso comando.Split(";").Length >= 2 Then
            ' The action is lower-cased, so "B" and "b" both clear. Fields after the second are
            ' ignored. Example: with mImp "3", "3;B;x" calls btn_Borrar.
            Dim strAccion As String = comando.Split(";")(1).ToLower()
            Select Case strAccion
                ' Digits 0 to 9 select grid index digit + 1, so "0" selects 1 and "9" selects 10.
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
                    'Borrar
                    btn_Borrar()
                Case "r"
                    'Consultar
                    btn_Consultar()
                ' "s" matches but runs nothing, the same as an unrecognised action.
                Case "s"
                Case "p"
                    'Página
                    btn_Page()
                Case "u"
                    'Arriba
                    btn_Up()
                Case "d"
                    'Abajo
                    btn_Down()
                Case "w"
                    'Configuracion
                    Muestra_Conf()
                Case Else
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Every change to the refresh spinner, including the one Muestra_Conf makes when it opens the
    ''' panel, calls Cambiar_Intervalo_Act.
    ''' </summary>
    Private Sub NudRefresh_ValueChanged(sender As Object, e As EventArgs) Handles NudRefresh.ValueChanged
        Cambiar_Intervalo_Act()

    End Sub

    ''' <summary>
    ''' Looks for the first screen exactly 800x600 when mPantalla is 2, otherwise one exactly
    ''' 1024x768, and centres the form on it. If no screen has that size, the form's position is
    ''' left unchanged.
    ''' </summary>
    Private Sub Pantalla()
        If mPantalla = 2 Then
            Dim targetScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(scr) scr.Bounds.Width = 800 AndAlso scr.Bounds.Height = 600)
            If targetScreen IsNot Nothing Then
                ' Establece la posición inicial del formulario en la pantalla de 800x600
                Dim formLocation As Point = targetScreen.Bounds.Location
                ' Centra el formulario en la pantalla deseada
                Dim xOffset As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                ' "/" gives a Double, which is rounded to even on conversion to Integer. Example:
                ' a 1024-wide screen and an 799-wide form give 112.5, stored as 112.
                Dim yOffset As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                formLocation.Offset(xOffset, yOffset)
                ' Establece la ubicación del formulario
                Me.StartPosition = FormStartPosition.Manual

                Me.Location = formLocation

            End If
        Else
            Dim targetScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(scr) scr.Bounds.Width = 1024 AndAlso scr.Bounds.Height = 768)
            If targetScreen IsNot Nothing Then
                ' Establece la posición inicial del formulario en la pantalla de 1024x768
                Dim formLocation As Point = targetScreen.Bounds.Location
                ' Centra el formulario en la pantalla deseada
                Dim xOffset As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                Dim yOffset As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                formLocation.Offset(xOffset, yOffset)

                ' Establece la ubicación del formulario
                Me.StartPosition = FormStartPosition.Manual

                Me.Location = formLocation

            End If
        End If

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Sel_Dgv(1)
    End Sub


    ''' <summary>
    ''' Every change to the page spinner, including the one Muestra_Conf makes, calls
    ''' Cambiar_Intervalo_Pagina1.
    ''' </summary>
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

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Sel_Dgv(7)

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Sel_Dgv(8)

    End Sub

    Private Sub LblImp_DoubleClick(sender As Object, e As EventArgs) Handles LblImp.DoubleClick
        Muestra_Conf()

    End Sub

    ''' <summary>
    ''' Works only on page 1. Opening copies the current settings into the three spinners before the
    ''' panel is shown. Each assignment raises that spinner's ValueChanged handler, so the stored
    ''' values must lie within the spinners' Minimum/Maximum, or NumericUpDown throws.
    ''' </summary>
    Private Sub Muestra_Conf()
        If page > 1 Then Return
        If GroupBox1.Visible Then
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
    ''' Does nothing until bolLoad is set. Otherwise it saves all three settings and rebuilds the
    ''' bold font for grids 1 to 8 at fontSize * mHeightRatio. Example: 12 * 1.25 = 15 points.
    ''' </summary>
    Public Sub Cambiar_Tamaño_Letra()
        If Not bolLoad Then Return
        fontSize = NudFont.Value

        ' Saving comes before the dgv check, so the setting is kept even when the grids don't
        ' exist yet.
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)

        If IsNothing(dgv) Then Return

        For i = 1 To 8
            dgv(i).Font = New Font("Microsoft Sans Serif", fontSize * mHeightRatio, FontStyle.Bold)
        Next

    End Sub

    ''' <summary>
    ''' Creates a folder under the current drive (the first two characters of CurDir). It then
    ''' overwrites mCfgFilePath with font size, refresh interval and page-1 interval, one per line,
    ''' the order Leer_Conf_Local reads. Failures are logged, not rethrown.
    ''' </summary>
    Public Sub Guarda_Conf_Local(fSize As Integer, actInt As Integer, pag1Int As Integer)
        Try
            System.IO.Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv")

            ' False overwrites rather than appends, so the file always holds exactly these three
            ' lines.
            Using writer As New IO.StreamWriter(mCfgFilePath, False, System.Text.Encoding.UTF8)
                writer.WriteLine(fSize)
                writer.WriteLine(actInt)
                writer.WriteLine(pag1Int)
            End Using

            ' Synced from the field mTimer2Interval, not from the actInt argument.
            mTimer2IntervalTemp = mTimer2Interval

        Catch ex As Exception

            strMsgLog = "ERROR F10 Guardar Configuracion Local - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        End Try
    End Sub

    ''' <summary>
    ''' A missing file leaves all fields unchanged. Missing lines fall back to 12, 5 and 30.
    ''' Example: a file holding only "14" gives font 14, refresh 5 and page interval 30.
    ''' </summary>
    Private Sub Leer_Conf_Local()

        Try
            If IO.File.Exists(mCfgFilePath) Then
                Dim localConfiguration As New List(Of String)
                Using reader As New StreamReader(mCfgFilePath)
                    While Not reader.EndOfStream
                        localConfiguration.Add(reader.ReadLine())
                    End While
                End Using

                If localConfiguration.Count >= 1 Then
                    ' Lines are converted implicitly. A non-numeric line throws, and the silent
                    ' Catch leaves that field and all later ones at their previous values.
                    fontSize = localConfiguration(0)
                Else
                    fontSize = 12
                End If

                If localConfiguration.Count >= 2 Then
                    mTimer2Interval = localConfiguration(1)
                Else
                    mTimer2Interval = 5
                End If

                If localConfiguration.Count >= 3 Then
                    mHomePageInterval = localConfiguration(2)
                Else
                    mHomePageInterval = 30
                End If

                mTimer2IntervalTemp = mTimer2Interval

            End If
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Gives a grid a fixed read-only, full-row, borderless layout with wrapped text. It shows only
    ''' the aCan2 and aNomL columns, scaled by mWidthRatio, and leaves the grid with no selection.
    ''' </summary>
    Sub FormatDataGridView(dgView As DataGridView, Optional initial As Boolean = False)

        If IsNothing(dgView) Then Exit Sub

        dgView.Font = New Font("Microsoft Sans Serif", fontSize * mHeightRatio, FontStyle.Bold)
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

        Dim oddRowCellStyle As New DataGridViewCellStyle With {.BackColor = Color.LightGray}
        Dim evenRowCellStyle As New DataGridViewCellStyle With {.BackColor = Color.White}

        ' The name's first 12 characters ("DataGridView") are dropped and the rest becomes the
        ' grid number. Example: "DataGridView3" gives 3. A name without a numeric suffix throws
        ' here.
        Dim index As Integer = dgView.Name.Remove(0, 12)

        ' Even-numbered grids start with light gray rows and odd ones with white, so neighbouring
        ' grids don't begin with the same stripe.
        If index Mod 2 = 0 Then
            dgView.RowsDefaultCellStyle = oddRowCellStyle
            dgView.AlternatingRowsDefaultCellStyle = evenRowCellStyle
        Else
            dgView.RowsDefaultCellStyle = evenRowCellStyle
            dgView.AlternatingRowsDefaultCellStyle = oddRowCellStyle
        End If

        If initial Then
            dgView.BackgroundColor = Color.White

        End If

        ' The background ends up White whatever initial is, so Dgv_Up/Dgv_Down skip the grid until
        ' its colour is changed elsewhere.
        dgView.BackgroundColor = Color.White

        If dgView.BackgroundColor = Color.White Then
            dgView.BackgroundColor = Color.White
        End If

        If dgView.BackgroundColor = Color.Yellow Then
            dgView.BackgroundColor = Color.Yellow

        End If
        dgView.DefaultCellStyle.SelectionBackColor = Color.LightBlue
        dgView.DefaultCellStyle.SelectionForeColor = Color.Black

        Dim lCol As Integer

        Select Case 8
            Case 5, 10
                lCol = 169
            Case 6
                lCol = 300
            Case 8
                lCol = 218
            Case Else
                lCol = 169
        End Select

        For Each columna As DataGridViewColumn In dgView.Columns
            ' Any column whose header text is neither aCan2 nor aNomL is hidden.
            If columna.HeaderText <> "aCan2" And columna.HeaderText <> "aNomL" Then columna.Visible = False
            If columna.HeaderText = "aCan2" Then columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            If columna.HeaderText = "aCan2" Then columna.DisplayIndex = 0
            If columna.HeaderText = "aNomL" Then columna.DisplayIndex = 2

            ' Base widths are multiplied and rounded to even. Example: with ratio 1.5, aCan2 gets
            ' 40.5 stored as 40, and aNomL gets 218 * 1.5 = 327.
            If columna.HeaderText = "aCan2" Then columna.Width = 27 * mWidthRatio
            If columna.HeaderText = "aNomL" Then columna.Width = lCol * mWidthRatio

        Next

        ' Rows grow to fit wrapped text, so the template height of 36 is only a starting height.
        dgView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        dgView.ScrollBars = ScrollBars.Vertical
        dgView.ClearSelection()
    End Sub

    ''' <summary>
    ''' Skipped while bolUpDown is set, so rebinding during navigation doesn't wipe the row just
    ''' selected.
    ''' </summary>
    Private Sub Limpiar_Seleccion(dgvId As Integer)
        If Not bolUpDown Then
            dgv(dgvId).ClearSelection()
        End If

    End Sub

    Private Sub DataGridView1_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        'Limpiar la selección después de que se haya completado la enlace de datos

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

    Private Sub DataGridView7_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView7.DataBindingComplete
        Limpiar_Seleccion(7)
    End Sub

    Private Sub DataGridView8_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView8.DataBindingComplete
        Limpiar_Seleccion(8)
    End Sub

    ''' <summary>
    ''' Trims each displayed value and sets the row's font to bold, adding italic on pages other
    ''' than 1. The font is applied only when the sender is in DataGridViewList.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView8.CellFormatting, DataGridView7.CellFormatting, DataGridView6.CellFormatting, DataGridView5.CellFormatting, DataGridView4.CellFormatting, DataGridView3.CellFormatting, DataGridView2.CellFormatting, DataGridView1.CellFormatting
        Dim dgView = TryCast(sender, DataGridView)
        If dgView IsNot Nothing Then
            Dim cellFontStyle As FontStyle = FontStyle.Bold
            If page <> 1 Then
                cellFontStyle = cellFontStyle Or FontStyle.Italic
            End If
            If e.Value IsNot Nothing Then
                e.Value = e.Value.ToString.Trim
            End If
            For Each dg In DataGridViewList
                If dgView Is dg Then
                    dg.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", fontSize * mHeightRatio, cellFontStyle)
                    Exit Sub
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Moves forward by eight entries of davCdx. Example: 20 entries give Ceiling(2.5) = 3 pages,
    ''' so intPriCmd goes 0 to 8 to 16, and a fourth call hits page &gt;= 3 and returns to page 1.
    ''' </summary>
    Private Sub Cambia_Pagina()
        Dim intQuery As Integer = davCdx.Count
        Dim intPages As Integer = Math.Ceiling(intQuery / 8)

        If page >= intPages Then
            Regresa_Pagina1()
            Return
        End If
        ' Leaves everything unchanged when the remaining entries already fit, for example 8 or
        ' fewer in total.
        If intQuery <= 8 Or intQuery <= intPriCmd + 8 Then Exit Sub
        bolCambiandoPagina = True
        ' The timer is stopped while its interval is switched to the page interval, then restarted
        ' with counter intK2 at 0. Leaving page 1 first saves the normal interval in
        ' mTimer2IntervalTemp.
        Timer2.Enabled = False
        If page = 1 Then
            mTimer2IntervalTemp = mTimer2Interval
        End If

        mTimer2Interval = mHomePageInterval
        intK2 = 0
        Timer2.Enabled = True
        bolExtraCmd = True
        intPriCmd += 8
        page += 1
        btnPag.Text = "Pag " & page

        Try
            ' If the C10 image fails to load, C17 is used instead. A failure loading C17 is
            ' logged and the page change goes on.
            Cambia_Imagen_Pag(Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"))
            btnPag.ForeColor = Color.Black
        Catch ex As Exception
            Try
                Cambia_Imagen_Pag(Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try
        End Try

        ' Logs only when the marker file exists. It records previous and new page zero-padded,
        ' such as "01" to "02", using pTemp from the last change.
        If IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = " Cambia pagina: " + pTemp.ToString.PadLeft(2, "0") + " a pagina: " + page.ToString.PadLeft(2, "0")
            Grabar_ErrLog(strMsgLog)
        End If

        Try
            Cambia_Imagen_Pag(Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"))
            btnPag.ForeColor = Color.Black
        Catch ex As Exception
            Try
                Cambia_Imagen_Pag(Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC17.png"))
            Catch ex2 As Exception
                strMsgLog = "ERROR F10 Imagen Boton Pagina - " & ex2.Message.ToString
                Grabar_ErrLog(strMsgLog)
            End Try

        End Try
        ' Resets the command counter and clears the grids before Exhibir_Comandas refills them.
        ' bolCambiandoPagina stays true for this whole redraw.
        intNumCmd = 0

        Limpiar_Grids()
        Exhibir_Comandas()
        bolCambiandoPagina = False


        For i = 1 To 8
            SetFontStyle(i, True)
        Next
        ' pTemp keeps this page for the next debug log line.
        pTemp = page

    End Sub

    ''' <summary>
    ''' Replaces the page button image and disposes the previous one unless it is the same object.
    ''' This releases the file lock that Image.FromFile holds on every load.
    ''' </summary>
    Private Sub Cambia_Imagen_Pag(img As Image)
        Dim old As Image = btnPag.BackgroundImage
        btnPag.BackgroundImage = img
        If old IsNot Nothing AndAlso old IsNot img Then old.Dispose()
    End Sub


End Class
