' Reads one printer's settings from the PdvImp table into form fields, writes a sound flag back
' and plays a sound file on a background worker. It also moves the highlighted row through five
' DataGridViews or two DataGrids, steered by the button pad and by commands built from raw
' keyboard input. Navigation depends on shared state: GroupBox1 visibility, bolRecall and bolPage
' pick the target, intBtnX picks the grid, and intSelectedRow and intSelectedRow2 hold the current
' row indexes. The raw-key handler collects text between "{" and "}" and acts on it only when its
' first ";" segment equals mImp, the same key Leer_Impresora uses to find its row. Pantalla
' centres the window on the primary or a secondary screen; SetChks and SetBtnFont mark the active
' tab and button group.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports RawInput_dll

Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the PdvImp row whose key is mImp. Only the first matching row is read. Each column is
    ''' read in its own Try, so a NULL or wrongly typed column falls back to a default without
    ''' losing the others: name "", a 100-character string of "0", 15, 2 and "". Any other error is
    ''' logged through Grabar_ErrLog and not raised; the fields then keep whatever values they held
    ''' before.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            ' The connection string is assigned on every call because the connection is closed and
            ' disposed in Finally each time.
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM PdvImp" & _
                " WHERE PdvImp_Cve = @PdvImp_Cve"
            cmdImp = New SqlCommand(strImp, cnnBDImp)
            ' A Nothing key is sent as an empty string instead.
            cmdImp.Parameters.AddWithValue("@PdvImp_Cve", If(mImp, String.Empty))
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            darImp = cmdImp.ExecuteReader
            If darImp.HasRows Then
                ' Later rows with the same key are ignored.
                If darImp.Read Then
                    Try
                        ' The ordinals 1, 4, 6, 7 and 9 are positions in the SELECT * result, so
                        ' they depend on the column order of the PdvImp table.
                        mNomImp = darImp.GetString(1).Trim
                    Catch ex As Exception
                        mNomImp = ""
                    End Try
                    Try
                        mVecImp = darImp.GetString(4).Trim
                    Catch ex As Exception
                        mVecImp = StrDup(100, "0")
                    End Try
                    Try
                        ' GetInt32 throws on a NULL or non-integer column, which selects the
                        ' fallback below.
                        mintMin = darImp.GetInt32(6)
                    Catch ex As Exception
                        mintMin = 15
                    End Try
                    Try
                        mintFmt = darImp.GetInt32(7)
                    Catch ex As Exception
                        mintFmt = 2
                    End Try
                    Try
                        mRec = darImp.GetString(9).Trim
                    Catch ex As Exception
                        mRec = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Leer_Impresora - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' Runs on success and on failure, so the connection is released even when the query or
            ' a read throws.
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds an UPDATE that sets PdvCmc_Son1 to PreparaStr(1) on the PdvCmc row keyed by intCve.
    ''' The statement is run from strDatos by Actualiza_datosSon, so strDatos must be assigned
    ''' before that call.
    ''' </summary>
    Private Sub Actualizar_Sonido1()
        strCon = "UPDATE PdvCmc" & _
        " SET" & _
        " PdvCmc_Son1 = " & PreparaStr(1) & _
        " WHERE PdvCmc_Cve = " & PreparaStr(intCve)
        dapCon.UpdateCommand = New SqlCommand(strCon, cnnBDSon)
        strDatos = strCon
        Actualiza_datosSon()
    End Sub

    ''' <summary>
    ''' Runs the SQL held in strDatos as a non-query on a freshly opened cnnBDSon. The affected-row
    ''' count is not checked, and errors are logged rather than raised, so callers cannot tell
    ''' whether the update happened.
    ''' </summary>
    Private Sub Actualiza_datosSon()
        Try
            cnnBDSon.ConnectionString = modstrcnnBDPdv
            cnnBDSon.Open()
            ' Update Use strDatos
            cmdDatos = New SqlCommand(strDatos, cnnBDSon)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR F20 Actualiza_datosSon - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
            cnnBDSon.Close()
            cnnBDSon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker's thread, so the blocking playback in Enviar_Sonido does not
    ''' hold up the form's thread.
    ''' </summary>
    Private Sub bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Enviar_Sonido()
    End Sub

    Private Sub Enviar_Sonido()
        Try
            ' WaitToComplete blocks until the sound ends. Errors such as a missing or unreadable
            ' file are swallowed, so no sound plays and nothing is logged.
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Up action in one of three modes. While GroupBox1 is visible, it raises the
    ''' font-size value by one up to its Maximum and reapplies it. When bolRecall is False, it moves
    ''' the selection one row up in the DataGridView chosen by intBtnX. When bolRecall is True, it
    ''' moves up in DataGrid11 or DataGrid12, depending on bolPage.
    ''' </summary>
    Private Sub btn_Up()
        If GroupBox1.Visible = True Then
            If NumericUpDown1.Value < NumericUpDown1.Maximum Then NumericUpDown1.Value += 1
            ChangeFontSize()
        Else
            Select Case bolRecall
                Case False
                    intSelectedRow -= 1
                    ' Clamped at 0, so Up on the first row keeps row 0 selected.
                    If intSelectedRow < 0 Then
                        intSelectedRow = 0
                    End If
                    ' When btnBumpYellow returns False for the current grid number, no grid is
                    ' touched and bolUpDown is left unchanged.
                    If btnBumpYellow(intBtnX) = False Then
                        Exit Sub
                    End If
                    ' True only while this method changes the grid selection; it is reset after
                    ' the Select.
                    bolUpDown = True
                    Select Case intBtnX
                        Case 1
                            Try
                                DataGridView1.ClearSelection()
                                DataGridView1.Rows(intSelectedRow).Selected = True
                                ' Center selection in grid
                                Dim hScrollOffset As Integer = DataGridView1.HorizontalScrollingOffset
                                DataGridView1.CurrentCell = DataGridView1.Rows(intSelectedRow).Cells(7)
                                ' The grid scrolls only when the row lies outside the fully
                                ' displayed rows, and the row is then placed in the middle. For
                                ' example, row 20 with 10 rows shown sets the first row to 20 - 10
                                ' \ 2 = 15, showing rows 15 to 24. For row 3 the result 3 - 5 = -2
                                ' is raised to 0 by Math.Max.
                                If intSelectedRow < DataGridView1.FirstDisplayedScrollingRowIndex OrElse _
                                  intSelectedRow >= DataGridView1.FirstDisplayedScrollingRowIndex + _
                                DataGridView1.DisplayedRowCount(False) Then
                                    DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - DataGridView1.DisplayedRowCount(False) \ 2)
                                End If
                                DataGridView1.HorizontalScrollingOffset = hScrollOffset
                            Catch ex As Exception
                            End Try
                        ' Cases 2 to 5 repeat the same steps on DataGridView2 to DataGridView5, so
                        ' a change to one case has to be copied to the others.
                        Case 2
                            Try
                                DataGridView2.ClearSelection()
                                DataGridView2.Rows(intSelectedRow).Selected = True
                                ' Center selection in grid
                                Dim hScrollOffset As Integer = DataGridView2.HorizontalScrollingOffset
                                DataGridView2.CurrentCell = DataGridView2.Rows(intSelectedRow).Cells(7)
                                If intSelectedRow < DataGridView2.FirstDisplayedScrollingRowIndex OrElse _
                                  intSelectedRow >= DataGridView2.FirstDisplayedScrollingRowIndex + _
                                DataGridView2.DisplayedRowCount(False) Then
                                    DataGridView2.FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - DataGridView2.DisplayedRowCount(False) \ 2)
                                End If
                                DataGridView2.HorizontalScrollingOffset = hScrollOffset
                            Catch ex As Exception
                            End Try
                        Case 3
                            Try
                                DataGridView3.ClearSelection()
                                DataGridView3.Rows(intSelectedRow).Selected = True
                                ' Center selection in grid
                                Dim hScrollOffset As Integer = DataGridView3.HorizontalScrollingOffset
                                DataGridView3.CurrentCell = DataGridView3.Rows(intSelectedRow).Cells(7)

                                If intSelectedRow < DataGridView3.FirstDisplayedScrollingRowIndex OrElse _
                                  intSelectedRow >= DataGridView3.FirstDisplayedScrollingRowIndex + _
                                DataGridView3.DisplayedRowCount(False) Then
                                    DataGridView3.FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - DataGridView3.DisplayedRowCount(False) \ 2)
                                End If
                                DataGridView3.HorizontalScrollingOffset = hScrollOffset
                            Catch ex As Exception
                            End Try

                        Case 4
                            Try
                                DataGridView4.ClearSelection()
                                DataGridView4.Rows(intSelectedRow).Selected = True
                                ' Center selection in grid
                                Dim hScrollOffset As Integer = DataGridView4.HorizontalScrollingOffset
                                DataGridView4.CurrentCell = DataGridView4.Rows(intSelectedRow).Cells(7)
                                If intSelectedRow < DataGridView4.FirstDisplayedScrollingRowIndex OrElse _
                                  intSelectedRow >= DataGridView4.FirstDisplayedScrollingRowIndex + _
                                DataGridView4.DisplayedRowCount(False) Then
                                    DataGridView4.FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - DataGridView4.DisplayedRowCount(False) \ 2)
                                End If
                                DataGridView4.HorizontalScrollingOffset = hScrollOffset
                            Catch ex As Exception
                            End Try
                        Case 5
                            Try
                                DataGridView5.ClearSelection()
                                DataGridView5.Rows(intSelectedRow).Selected = True
                                ' Center selection in grid
                                Dim hScrollOffset As Integer = DataGridView5.HorizontalScrollingOffset
                                DataGridView5.CurrentCell = DataGridView5.Rows(intSelectedRow).Cells(7)
                                If intSelectedRow < DataGridView5.FirstDisplayedScrollingRowIndex OrElse _
                                  intSelectedRow >= DataGridView5.FirstDisplayedScrollingRowIndex + _
                                DataGridView5.DisplayedRowCount(False) Then
                                    DataGridView5.FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - DataGridView5.DisplayedRowCount(False) \ 2)
                                End If
                                DataGridView5.HorizontalScrollingOffset = hScrollOffset
                            Catch ex As Exception
                            End Try
                    End Select
                    bolUpDown = False
                ' Recall mode works on the DataGrid controls, using UnSelect, CurrentRowIndex and
                ' Select instead of DataGridView selection.
                Case True
                    Select Case bolPage
                        Case False
                            intSelectedRow -= 1
                            If intSelectedRow < 0 Then
                                intSelectedRow = 0
                            End If
                            Try
                                DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                DataGrid11.CurrentRowIndex = intSelectedRow
                                DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                ' The grid's row index is used directly as a position in davCtas.
                                ' The key only matches the shown row while the grid lists davCtas
                                ' rows in the view's order. Exhibe_Nota then runs with the new
                                ' intCve.
                                intCve = davCtas.Item(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim
                                Exhibe_Nota()
                            Catch ex As Exception
                            End Try
                        Case True
                            ' Page 2 keeps its own index, intSelectedRow2, and does not reload
                            ' intCve or the note.
                            intSelectedRow2 -= 1
                            If intSelectedRow2 < 0 Then
                                intSelectedRow2 = 0
                            End If
                            Try
                                DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                DataGrid12.CurrentRowIndex = intSelectedRow2
                                DataGrid12.Select(DataGrid12.CurrentRowIndex)
                            Catch ex As Exception
                            End Try
                    End Select
            End Select
        End If
    End Sub
    
    ''' <summary>
    ''' Mirror of btn_Up. The font size is lowered down to Minimum, and rows move down, clamped at
    ''' the last row. Unlike btn_Up, the index is not changed before the btnBumpYellow check, and
    ''' the DataGridView branches run without a Try.
    ''' </summary>
    Private Sub btn_Down()
        If GroupBox1.Visible = True Then
            If NumericUpDown1.Value > NumericUpDown1.Minimum Then NumericUpDown1.Value -= 1
            ChangeFontSize()
        Else
            Select Case bolRecall
                Case False
                    If btnBumpYellow(intBtnX) = False Then
                        Exit Sub
                    End If
                    bolUpDown = True
                    Select Case intBtnX
                        Case 1
                            ' A grid with a White background is skipped, so its index and
                            ' selection stay as they were.
                            If DataGridView1.BackgroundColor = Color.White Then
                                Exit Select
                            End If
                            ' The row count comes from the currency manager of the grid's bound
                            ' list, not from Rows.Count.
                            Dim tot1 As Integer = DataGridView1.BindingContext(DataGridView1.DataSource, DataGridView1.DataMember).Count
                            Dim inr1 As Integer = intSelectedRow + 1
                            ' Clamps at the last row. For example, with 5 rows and row 4 selected,
                            ' inr1 becomes 5 and is set back to 4.
                            If inr1 > tot1 - 1 Then
                                inr1 = tot1 - 1
                            End If
                            ' intSelectedRow is a single field for all five grids. After intBtnX
                            ' changes, the next move starts from the index left by the previous
                            ' grid.
                            intSelectedRow = inr1
                            DataGridView1.ClearSelection()
                            DataGridView1.Rows(inr1).Selected = True
                            ' Center selection in grid
                            Dim hScrollOffset As Integer = DataGridView1.HorizontalScrollingOffset
                            DataGridView1.CurrentCell = DataGridView1.Rows(inr1).Cells(7)
                            If inr1 < DataGridView1.FirstDisplayedScrollingRowIndex OrElse _
                              inr1 >= DataGridView1.FirstDisplayedScrollingRowIndex + _
                            DataGridView1.DisplayedRowCount(False) Then
                                DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, inr1 - DataGridView1.DisplayedRowCount(False) \ 2)
                            End If
                            DataGridView1.HorizontalScrollingOffset = hScrollOffset
                        Case 2
                            ' Cases 2 to 5 repeat the steps of case 1 on their own grid.
                            If DataGridView2.BackgroundColor = Color.White Then
                                Exit Select
                            End If
                            Dim tot2 As Integer = DataGridView2.BindingContext(DataGridView2.DataSource, DataGridView2.DataMember).Count
                            Dim inr2 As Integer = intSelectedRow + 1
                            If inr2 > tot2 - 1 Then
                                inr2 = tot2 - 1
                            End If
                            intSelectedRow = inr2
                            DataGridView2.ClearSelection()
                            DataGridView2.Rows(inr2).Selected = True
                            ' Center selection in grid
                            Dim hScrollOffset As Integer = DataGridView2.HorizontalScrollingOffset
                            DataGridView2.CurrentCell = DataGridView2.Rows(inr2).Cells(7)
                            If inr2 < DataGridView2.FirstDisplayedScrollingRowIndex OrElse _
                              inr2 >= DataGridView2.FirstDisplayedScrollingRowIndex + _
                            DataGridView2.DisplayedRowCount(False) Then
                                DataGridView2.FirstDisplayedScrollingRowIndex = Math.Max(0, inr2 - DataGridView2.DisplayedRowCount(False) \ 2)
                            End If
                            DataGridView2.HorizontalScrollingOffset = hScrollOffset

                        Case 3
                            If DataGridView3.BackgroundColor = Color.White Then
                                Exit Select
                            End If
                            Dim tot3 As Integer = DataGridView3.BindingContext(DataGridView3.DataSource, DataGridView3.DataMember).Count
                            Dim inr3 As Integer = intSelectedRow + 1
                            If inr3 > tot3 - 1 Then
                                inr3 = tot3 - 1
                            End If
                            intSelectedRow = inr3
                            DataGridView3.ClearSelection()
                            DataGridView3.Rows(inr3).Selected = True
                            ' Center selection in grid
                            Dim hScrollOffset As Integer = DataGridView3.HorizontalScrollingOffset
                            DataGridView3.CurrentCell = DataGridView3.Rows(inr3).Cells(7)
                            If inr3 < DataGridView3.FirstDisplayedScrollingRowIndex OrElse _
                              inr3 >= DataGridView3.FirstDisplayedScrollingRowIndex + _
                            DataGridView3.DisplayedRowCount(False) Then
                                DataGridView3.FirstDisplayedScrollingRowIndex = Math.Max(0, inr3 - DataGridView3.DisplayedRowCount(False) \ 2)
                            End If
                            DataGridView3.HorizontalScrollingOffset = hScrollOffset

                        Case 4
                            If DataGridView4.BackgroundColor = Color.White Then
                                Exit Select
                            End If
                            Dim tot4 As Integer = DataGridView4.BindingContext(DataGridView4.DataSource, DataGridView4.DataMember).Count
                            Dim inr4 As Integer = intSelectedRow + 1
                            If inr4 > tot4 - 1 Then
                                inr4 = tot4 - 1
                            End If
                            intSelectedRow = inr4
                            DataGridView4.ClearSelection()
                            DataGridView4.Rows(inr4).Selected = True
                            ' Center selection in grid
                            Dim hScrollOffset As Integer = DataGridView4.HorizontalScrollingOffset
                            DataGridView4.CurrentCell = DataGridView4.Rows(inr4).Cells(7)
                            If inr4 < DataGridView4.FirstDisplayedScrollingRowIndex OrElse _
                              inr4 >= DataGridView4.FirstDisplayedScrollingRowIndex + _
                            DataGridView4.DisplayedRowCount(False) Then
                                DataGridView4.FirstDisplayedScrollingRowIndex = Math.Max(0, inr4 - DataGridView4.DisplayedRowCount(False) \ 2)
                            End If
                            DataGridView4.HorizontalScrollingOffset = hScrollOffset
                        Case 5
                            If DataGridView5.BackgroundColor = Color.White Then
                                Exit Select
                            End If
                            Dim tot5 As Integer = DataGridView5.BindingContext(DataGridView5.DataSource, DataGridView5.DataMember).Count
                            Dim inr5 As Integer = intSelectedRow + 1
                            If inr5 > tot5 - 1 Then
                                inr5 = tot5 - 1
                            End If
                            intSelectedRow = inr5
                            DataGridView5.ClearSelection()
                            DataGridView5.Rows(inr5).Selected = True
                            ' Center selection in grid
                            Dim hScrollOffset As Integer = DataGridView5.HorizontalScrollingOffset
                            DataGridView5.CurrentCell = DataGridView5.Rows(inr5).Cells(7)
                            If inr5 < DataGridView5.FirstDisplayedScrollingRowIndex OrElse _
                              inr5 >= DataGridView5.FirstDisplayedScrollingRowIndex + _
                            DataGridView5.DisplayedRowCount(False) Then
                                DataGridView5.FirstDisplayedScrollingRowIndex = Math.Max(0, inr5 - DataGridView5.DisplayedRowCount(False) \ 2)
                            End If
                            DataGridView5.HorizontalScrollingOffset = hScrollOffset
                    End Select
                    bolUpDown = False
                Case True
                    Select Case bolPage
                        Case False
                            ' The same clamp as the DataGridView branch, using the row count of
                            ' DataGrid11's bound list. The key is then refreshed as in btn_Up.
                            Dim totCtas As Integer = DataGrid11.BindingContext(DataGrid11.DataSource, DataGrid11.DataMember).Count
                            intSelectedRow += 1
                            If intSelectedRow > totCtas - 1 Then
                                intSelectedRow = totCtas - 1
                            End If
                            Try
                                DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                DataGrid11.CurrentRowIndex = intSelectedRow
                                DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                intCve = davCtas.Item(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim
                                Exhibe_Nota()
                            Catch ex As Exception
                            End Try

                        Case True
                            ' Page 2 clamps intSelectedRow2 against DataGrid12's bound row count
                            ' and only moves the selection.
                            Dim totCtas2 As Integer = DataGrid12.BindingContext(DataGrid12.DataSource, DataGrid12.DataMember).Count
                            intSelectedRow2 += 1
                            If intSelectedRow2 > totCtas2 - 1 Then
                                intSelectedRow2 = totCtas2 - 1
                            End If
                            Try
                                DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                DataGrid12.CurrentRowIndex = intSelectedRow2
                                DataGrid12.Select(DataGrid12.CurrentRowIndex)
                            Catch ex As Exception
                            End Try
                    End Select
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Clears the selection in all five grids; each grid has its own Try, so a failure in one does
    ''' not stop the rest.
    ''' </summary>
    Private Sub Eliminar_Selected()
        Eliminar_Selected1()
        Eliminar_Selected2()
        Eliminar_Selected3()
        Eliminar_Selected4()
        Eliminar_Selected5()
    End Sub
    Private Sub Eliminar_Selected1()
        Try
            DataGridView1.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Eliminar_Selected2()
        Try
            DataGridView2.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Eliminar_Selected3()
        Try
            DataGridView3.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Eliminar_Selected4()
        Try
            DataGridView4.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Eliminar_Selected5()
        Try
            DataGridView5.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When bolCmd is True, toggles between the two recall pages and updates the button caption.
    ''' Entering page 2 resets intSelectedRow2 and selects DataGrid12's first row; going back to
    ''' page 1 leaves intSelectedRow as it was. When bolCmd is False, it moves to the next tab set
    ''' instead.
    ''' </summary>
    Private Sub btn_Page()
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
            End Select
        Else
            CambiaSet()
        End If
    End Sub

    ''' <summary>
    ''' Cycles intSet through 1, 2, 3, 4 and back to 1; for example 4 becomes 5 and wraps to 1. A
    ''' starting value of 0 becomes 1.
    ''' </summary>
    Sub CambiaSet()
        intSet += 1
        If intSet > 4 Then
            intSet = 1
        End If
        SetTab(intSet)
    End Sub
    ''' <summary>
    ''' Each grid's click handler passes to its own Seleccionar_Grid routine.
    ''' </summary>
    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        Seleccionar_Grid1()
    End Sub

    Private Sub DataGridView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.Click
        Seleccionar_Grid2()
    End Sub

    Private Sub DataGridView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.Click
        Seleccionar_Grid3()
    End Sub
    Private Sub DataGridView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.Click
        Seleccionar_Grid4()
    End Sub

    Private Sub DataGridView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView5.Click
        Seleccionar_Grid5()
    End Sub
    
    ''' <summary>
    ''' bolCmd is set True before btn_Consultar, so a later btn_Page toggles recall pages instead of
    ''' cycling tab sets.
    ''' </summary>
    Private Sub Borra_Consultar()
        bolCmd = True
        btn_Consultar()
    End Sub
    
    Private Sub btnPag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPag.Click
        btn_Page()
    End Sub
    Private Sub btnDow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDow.Click
        btn_Down()
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        btn_Up()
    End Sub


    ''' <summary>
    ''' Handles every raw-input key press and marks it handled. Top-row digit codes 48 to 57 and
    ''' keypad codes 96 to 105 both become "0" to "9"; for example, code 101 gives 101 - 96 = "5".
    ''' Codes 219, 220, 221 and 186 become "{", "|", "}" and ";", the characters that frame and
    ''' split commands. Codes 16 and 160 become empty, so they add nothing to a command. Any other
    ''' key keeps the name supplied by the raw-input library.
    ''' </summary>
    Private Sub OnKeyPressed(ByVal sender As Object, ByVal e As RawInputEventArg)
        e.KeyPressEvent.Handled = True

        Dim vKeyName As String = e.KeyPressEvent.VKeyName
        Dim vKey As Integer = e.KeyPressEvent.VKey

        ' Si la tecla presionada es el 0 y necesito contralrlo como numero , escribir en el textbox 0 
        If (vKey >= 48 AndAlso vKey <= 57) Then
            ' Dígitos (0-9)
            Dim vKeyNum As Integer = vKey - 48
            vKeyName = vKeyNum.ToString()
        ElseIf (vKey >= 96 AndAlso vKey <= 105) Then
            ' Teclas del Keypad (teclado numérico)
            vKeyName = (vKey - 96).ToString()
        ElseIf (vKey = 220) Then
            vKeyName = "|"
        ElseIf (vKey = 186) Then
            vKeyName = ";"
        ElseIf (vKey = 186) Then
            vKeyName = ";"
        ElseIf (vKey = 219) Then
            vKeyName = "{"
        ElseIf (vKey = 220) Then
            vKeyName = "|"
        ElseIf (vKey = 221) Then
            vKeyName = "}"
        ElseIf (vKey = 160) Then
            ' Por alguna extraña razon manda la tecla shift asi que la anulamos
            vKeyName = String.Empty
        ElseIf (vKey = 16) Then
            ' Por alguna extraña razon manda la tecla shift asi que la anulamos
            vKeyName = String.Empty
        Else
            vKeyName = vKeyName
        End If
        ' si se presiona la tecla { se inicia la captura del comando
        If vKeyName = "{" AndAlso Not capturandoComando Then
            capturandoComando = True
            nuevoComando = False
            comandoActual = String.Empty
            teclaProcesada = True
        ElseIf vKeyName = "}" AndAlso capturandoComando Then
            ' si se presiona la tecla } se termina la captura del comando
            capturandoComando = False
            nuevoComando = True
            teclaProcesada = True
            ' si se está capturando el comando se concatenan las teclas
        ElseIf capturandoComando Then
            comandoActual = comandoActual & vKeyName
            teclaProcesada = True
        End If
        ' si se ha capturado un nuevo comando se procesa
        If nuevoComando Then
            ' The flag is cleared before dispatch, so each finished command is processed once.
            nuevoComando = False
            ProcesaComando(comandoActual)
        End If

    End Sub

    Public Sub ProcesaComando(ByVal comando As String)
        Dim CmdProcesado As String
        ' The text before the first ";" must equal mImp, so only commands addressed to the printer
        ' loaded by Leer_Impresora act; segments after the second are ignored.
        CmdProcesado = comando.Split(";")(0)
        If mImp = CmdProcesado AndAlso comando.Split(";").Length >= 2 Then
            ' The text after the first ";" picks the action, compared in lower case; a command
            ' without ";" is ignored.
            Select Case comando.Split(";")(1).ToLower
                ' Actions "0" to "4" call Sel_1 to Sel_5, one number higher than the key. For
                ' example, "K;2" with mImp "K" calls Sel_3.
                Case "0"
                    Sel_1()
                Case "1"
                    Sel_2()
                Case "2"
                    Sel_3()
                Case "3"
                    Sel_4()
                Case "4"
                    Sel_5()
                Case "b"
                    btn_Borrar()
                Case "r"
                    btn_Consultar()
                ' "s" and "w" are matched but run nothing.
                Case "s"
                Case "p"
                    btn_Page()
                Case "u"
                    btn_Up()
                Case "d"
                    btn_Down()
                Case "w"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Centres the form on the first non-primary screen when mPantalla is 2, and on the primary
    ''' screen otherwise. If no matching screen exists, the position is left as it was.
    ''' StartPosition is set to Manual so that Location is used when the form is shown.
    ''' </summary>
    Private Sub Pantalla()
        'Mover pantalla a pantalla 2
        If mPantalla = 2 Then
            Dim scr As Screen = Screen.AllScreens _
        .FirstOrDefault(Function(s) Not s.Primary)
            If scr IsNot Nothing Then
                Dim loc As Point = scr.Bounds.Location
                ' The offsets are measured from the screen's bounds in desktop coordinates. For
                ' example, a 1000-pixel-wide form on a 1920-pixel secondary screen at X = 1920
                ' gets dx = 460 and lands at X = 2380. A form wider than the screen gets a
                ' negative offset.
                Dim dx As Integer = (scr.Bounds.Width - Me.Width) / 2
                Dim dy As Integer = (scr.Bounds.Height - Me.Height) / 2
                loc.Offset(dx, dy)
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = loc
            End If
        Else
            Dim scr As Screen = Screen.AllScreens _
        .FirstOrDefault(Function(s) s.Primary)
            If scr IsNot Nothing Then
                Dim loc As Point = scr.Bounds.Location
                Dim dx As Integer = (scr.Bounds.Width - Me.Width) / 2
                Dim dy As Integer = (scr.Bounds.Height - Me.Height) / 2
                loc.Offset(dx, dy)
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = loc
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks exactly one of the four tab boxes for values 1 to 4; any other value leaves all four
    ''' as they are.
    ''' </summary>
    Sub SetChks(ByVal intC As Integer)
        Select Case intC
            Case 1
                ChkTab1.Checked = True
                ChkTab2.Checked = False
                ChkTab3.Checked = False
                ChkTab4.Checked = False
            Case 2
                ChkTab1.Checked = False
                ChkTab2.Checked = True
                ChkTab3.Checked = False
                ChkTab4.Checked = False
            Case 3
                ChkTab1.Checked = False
                ChkTab2.Checked = False
                ChkTab3.Checked = True
                ChkTab4.Checked = False
            Case 4
                ChkTab1.Checked = False
                ChkTab2.Checked = False
                ChkTab3.Checked = False
                ChkTab4.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Sets the style of all 20 buttons to True, then sets group intP's five buttons, 5 * intP - 4
    ''' to 5 * intP, to False. For example, intP 3 covers buttons 11 to 15. Values outside 1 to 4
    ''' leave all 20 at True.
    ''' </summary>
    Sub SetBtnFont(ByVal intP As Integer)
        For intI As Integer = 1 To 20
            SetFontStyle(intI, True)
        Next
        Select Case intP
            Case 1
                SetFontStyle(1, False)
                SetFontStyle(2, False)
                SetFontStyle(3, False)
                SetFontStyle(4, False)
                SetFontStyle(5, False)
            Case 2
                SetFontStyle(6, False)
                SetFontStyle(7, False)
                SetFontStyle(8, False)
                SetFontStyle(9, False)
                SetFontStyle(10, False)
            Case 3
                SetFontStyle(11, False)
                SetFontStyle(12, False)
                SetFontStyle(13, False)
                SetFontStyle(14, False)
                SetFontStyle(15, False)
            Case 4
                SetFontStyle(16, False)
                SetFontStyle(17, False)
                SetFontStyle(18, False)
                SetFontStyle(19, False)
                SetFontStyle(20, False)
        End Select
    End Sub
End Class
