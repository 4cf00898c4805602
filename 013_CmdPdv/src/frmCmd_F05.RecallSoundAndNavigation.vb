' Drives a recall screen and the navigation of a multi-grid form. In recall mode, DataGrid11 lists
' the accounts for printer mImp, and DataGrid12 shows the lines of whichever account is selected.
' The file also loads printer settings, sets a sound flag and plays a sound on a background
' worker. For each of the five DataGridViews held in dgv/dav, indexed 1 to 5, it gathers first-row
' data before calling Calcula_Tiempo. Up, down and page actions go to the font size, the five
' grids or the two recall grids, depending on GroupBox1, bolRecall and bolPage. Raw keyboard input
' is assembled between braces into a command.
Imports RawInput_dll
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Runtime.CompilerServices

Partial Public Class frmCmd_F05
    Inherits System.Windows.Forms.Form

    Private Sub Exhibe_Ctas()
        ' Limpiar_Ctas first binds the grid to the rows with status "x" for this printer, ordered
        ' by aHor; the query below then replaces that binding with the status "1" list.
        Limpiar_Ctas()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The connection string is set again on every call because the same connection object
            ' is disposed in Finally each time.
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            ' Shows accounts with aSta "1" for the current printer, newest aFecBor first, and
            ' orders by aCta within equal dates; each value passes through PreparaStr before being
            ' concatenated.
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("1") & " AND aImp = " & PreparaStr(mImp) & " ORDER BY aFecBor DESC, aCta ASC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Ctas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' The grid keeps its binding to davCtas after these disposals, so later reads of
            ' davCtas by index still see the loaded rows.
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Limpiar_Ctas()
        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            ' Same shape as Exhibe_Ctas, but it filters on status "x" and orders by aHor
            ' descending.
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("x") & " AND aImp = " & PreparaStr(mImp) & " ORDER BY aHor DESC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Ctas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DataGrid11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid11.Click
        ' CurrentRowIndex is -1 when the grid has no current row, so a click on an empty grid
        ' loads nothing.
        If Not DataGrid11.CurrentRowIndex = -1 Then
            DataGrid11.Select(DataGrid11.CurrentRowIndex)
            ' The grid is bound to davCtas, so the grid's current index is used to pick the
            ' account key from that view.
            intCve = davCtas(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
            Exhibe_Nota()
            ' Stores the clicked position so the next btn_Up/btn_Down in recall page 1 moves on
            ' from this row.
            intSelectedRow = DataGrid11.CurrentRowIndex
        End If
        ' Focus goes back to LblImp, as it does after every navigation action in this file.
        LblImp.Focus()

    End Sub

    Private Sub Exhibe_Nota()

        Cursor.Current = Cursors.WaitCursor
        Try

            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            ' Loads every line of the chosen account intCve from vwCmx into DataGrid12 through
            ' davNot.
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(intCve)
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If

            ' Debug logging happens only when the marker file exists on the drive of the current
            ' directory: Mid(CurDir(),1,2) turns "C:\App" into "C:", giving
            ' "C:\SybeDex\Pdv\Debug_CmdEle.dat".
            If File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                ' The first column is padded with spaces to 10 characters, and the second with
                ' zeros to 6, so 42 becomes "000042". An account with no lines makes davNot(0)
                ' throw, which is logged as an error below.
                strMsgLog = "Consulta clave: " & davNot(0)(0).ToString.PadLeft(10, " "c) & " nota: " & davNot(0)(1).ToString.PadLeft(6, "0"c)
                Grabar_ErrLog(strMsgLog)
            End If


        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Nota - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()

        End Try


        ' Runs after the connection is closed and copies aCan into the text column aCan2 for
        ' display. A null value becomes "0" here, whereas Asignar_Can2 writes "" for zero.
        For intR As Integer = 0 To davNot.Count - 1
            If IsDBNull(davNot(intR)("aCan")) Then intCan = 0 Else intCan = davNot(intR)("aCan")
            davNot(intR)("aCan2") = intCan.ToString
        Next
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Limpiar_Nota()

        Cursor.Current = Cursors.WaitCursor
        Try

            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            ' The fixed key 9999999 binds DataGrid12 to vwCmx's column layout; rows appear only if
            ' an account with that key exists.
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr("9999999")
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Nota - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For grid view dgvId, fills aCan2 with the text of aCan. A value that is null, unreadable or
    ''' zero gives "", so 3 shows as "3" and 0 as a blank cell. The loop counter intG is a shared
    ''' field, not a local.
    ''' </summary>
    Private Sub Asignar_Can2(ByVal dgvId As Integer)
        For intG = 0 To dav(dgvId).Count - 1
            Try
                If IsDBNull(dav(dgvId)(intG)("aCan")) Then
                    intCan = 0
                Else
                    intCan = dav(dgvId)(intG)("aCan")
                End If
            Catch ex As Exception
                intCan = 0
            End Try
            If intCan = 0 Then
                dav(dgvId)(intG)("aCan2") = ""
            Else
                dav(dgvId)(intG)("aCan2") = intCan.ToString
            End If
        Next
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Leer_Impresora()
    End Sub

    ''' <summary>
    ''' Reads the PdvImp row for printer mImp by column ordinal. Only the first row is used, and
    ''' with no row the current m-values stay as they were.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM PdvImp WHERE PdvImp_Cve = " & PreparaStr(mImp)
            cmdImp = New SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            darImp = cmdImp.ExecuteReader
            If darImp.HasRows Then
                If darImp.Read Then
                    ' Each field has its own Try, so a null or wrong-typed column falls back to
                    ' its default without losing the others.
                    Try
                        mNomImp = darImp.GetString(1).Trim
                    Catch ex As Exception
                        mNomImp = ""
                    End Try
                    Try
                        mVecImp = darImp.GetString(4).Trim
                    Catch ex As Exception
                        ' The default is a string of 100 "0" characters.
                        mVecImp = StrDup(100, "0")
                    End Try
                    Try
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
                        mRec = darImp.GetString(9)
                    Catch ex As Exception
                        mRec = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F10 Leer_Impresora - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            ' The reader is closed only if ExecuteReader got far enough to assign it, and this
            ' happens before the connection closes.
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()

        End Try

    End Sub

    Private Sub Actualizar_Sonido1()
        ' Sets PdvCmc_Son1 to 1 for the current account intCve. The SQL is passed through
        ' strDatos, which must be assigned before Actualiza_datosSon runs.
        strCon = "UPDATE PdvCmc SET PdvCmc_Son1 = " & PreparaStr(1) & " WHERE PdvCmc_Cve = " & PreparaStr(intCve)
        dapCon.UpdateCommand = New SqlCommand(strCon, cnnBDSon)
        strDatos = strCon
        Actualiza_datosSon()
    End Sub

    ''' <summary>
    ''' Executes whatever statement is in strDatos on a freshly opened cnnBDSon; failures are only
    ''' logged, so the caller cannot tell whether the update took effect.
    ''' </summary>
    Private Sub Actualiza_datosSon()
        Try
            cnnBDSon.ConnectionString = modstrcnnBDPdv
            cnnBDSon.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDSon)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            strMsgLog = "ERROR F10 Actualiza_datosSon - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
            cnnBDSon.Close()
            cnnBDSon.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread, so the blocking playback below does not freeze the
    ''' form.
    ''' </summary>
    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Enviar_Sonido()
    End Sub

    Private Sub Enviar_Sonido()
        Try
            ' WaitToComplete keeps the worker busy until the sound ends. Any exception, such as a
            ' missing file, is swallowed and nothing plays.
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' For each of grids 1 to 5 that has rows, it loads the first row's fields and the matching
    ''' davCdx data into shared fields, then calls Calcula_Tiempo once for that grid. The intPage
    ''' argument is not read here.
    ''' </summary>
    Private Sub Verifica_Tiempo(Optional ByVal intPage As Integer = 1)
        For intI As Integer = 1 To 5
            If dav(intI).Count > 0 Then
                ' intBtn records which grid the following shared values came from.
                intBtn = intI

                Try
                    strCta = dav(intI)(0).Item("aCta")
                Catch ex As Exception
                    strCta = ""
                End Try
                Try
                    datFec = dav(intI)(0).Item("aFec")
                Catch ex As Exception
                    ' An unreadable aFec falls back to today's date, and the other fields fall
                    ' back to "" or type 1.
                    datFec = Today()
                End Try
                Try
                    strPos = dav(intI)(0).Item("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try
                Try
                    intTip = dav(intI)(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try


                Dim obj = dav(intI)(0).Item("aCve")
                ' Filters a copy of davCdx on the first row's key; for example, key 1234 gives the
                ' filter "aCve = 1234".
                Dim dav2 = New DataView(davCdx.ToTable(), "aCve = " & obj, "", DataViewRowState.CurrentRows)
                Dim dt = dav2.ToTable()

                ' These are reset before the lookup so that a grid with no davCdx match does not
                ' inherit the previous grid's employee and name.
                strEmp = ""
                strNomC = ""
                If dt.Rows.Count > 0 Then
                    Try
                        strEmp = dt.Rows(0).Item("aEmp")
                    Catch ex As Exception
                        strEmp = ""
                    End Try
                    Try
                        strNomC = dt.Rows(0).Item("aNomC").Trim
                    Catch ex As Exception
                        strNomC = ""
                    End Try
                End If

                Calcula_Tiempo()
            End If
        Next
    End Sub

    ''' <summary>
    ''' When the configuration panel is visible, Up raises the font size up to NudFont.Maximum.
    ''' Otherwise it moves up one row in the active grid intBtnX, in DataGrid11 (reloading its
    ''' lines) or in DataGrid12, depending on bolRecall and bolPage.
    ''' </summary>
    Private Sub btn_Up()
        If GroupBox1.Visible Then
            If NudFont.Value < NudFont.Maximum Then NudFont.Value += 1
            Cambiar_Tamaño_Letra()
        Else

            If bolRecall = False Then
                Dgv_Up(intBtnX)
            ElseIf bolRecall = True Then
                If bolPage = False Then

                    ' The index is clamped at 0, so pressing Up on the first row keeps it
                    ' selected.
                    intSelectedRow -= 1
                    If intSelectedRow < 0 Then
                        intSelectedRow = 0
                    End If

                    Try
                        If DataGrid11.VisibleRowCount > 0 Then
                            DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                            DataGrid11.CurrentRowIndex = intSelectedRow
                            DataGrid11.Select(DataGrid11.CurrentRowIndex)

                            ' Moving through the account list reloads that account's lines into
                            ' DataGrid12, just as a click does.
                            intCve = davCtas(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                            Exhibe_Nota()

                        End If

                    Catch ex As Exception

                    End Try

                ElseIf bolPage = True Then
                    ' Page 2 keeps its own position intSelectedRow2, so moving through lines does
                    ' not disturb the account position.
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

                End If

            End If


        End If


        LblImp.Focus()

    End Sub

    ''' <summary>
    ''' The mirror of btn_Up: it lowers the font to NudFont.Minimum or moves down one row. Outside
    ''' recall mode it moves only when btnBumpYellow is set for the active grid.
    ''' </summary>
    Private Sub btn_Down()
        If GroupBox1.Visible Then
            If NudFont.Value > NudFont.Minimum Then NudFont.Value -= 1
            Cambiar_Tamaño_Letra()
        Else


            If bolRecall = False Then
                If Not btnBumpYellow(intBtnX) = True Then
                    Exit Sub
                End If
                Dgv_Down(intBtnX)
            ElseIf bolRecall = True Then

                If bolPage = False Then
                    ' Counts rows through the binding manager and clamps to the last index, so
                    ' with 5 rows a Down on index 4 stays on 4.
                    Dim rowCount As Integer = DataGrid11.BindingContext(DataGrid11.DataSource, DataGrid11.DataMember).Count
                    intSelectedRow += 1
                    If intSelectedRow > rowCount - 1 Then
                        intSelectedRow = rowCount - 1
                    End If


                    Try

                        If DataGrid11.VisibleRowCount > 0 Then
                            DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                            DataGrid11.CurrentRowIndex = intSelectedRow
                            DataGrid11.Select(DataGrid11.CurrentRowIndex)

                            intCve = davCtas(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                            Exhibe_Nota()

                        End If

                    Catch ex As Exception

                    End Try

                ElseIf bolPage = True Then
                    Dim rowCount As Integer = DataGrid12.BindingContext(DataGrid12.DataSource, DataGrid12.DataMember).Count
                    intSelectedRow2 += 1
                    If intSelectedRow2 > rowCount - 1 Then
                        intSelectedRow2 = rowCount - 1
                    End If

                    Try

                        If DataGrid12.VisibleRowCount > 0 Then
                            DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                            DataGrid12.CurrentRowIndex = intSelectedRow2
                            DataGrid12.Select(DataGrid12.CurrentRowIndex)

                        End If
                    Catch ex As Exception

                    End Try


                End If
            End If


        End If

        LblImp.Focus()

    End Sub

    ''' <summary>
    ''' Selects the row above intSelectedRow in grid dgvId. bolUpDown is True while the selection is
    ''' being changed.
    ''' </summary>
    Sub Dgv_Up(ByVal dgvId As Integer)
        bolUpDown = True
        Try
            If dgv(dgvId).RowCount > 0 Then
                ' A white background marks a grid that is not taking navigation, so it is left
                ' untouched.
                If dgv(dgvId).BackgroundColor = Color.White Then
                    Exit Sub
                End If

                intSelectedRow -= 1

                If intSelectedRow < 0 Then
                    intSelectedRow = 0
                End If

                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(intSelectedRow).Selected = True
                ' Setting CurrentCell to column 7 scrolls the grid sideways, so the horizontal
                ' offset is saved here and restored after. A grid with fewer than 8 columns
                ' throws, and the exception is swallowed.
                Dim horizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(intSelectedRow).Cells(7)

                ' When the row falls outside the visible rows, it is centred. With 10 rows shown
                ' and row 25 selected, the first displayed row becomes 25-5=20; Math.Max keeps the
                ' result at 0 for rows near the top.
                If intSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse intSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, intSelectedRow - dgv(dgvId).DisplayedRowCount(False) \ 2)
                End If
                dgv(dgvId).HorizontalScrollingOffset = horizontalOffset

            End If
        Catch ex As Exception

        End Try

        bolUpDown = False

    End Sub

    ''' <summary>
    ''' Selects the row below intSelectedRow in grid dgvId, clamped to the last bound row, using the
    ''' same white-grid check, offset restore and centring as Dgv_Up.
    ''' </summary>
    Sub Dgv_Down(ByVal dgvId As Integer)

        bolUpDown = True

        Try
            If dgv(dgvId).RowCount > 0 Then
                If dgv(dgvId).BackgroundColor = Color.White Then
                    Exit Sub
                End If

                Dim rowCount As Integer = dgv(dgvId).BindingContext(dgv(dgvId).DataSource, dgv(dgvId).DataMember).Count

                ' The new index is computed in a local and clamped before it is committed, so
                ' intSelectedRow never goes past rowCount-1.
                Dim nuevoIntSelectedRow As Integer = intSelectedRow + 1
                If nuevoIntSelectedRow > rowCount - 1 Then
                    nuevoIntSelectedRow = rowCount - 1
                End If

                intSelectedRow = nuevoIntSelectedRow
                dgv(dgvId).ClearSelection()
                dgv(dgvId).Rows(nuevoIntSelectedRow).Selected = True

                Dim horizontalOffset As Integer = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(nuevoIntSelectedRow).Cells(7)

                If nuevoIntSelectedRow < dgv(dgvId).FirstDisplayedScrollingRowIndex OrElse nuevoIntSelectedRow >= dgv(dgvId).FirstDisplayedScrollingRowIndex + dgv(dgvId).DisplayedRowCount(False) Then
                    dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, nuevoIntSelectedRow - dgv(dgvId).DisplayedRowCount(False) \ 2)
                End If

                dgv(dgvId).HorizontalScrollingOffset = horizontalOffset

            End If
        Catch ex As Exception

        End Try

        bolUpDown = False

    End Sub

    ''' <summary>
    ''' Clears the highlighted rows in every one of the five grids that has a data source; grids
    ''' without one are skipped.
    ''' </summary>
    Private Sub Eliminar_Selected()
        For intI As Integer = 1 To 5
            If IsNothing(dgv(intI).DataSource) Then
            Else
                Dim rowCount As Integer = dgv(intI).BindingContext(dgv(intI).DataSource, dgv(intI).DataMember).Count
                Try
                    dgv(intI).ClearSelection()
                Catch ex As Exception

                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Has no effect while the configuration panel is open. In bolCmd mode it toggles between page
    ''' 1 (account list) and page 2 (lines); otherwise paging is left to Cambia_Pagina.
    ''' </summary>
    Private Sub btn_Page()
        If GroupBox1.Visible Then
            Exit Sub
        End If

        If bolCmd Then
            If bolPage = False Then
                bolPage = True
                btnPag.Text = "Pag 2"
                ' Entering page 2 always starts at the first line; the Try absorbs the error when
                ' DataGrid12 is empty.
                intSelectedRow2 = 0
                Try
                    DataGrid12.CurrentRowIndex = 0
                    DataGrid12.Select(DataGrid12.CurrentRowIndex)
                Catch ex As Exception

                End Try

            ElseIf bolPage = True Then
                bolPage = False
                btnPag.Text = "Pag 1"
                DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)

            End If
        Else
            Cambia_Pagina()
        End If

        LblImp.Focus()

    End Sub

    Private Sub Borra_Consultar()
        ' bolCmd is set before btn_Consultar so that the query runs in the recall mode that
        ' btn_Page checks.
        bolCmd = True
        btn_Consultar()

    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        ' Each DataGridViewN click passes N, matching the 1-to-5 indexes of the dgv and dav arrays
        ' used above.
        Sel_Dgv(1)

    End Sub

    Private Sub DataGridView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.Click
        Sel_Dgv(2)

    End Sub

    Private Sub DataGridView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.Click
        Sel_Dgv(3)

    End Sub

    Private Sub DataGridView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView4.Click
        Sel_Dgv(4)

    End Sub

    Private Sub DataGridView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView5.Click
        Sel_Dgv(5)

    End Sub

    Private Sub btnPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPag.Click
        btn_Page()

    End Sub

    Private Sub btnDow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDow.Click
        btn_Down()
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        btn_Up()
    End Sub


    ''' <summary>
    ''' Handles keys from the raw-input device: it marks them handled, turns the virtual key into a
    ''' character, and collects everything typed between "{" and "}" as one command.
    ''' </summary>
    Private Sub OnKeyPressed(ByVal sender As Object, ByVal e As RawInputEventArg)
        e.KeyPressEvent.Handled = True
        Dim intGeneral As Integer
        Dim strGeneral As String = e.KeyPressEvent.VKeyName
        intGeneral = e.KeyPressEvent.VKey

        If GroupBox1.Visible Then
            ' Escape closes the configuration panel only while it is visible; the key is still
            ' processed below.
            If e.KeyPressEvent.VKey = Keys.Escape Then
                Muestra_Conf()
            End If
        End If

        ' Top-row digits have virtual-key codes equal to their characters, so key 53 minus
        ' Asc("0")=48 gives "5".
        If intGeneral >= Asc("0"c) AndAlso intGeneral <= Asc("9"c) Then
            Dim numero As Integer = intGeneral - Asc("0"c)
            strGeneral = numero.ToString()
        ElseIf intGeneral >= Keys.NumPad0 AndAlso intGeneral <= Keys.NumPad9 Then
            strGeneral = (intGeneral - Keys.NumPad0).ToString()
        ElseIf intGeneral = Keys.Oem5 Then
            strGeneral = "|"
        ElseIf intGeneral = Keys.Oem1 Then
            strGeneral = ";"
        ElseIf intGeneral = Keys.Oem1 Then
            strGeneral = ";"
        ElseIf intGeneral = Keys.Oem4 Then
            strGeneral = "{"
        ElseIf intGeneral = Keys.Oem5 Then
            strGeneral = "|"
        ElseIf intGeneral = Keys.Oem6 Then
            strGeneral = "}"
        ElseIf intGeneral = Keys.LShiftKey Then
            strGeneral = String.Empty
        ElseIf intGeneral = Keys.ShiftKey Then
            strGeneral = String.Empty
        Else
            strGeneral = strGeneral
        End If

        ' Typing "{", 1, 2 and "}" calls ProcesaComando("12"). A "}" outside a capture is ignored,
        ' and a "{" during a capture is appended as text.
        If strGeneral = "{" AndAlso Not capturandoComando Then
            ' Inicio de un comando
            capturandoComando = True
            nuevoComando = False
            comandoActual = String.Empty
            teclaProcesada = True
        ElseIf strGeneral = "}" AndAlso capturandoComando Then
            ' Fin de un comando
            capturandoComando = False
            nuevoComando = True
            teclaProcesada = True
        ElseIf capturandoComando Then
            ' Capturando el comando
            comandoActual &= strGeneral
            teclaProcesada = True
        End If

        ' The flag is cleared before ProcesaComando runs, so each closing brace processes the
        ' command only once.
        If nuevoComando Then
            nuevoComando = False
            ProcesaComando(comandoActual)
        End If


    End Sub

End Class
