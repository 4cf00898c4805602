' Handles navigation for this form: moving the selected row up or down in the account grids or in
' the two recall grids, switching pages, and choosing a grid from buttons, grid clicks or scanner
' commands. It also shows a settings panel whose font size and intervals are saved to, and read
' back from, a three-line local file. Keyboard input arrives through RawInput as OnKeyPressed
' events. Characters between "{" and "}" are collected and handed to ProcesaComando, which calls
' the same routines as the on-screen buttons. State is shared through form fields: intSelectedRow
' is the row cursor for both the account grids and DataGrid11, and intSelectedRow2 is the cursor
' for DataGrid12. bolRecall and bolPage choose which grid the arrows move in, and while GroupBox1
' is visible the arrows change the font size instead.
Imports RawInput_dll
Imports System.IO

Partial Public Class frmCmd_F10
    Inherits System.Windows.Forms.Form


    'Paginador

    'Current Page

    'Ejecucion del Temporizador 1
    Private Sub Verifica_Tiempo(Optional intPage As Integer = 1)

        ' For each account view that has rows, the first row's fields are copied into the
        ' form-level fields intBtn, strCta, datFec, strPos and intTip. Each field has its own
        ' fallback if the column is missing or cannot be converted. Views with no rows are skipped
        ' and leave those fields as the previous view set them.
        Dim intCuents As Integer

        For intCuents = 1 To numCtas
            If dav(intCuents).Count > 0 Then

                intBtn = intCuents

                Try
                    strCta = dav(intCuents)(0).Item("aCta")
                Catch ex As Exception
                    strCta = ""
                End Try

                Try
                    datFec = dav(intCuents)(0).Item("aFec")
                Catch ex As Exception
                    datFec = Today
                End Try

                Try
                    strPos = dav(intCuents)(0).Item("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try

                Try
                    intTip = dav(intCuents)(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try

                'datagrid col 5
                Dim intPedCve As Object = dav(intCuents)(0).Item("aCve")
                ' The row filter is a comparison built from the row's aCve, so a key of 15 gives
                ' "aCve = 15". The first matching row of davCdx supplies strEmp and strNomC.
                Dim davVta As New DataView(davCdx.ToTable(), "aCve = " & intPedCve, "", DataViewRowState.CurrentRows)
                Dim dt As DataTable = davVta.ToTable
                ' Both fields are cleared first so that a view with no match in davCdx does not
                ' inherit the previous view's values.
                strEmp = ""
                strNomC = ""
                If dt.Rows.Count > 0 Then
                    Try
                        strEmp = dt.Rows(0)("aEmp")
                    Catch ex As Exception
                        strEmp = ""
                    End Try

                    Try
                        strNomC = dt.Rows(0)("aNomC").TrimEnd
                    Catch ex As Exception
                        strNomC = ""
                    End Try
                End If

                ' Called inside the loop, so each non-empty view gets its own call with the fields
                ' just set.
                Calcula_Tiempo()

            End If
        Next

    End Sub

    'Paginaador
    Private Sub btn_Up()

        ' While the settings panel is open, Up raises the font size by one step, stopping at
        ' NudFont.Maximum. It then returns without moving any row or refocusing LblImp.
        ' Cambiar_Tamaño_Letra is called even when the value was already at the limit.
        If GroupBox1.Visible Then
            If NudFont.Value < NudFont.Maximum Then NudFont.Value += 1
            Cambiar_Tamaño_Letra()
            Exit Sub
        End If

        ' With bolRecall False, Up moves within the account grid numbered intBtnX. With True it
        ' moves within DataGrid11 or DataGrid12, chosen by bolPage.
        Select Case bolRecall
            Case False
                Dgv_Up(intBtnX)

            Case True
                Select Case bolPage
                    Case False
                        ' The cursor is clamped at row 0, so Up on the first row reselects it.
                        ' This is the same intSelectedRow field that Dgv_Up and Dgv_Down move.
                        intSelectedRow -= 1
                        If intSelectedRow < 0 Then
                            intSelectedRow = 0
                        End If
                        Try
                            If DataGrid11.VisibleRowCount > 0 Then
                                DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                DataGrid11.CurrentRowIndex = intSelectedRow
                                DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                ' Selecting a row in DataGrid11 also loads its aCve into intCve
                                ' and calls Exhibe_Nota; moving in DataGrid12 does neither.
                                intCve = davCtas.Item(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                                Exhibe_Nota()
                            End If
                        Catch ex As Exception

                        End Try

                    Case True
                        intSelectedRow2 -= 1
                        If intSelectedRow2 < 0 Then
                            intSelectedRow2 = 0
                        End If
                        Try
                            If DataGrid12.VisibleRowCount > 0 Then
                                DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                DataGrid12.CurrentRowIndex = intSelectedRow2
                                DataGrid12.Select(DataGrid12.CurrentRowIndex)
                            End If
                        Catch ex As Exception

                        End Try
                End Select
        End Select

        LblImp.Focus()

    End Sub
    Private Sub btn_Down()

        Dim intcuenta As Integer

        If GroupBox1.Visible Then
            If NudFont.Value > NudFont.Minimum Then NudFont.Value -= 1
            Cambiar_Tamaño_Letra()
            Exit Sub
        End If

        Select Case bolRecall
            Case False
                ' In account mode, Down is ignored unless btnBumpYellow is True for the current
                ' grid, and in that case LblImp is not refocused either.
                If btnBumpYellow(intBtnX) = False Then
                    Exit Sub
                End If
                Dgv_Down(intBtnX)

            Case True
                Select Case bolPage
                    Case False
                        intcuenta = DataGrid11.BindingContext(DataGrid11.DataSource, DataGrid11.DataMember).Count ' Cantidad de renglones ocupados. Das Lines
                        intSelectedRow += 1
                        ' Example: with 5 bound rows and intSelectedRow at 4, the increment gives
                        ' 5, which is clamped back to 4. With 0 rows the cursor becomes -1, and
                        ' the grid is only touched when VisibleRowCount is above zero.
                        If intSelectedRow > intcuenta - 1 Then
                            intSelectedRow = intcuenta - 1
                        End If
                        Try
                            If DataGrid11.VisibleRowCount > 0 Then
                                DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                DataGrid11.CurrentRowIndex = intSelectedRow
                                DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                intCve = davCtas.Item(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                                Exhibe_Nota()
                            End If
                        Catch ex As Exception

                        End Try

                    Case True

                        intcuenta = DataGrid12.BindingContext(DataGrid12.DataSource, DataGrid12.DataMember).Count ' Cantidad de renglones ocupados. Das Lines
                        intSelectedRow2 += 1
                        If intSelectedRow2 > intcuenta - 1 Then
                            intSelectedRow2 = intcuenta - 1
                        End If
                        Try
                            If DataGrid12.VisibleRowCount > 0 Then
                                DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                DataGrid12.CurrentRowIndex = intSelectedRow2
                                DataGrid12.Select(DataGrid12.CurrentRowIndex)
                            End If
                        Catch ex As Exception

                        End Try

                End Select
        End Select
        LblImp.Focus()
    End Sub
    Sub Dgv_Up(ByVal dgvId As Integer)

        ' bolUpDown stays True for the whole move and is reset on each exit path: the
        ' white-background exit, the normal end, and after a swallowed exception.
        bolUpDown = True

        Try
            ' Verificar si hay filas en el DataGridView
            If dgv(dgvId).RowCount > 0 Then

                ' A grid with a white background is not navigated: the method returns without
                ' changing intSelectedRow or the selection.
                If dgv(dgvId).BackgroundColor = Color.White Then
                    bolUpDown = False
                    Exit Sub
                End If

                ' Subir: Decrementar el índice hasta el primer renglón
                intSelectedRow -= 1
                If intSelectedRow < 0 Then
                    intSelectedRow = 0
                End If

                ' Deseleccionar todas las filas y seleccionar la actual
                dgv(dgvId).ClearSelection()
                ' intSelectedRow is shared across grids, so after switching to another grid the
                ' previous row number is the starting point.
                dgv(dgvId).Rows(intSelectedRow).Selected = True

                ' Guardar el valor del HorizontalScrollingOffset antes de ajustar la celda actual
                Dim savedHorizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset

                ' Mover el foco para resaltar la fila seleccionada
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(intSelectedRow).Cells(7) ' Ajusta el índice de la celda según sea necesario

                ' Si la fila seleccionada está fuera del área visible, desplazar el scroll
                If intSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse intSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    ' \ binds tighter than -, so this is the row minus half the visible count.
                    ' With 10 rows displayed and row 25 selected, the first displayed row becomes
                    ' 20, putting the selection mid-view. Math.Max keeps the result from going
                    ' below 0 near the top.
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - dgv(dgvId).DisplayedRowCount(False) \ 2) ' Centra la fila seleccionada
                End If

                ' Restablecer el valor del HorizontalScrollingOffset después de ajustar la celda actual
                dgv(dgvId).HorizontalScrollingOffset = savedHorizontalOffset

            End If
        Catch ex As Exception
            ' Manejar la excepción, si es necesario
        End Try

        bolUpDown = False

    End Sub
    Sub Dgv_Down(ByVal dgvId As Integer)

        bolUpDown = True

        Try
            ' Verificar si hay filas en el DataGridView
            If dgv(dgvId).RowCount > 0 Then

                If dgv(dgvId).BackgroundColor = Color.White Then
                    bolUpDown = False
                    Exit Sub
                End If

                ' The bound row count comes from the grid's CurrencyManager. newIndex is clamped
                ' to its last index, so Down on the last row reselects it.
                Dim intcuenta As Integer = dgv(dgvId).BindingContext(dgv(dgvId).DataSource, dgv(dgvId).DataMember).Count

                Dim newIndex As Integer = intSelectedRow + 1

                ' Ajustar el nuevo índice si es mayor o igual al número total de filas
                If newIndex > intcuenta - 1 Then
                    newIndex = intcuenta - 1
                End If

                intSelectedRow = newIndex

                ' Deseleccionar todas las filas y seleccionar la actual
                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(newIndex).Selected = True

                ' Guardar el valor del HorizontalScrollingOffset antes de ajustar la celda actual
                Dim savedHorizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset

                ' Mover el foco para resaltar la fila seleccionada
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(newIndex).Cells(7) ' Ajusta el índice de la celda según sea necesario

                ' Si la fila seleccionada está fuera del área visible, desplazar el scroll
                If newIndex < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse newIndex >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, newIndex - dgv(dgvId).DisplayedRowCount(False) \ 2) ' Centra la fila seleccionada
                End If

                ' Restablecer el valor del HorizontalScrollingOffset después de ajustar la celda actual
                dgv(dgvId).HorizontalScrollingOffset = savedHorizontalOffset

            End If
        Catch ex As Exception
            ' Manejar la excepción, si es necesario
        End Try

        bolUpDown = False

    End Sub

    Private Sub Eliminar_Selected()
        Dim strBox As Integer

        ' Clears the selection in each account grid that has been bound and leaves intSelectedRow
        ' as it is. Grids whose DataSource is Nothing are skipped.
        For strBox = 1 To numCtas
            'Skip if Uninitialized
            If IsNothing(dgv(strBox).DataSource) Then
                Continue For
            End If

            Dim intcuenta As Integer = dgv(strBox).BindingContext(dgv(strBox).DataSource, dgv(strBox).DataMember).Count ' Cantidad de renglones ocupados. Das Lines

            Try
                dgv(strBox).ClearSelection()
            Catch ex As Exception

            End Try
        Next
    End Sub
    Private Sub btn_Page()

        ' Paging is disabled while the settings panel is open.
        If GroupBox1.Visible Then Exit Sub

        ' With bolCmd set, the page button toggles between DataGrid11 (Pag 1) and DataGrid12 (Pag
        ' 2) instead of calling Cambia_Pagina. Entering page 2 resets its cursor and selects its
        ' first row. Leaving it only unselects DataGrid12's current row, so DataGrid11's cursor is
        ' kept.
        If bolCmd Then
            Select Case bolPage
                Case False
                    bolPage = True
                    btnPag.Text = "Pag 2"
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
        Else
            Cambia_Pagina()
        End If

        LblImp.Focus()
    End Sub

    Private Sub Borra_Consultar()
        ' Sets bolCmd, the flag btn_Page checks to pick its toggle mode, before calling
        ' btn_Consultar.
        bolCmd = True
        btn_Consultar()
    End Sub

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

    Private Sub DataGridView9_Click(sender As Object, e As EventArgs) Handles DataGridView9.Click

        Sel_Dgv(9)

    End Sub

    Private Sub DataGridView10_Click(sender As Object, e As EventArgs) Handles DataGridView10.Click

        ' The tenth grid selects numCtas rather than a literal 10, the same mapping used by
        ' Button10 and scanner action 9.
        Sel_Dgv(numCtas)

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

    Private Sub OnKeyPressed(sender As Object, e As RawInputEventArg)

        ' if Exit True will not alter system keyboard state.
        e.KeyPressEvent.Handled = True

        Dim intVkey As Integer
        Dim strVkey As String = e.KeyPressEvent.VKeyName
        intVkey = e.KeyPressEvent.VKey

        ' Escape while the settings panel is open closes it through Muestra_Conf. The key still
        ' goes through the mapping below.
        If GroupBox1.Visible Then
            If e.KeyPressEvent.VKey = 27 Then
                Muestra_Conf()
            End If
        End If

        ' Windows virtual-key codes are turned into the characters a command uses. Codes 48-57 and
        ' numpad codes 96-105 become digits, 186 becomes ";", 219 "{", 220 "|" and 221 "}". Shift
        ' (16) and left Shift (160) become empty, so they add nothing to a command. Shift state is
        ' not checked, so the bracket key gives "{" with or without Shift. Other keys keep the
        ' name RawInput reports.
        If intVkey >= 48 AndAlso intVkey <= 57 Then 'if normal number
            Dim intVkeyN As Integer = intVkey - 48
            strVkey = intVkeyN.ToString
        ElseIf intVkey >= 96 AndAlso intVkey <= 105 Then  'if keypad number
            Dim intVkeyN As Integer = intVkey - 96
            strVkey = intVkeyN.ToString
        ElseIf intVkey = 220 Then
            strVkey = "|"
        ElseIf intVkey = 186 Then
            strVkey = ";"
        ElseIf intVkey = 186 Then
            strVkey = ";"
        ElseIf intVkey = 219 Then
            strVkey = "{"
        ElseIf intVkey = 220 Then
            strVkey = "|"
        ElseIf intVkey = 221 Then
            strVkey = "}"
        ElseIf intVkey = 160 Then
            strVkey = String.Empty
        ElseIf intVkey = 16 Then
            strVkey = String.Empty
        Else
            strVkey = strVkey
        End If

        ' A "{" starts capture and clears the buffer, each key while capturing is appended, and
        ' "}" ends capture. Keys outside braces are ignored, and a "{" during capture is appended
        ' like any other key. Example: the keys {, 2, ;, 7, } leave comandoActual as "2;7".
        If strVkey = "{" AndAlso Not capturandoComando Then
            capturandoComando = True
            nuevoComando = False ' Reiniciar la bandera al iniciar un nuevo comando
            comandoActual = String.Empty
            teclaProcesada = True ' Se ha procesado la tecla de inicio de comando
        ElseIf strVkey = "}" AndAlso capturandoComando Then
            capturandoComando = False
            nuevoComando = True ' Marcar un nuevo comando para ser procesado
            teclaProcesada = True ' Se ha procesado la tecla de fin de comando
        ElseIf capturandoComando Then
            comandoActual &= strVkey
            teclaProcesada = True ' Se ha procesado una tecla dentro del comando
        End If

        ' nuevoComando is cleared before dispatch, so each closing brace runs ProcesaComando once
        ' with the captured text.
        If nuevoComando Then
            nuevoComando = False
            ProcesaComando(comandoActual)
        End If

    End Sub

    Public Sub ProcesaComando(comando As String)

        ' A command has the form "<mImp>;<action>", and a command for any other value of mImp is
        ' ignored. A command without a ";" is also ignored. For
        ' example, if mImp is "2", scanning {2;7} selects grid 8.
        If mImp <> comando.Split(";")(0) OrElse comando.Split(";").Length < 2 Then Exit Sub

        ' Only the second field is used, lower-cased so letter actions match either case; anything
        ' after a second ";" is ignored. Digits 0-8 select grids 1-9, and 9 selects grid numCtas.
        ' The letters b, r, p, u, d and w call the same routines as the buttons; "s" and unknown
        ' actions do nothing.
        Select Case comando.Split(";")(1).ToLower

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
                Sel_Dgv(numCtas)


            Case "b" 'Function
                btn_Borrar()

            Case "r" 'Function
                btn_Consultar()

            Case "s" 'Function

            Case "p" 'Function
                btn_Page()

            Case "u" 'Scanned
                btn_Up()

            Case "d" 'Scanned
                btn_Down()

            Case "w" 'Scanned
                Muestra_Conf()

            Case Else


        End Select

    End Sub

    Private Sub NudRefresh_ValueChanged(sender As Object, e As EventArgs) Handles NudRefresh.ValueChanged
        Cambiar_Intervalo_Act()
    End Sub

    Private Sub Pantalla()
        Dim targetScreen As Screen

        ' mPantalla 2 places the form on the first non-primary screen, and any other value uses
        ' the primary screen. If no matching screen is found, the form's location is left
        ' unchanged.
        If mPantalla = 2 Then
            ' Obtener la segunda pantalla (índice 1)
            targetScreen = Screen.AllScreens.FirstOrDefault(Function(s) s.Primary = False)
            If targetScreen IsNot Nothing Then
                ' Calcular la posición para centrar el formulario en la segunda pantalla
                Dim screenLocation = targetScreen.Bounds.Location
                ' Calcular el desplazamiento para centrar el formulario
                Dim xOffset As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                Dim yOffset As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                ' Aplicar el desplazamiento a la posición de la pantalla
                screenLocation.Offset(xOffset, yOffset)
                ' Establecer la ubicación del formulario en el punto calculado
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = screenLocation
            End If
        Else
            ' Obtener la primera pantalla (índice 0)
            targetScreen = Screen.AllScreens.FirstOrDefault(Function(s) s.Primary = True)
            If targetScreen IsNot Nothing Then
                ' Calcular la posición para centrar el formulario en la primera pantalla
                Dim screenLocation = targetScreen.Bounds.Location
                ' Calcular el desplazamiento para centrar el formulario
                Dim xOffset As Integer = (targetScreen.Bounds.Width - Me.Width) / 2
                Dim yOffset As Integer = (targetScreen.Bounds.Height - Me.Height) / 2
                ' Aplicar el desplazamiento a la posición de la pantalla
                screenLocation.Offset(xOffset, yOffset)
                ' Establecer la ubicación del formulario en el punto calculado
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

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Sel_Dgv(7)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Sel_Dgv(8)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Sel_Dgv(9)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Sel_Dgv(numCtas)
    End Sub

    Private Sub LblImp_DoubleClick(sender As Object, e As EventArgs) Handles LblImp.DoubleClick
        Muestra_Conf()
    End Sub

    Private Sub Muestra_Conf()

        ' The settings panel can only be toggled while page is 1 or lower.
        If page > 1 Then Exit Sub

        If GroupBox1.Visible Then
            GroupBox1.Visible = False
            GroupBox1.SendToBack()
        Else
            ' Loading the saved values raises each control's ValueChanged handler when its value
            ' differs. Those handlers run Cambiar_Tamaño_Letra, Cambiar_Intervalo_Pagina1 and
            ' Cambiar_Intervalo_Act. Each value must lie within the control's Minimum..Maximum,
            ' because NumericUpDown rejects an out-of-range Value with an exception.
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

    Sub Cambiar_Tamaño_Letra()

        ' Does nothing until bolLoad is True, so ValueChanged events raised while the form is
        ' still loading neither save nor apply a font.
        If Not bolLoad Then Exit Sub

        fontSize = Convert.ToInt32(NudFont.Value)
        ' All three settings are written on each font change, with the timer and page intervals
        ' taken from their current fields.
        Call Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)

        If IsNothing(dgv) Then Exit Sub

        For intcuenta As Integer = 1 To numCtas
            ' The grid font is scaled by mHeightRatio and is always bold. A size of 12 with a
            ' ratio of 1.5 gives 18 points.
            dgv(intcuenta).Font = New Font("Microsoft Sans Serif", Convert.ToSingle(CInt(fontSize) * mHeightRatio), FontStyle.Bold)
        Next

    End Sub

    Sub Guarda_Conf_Local(fSize As Integer, actInt As Integer, pag1Int As Integer)
        Try

            ' Mid(CurDir, 1, 2) keeps only the drive, so "C:\App" becomes "C:\SybeDex\Pdv".
            Directory.CreateDirectory(Mid(CurDir, 1, 2) & "\SybeDex\Pdv")

            ' Write intervals to the file (overwrite)
            Using writer As New StreamWriter(mCfgFilePath, False, System.Text.Encoding.UTF8)
                ' Write each setting as a separate line
                writer.WriteLine(fSize)
                writer.WriteLine(actInt)
                writer.WriteLine(pag1Int)
            End Using

            ' mTimer2IntervalTemp is synced from the field mTimer2Interval, not from the actInt
            ' argument.
            mTimer2IntervalTemp = mTimer2Interval

        Catch ex As Exception
            ' A failure to create the folder or write the file is logged through Grabar_ErrLog
            ' instead of being raised, so the caller continues.
            strMsgLog = "ERROR F10 Guardar Configuracion Local - " & ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        End Try
    End Sub
    Private Sub Leer_Conf_Local()

        Try
            ' Check if the file exists
            If Not File.Exists(mCfgFilePath) Then Exit Sub

            ' Read intervals from the file
            Dim iList As New List(Of String)
            Using readerI As New StreamReader(mCfgFilePath)
                ' Read each line (assuming settings are separated by lines)
                While Not readerI.EndOfStream
                    iList.Add(readerI.ReadLine())
                End While
            End Using

            ' Each line is converted implicitly to its field's type, and missing lines fall back
            ' to 12, 5 and 30. Example: a file holding "14" and "8" gives font 14, refresh 8 and
            ' home-page interval 30. A non-numeric line throws; the empty Catch keeps the settings
            ' read before it and leaves the later ones and mTimer2IntervalTemp unchanged.
            If iList.Count >= 1 Then
                fontSize = iList.Item(0)
            Else
                fontSize = 12
            End If

            If iList.Count >= 2 Then
                mTimer2Interval = iList.Item(1)
            Else
                mTimer2Interval = 5
            End If

            If iList.Count >= 3 Then
                mHomePageInterval = iList.Item(2)
            Else
                mHomePageInterval = 30
            End If

            mTimer2IntervalTemp = mTimer2Interval

        Catch ex As Exception

        End Try

    End Sub


End Class
