' Shows kitchen orders on a point-of-sale form and lets the user select them. Exhibe_Comanda4 and
' Exhibe_Comanda5 load the order whose key is in the shared field intCve from the vwCmx view into
' grids 4 and 5, paint cancelled items red, and may append a footer row naming the service type.
' Exhibe_Comanda6 and Exhibe_Botones read the shared view davCdx to label and colour order buttons
' by elapsed minutes, and Asignar_Imagen swaps each button's background image. Seleccionar_Grid1
' to 3 toggle a grid between selected (yellow) and normal, switching Timer1 and Timer2. Before the
' helpers Asignar_Can2, Calcula_Tiempo and Boton_Azul2 run, the code sets intCmd to the grid
' number.
Imports RawInput
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Threading
Imports System.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    '
    '
    '
    '
    '
    '
    '

    ''' <summary>
    ''' Loads order intCve into grid 4, logs it once if the debug file is present, and marks
    ''' cancelled items. It then adds a service-type row and either times the order or clears its
    ''' button when no rows came back. Errors are written to the error log and leave grid 4 empty.
    ''' </summary>
    Private Sub Exhibe_Comanda4()
        '
        Try
            ' The connection string is set on every call because the Finally block closes and
            ' disposes this same connection object at the end of each run.
            cnnBDCdx4.ConnectionString = modstrcnnBDPdv
            cnnBDCdx4.Open()
            ' The key comes from the shared field intCve, so the caller must set it before
            ' calling. It is passed through PreparaStr before it is appended to the SQL text.
            strCdx4 = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(intCve)
            dapCdx4.SelectCommand = New SqlCommand(strCdx4, cnnBDCdx4)
            dasCdx4 = New DataSet
            dapCdx4.Fill(dasCdx4, "tabCdx4")
            datCdx4 = dasCdx4.Tables("tabCdx4")
            If Not dasCdx4 Is Nothing Then
                davCdx4 = New DataView
                ' The grid is bound to the table's DefaultView, so the service-type row added to
                ' davCdx4 later in this method also shows in DataGridView4.
                davCdx4 = dasCdx4.Tables("tabCdx4").DefaultView
                DataGridView4.DataSource = davCdx4
                FormatDataGridView(DataGridView4)
                '
                If Not davCdx4.Count <= 0 AndAlso
                    IO.File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                    ' lstCtas holds the first-column values already logged, so each order is
                    ' written once for as long as its key stays in the list.
                    If Not lstCtas.Contains(davCdx4.Item(0).Item(0)) Then
                        ' Column 4 of the last row is the start time. The hours are not wrapped at
                        ' 24: 26 h 5 min 9 s formats as "26:05:09".
                        Dim dtFecI As DateTime = davCdx4.Item(davCdx4.Count - 1).Item(4)
                        Dim elapsedTime As TimeSpan = DateTime.Now - dtFecI
                        Dim strEleTie As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(elapsedTime.TotalHours)), elapsedTime.Minutes, elapsedTime.Seconds)
                        ' Column 2 is zero-padded to 6 characters, the row count is right-aligned
                        ' in 3, and the grid number and intSet are zero-padded to 2, so grid 4
                        ' logs "04".
                        strMsgLog = String.Concat(" Muestra Comanda clave: ", davCdx4.Item(0).Item(0),
                                                      " cuenta: ", davCdx4.Item(0).Item(1).ToString.PadLeft(10, " "),
                                                      " pos: ", davCdx4.Item(0).Item(2).ToString.PadLeft(6, "0"),
                                                      " plus: ", davCdx4.Count.ToString.PadLeft(3, " "),
                                                      " fecha: ", dtFecI.ToString("yyyy/MM/dd HH:mm:ss"),
                                                      " tiempo: ", strEleTie, " dgv: ", 4.ToString.PadLeft(2, "0"),
                                                      " pagina: ", intSet.ToString.PadLeft(2, "0"))
                        ' The key is recorded only when Grabar_ErrLog returns True, so a failed
                        ' write is tried again the next time the order is shown.
                        If Grabar_ErrLog(strMsgLog) Then
                            lstCtas.Add(davCdx4.Item(0).Item(0))
                        End If
                    End If
                End If
                '
                DataGridView4.RowsDefaultCellStyle = DGVCellStyleWhite
                DataGridView4.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                For Each row As DataGridViewRow In DataGridView4.Rows
                    ' The null check comes first so ToString is never called on a missing value in
                    ' column 7.
                    If row.Cells.Item(7).Value IsNot Nothing AndAlso row.Cells.Item(7).Value.ToString.Contains("** CANCELADO **") Then
                        row.DefaultCellStyle.BackColor = Color.Red
                        row.DefaultCellStyle.ForeColor = Color.White
                        ' Two carriage returns and "Cuenta: " plus the column 1 value are
                        ' appended, which makes the cancelled description span several lines. The
                        ' rows are refilled from the database on each call, so the suffix is not
                        ' added twice.
                        row.Cells.Item(7).Value = String.Concat(row.Cells.Item(7).Value.ToString.Trim & vbCr, vbCr, "Cuenta: ", row.Cells.Item(1).Value)
                    End If
                Next
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Exhibe_Comanda4 - " & ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
            ' After a failure the view is left empty, either as a new DataView or by clearing its
            ' existing table, so the count checks below take the empty-order path.
            If davCdx4 Is Nothing OrElse davCdx4.Table Is Nothing Then davCdx4 = New DataView Else davCdx4.Table.Clear()
        Finally
            ' Disposing the DataSet does not clear its tables, so davCdx4 keeps its rows for the
            ' steps after the Try block.
            dapCdx4.Dispose()
            dasCdx4.Dispose()
            cnnBDCdx4.Close()
            cnnBDCdx4.Dispose()
        End Try
        '
        If Not Mid(mVecPdv, 34, 1) = "1" Then
            If Not davCdx4.Count <= 0 Then
                Try
                    ' aTip is read from the first row. A missing or non-numeric value falls back
                    ' to type 1.
                    intTip = davCdx4.Item(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    ' mdavTpo is indexed from zero, so aTip 3 reads mdavTpo(2). A failed lookup
                    ' falls back to "Comedor".
                    strNomTip = mdavTpo(intTip - 1)("aDes").Trim
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                '
                Try
                    ' AddNew adds a row to the bound table with only aNomL set, which raises the
                    ' view count by one. Any error is swallowed, so the footer is optional.
                    Dim row As DataRowView = Me.davCdx4.AddNew()
                    row.BeginEdit()
                    row("aNomL") = strNomTip
                    row.EndEdit()
                Catch ex As Exception
                End Try
            End If
        End If
        ' The grid number is stored in intCmd before Asignar_Can2 and the branch below call the
        ' shared helpers.
        intCmd = 4
        Call Asignar_Can2()
        ' A non-empty order is timed. An empty one has its button text cleared and is passed to
        ' Boton_Azul2 with intTip 1.
        If Not davCdx4.Count <= 0 Then
            Call Calcula_Tiempo()
            DataGridView4.BackgroundColor = Color.White
        Else
            Button4.Text = ""
            DataGridView4.BackgroundColor = Color.White
            intTip = 1
            If Not davCdx4.Count <= 0 Then
                Try
                    intTip = davCdx4.Item(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
            End If
            Call Boton_Azul2()
        End If
        '
    End Sub

    ''' <summary>
    ''' Follows the same steps as Exhibe_Comanda4, using the connection, adapter, data set and view
    ''' numbered 5, DataGridView5 and Button5. It logs "05" as the grid number.
    ''' </summary>
    Private Sub Exhibe_Comanda5()
        '
        Try
            cnnBDCdx5.ConnectionString = modstrcnnBDPdv
            cnnBDCdx5.Open()
            strCdx5 = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(intCve)
            dapCdx5.SelectCommand = New SqlCommand(strCdx5, cnnBDCdx5)
            dasCdx5 = New DataSet
            dapCdx5.Fill(dasCdx5, "tabCdx5")
            datCdx5 = dasCdx5.Tables("tabCdx5")
            If Not dasCdx5 Is Nothing Then
                davCdx5 = New DataView
                davCdx5 = dasCdx5.Tables("tabCdx5").DefaultView
                DataGridView5.DataSource = davCdx5
                FormatDataGridView(DataGridView5)
                '
                If Not davCdx5.Count <= 0 AndAlso
                    IO.File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                    If Not lstCtas.Contains(davCdx5.Item(0).Item(0)) Then
                        Dim dtFecI As DateTime = davCdx5.Item(davCdx5.Count - 1).Item(4)
                        Dim elapsedTime As TimeSpan = DateTime.Now - dtFecI
                        Dim strEleTie As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(elapsedTime.TotalHours)), elapsedTime.Minutes, elapsedTime.Seconds)
                        strMsgLog = String.Concat(" Muestra Comanda clave: ", davCdx5.Item(0).Item(0),
                                                      " cuenta: ", davCdx5.Item(0).Item(1).ToString.PadLeft(10, " "),
                                                      " pos: ", davCdx5.Item(0).Item(2).ToString.PadLeft(6, "0"),
                                                      " plus: ", davCdx5.Count.ToString.PadLeft(3, " "),
                                                      " fecha: ", dtFecI.ToString("yyyy/MM/dd HH:mm:ss"),
                                                      " tiempo: ", strEleTie, " dgv: ", 5.ToString.PadLeft(2, "0"),
                                                      " pagina: ", intSet.ToString.PadLeft(2, "0"))
                        If Grabar_ErrLog(strMsgLog) Then
                            lstCtas.Add(davCdx5.Item(0).Item(0))
                        End If
                    End If
                End If
                '
                DataGridView5.RowsDefaultCellStyle = DGVCellStyleLightGray
                DataGridView5.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                For Each row As DataGridViewRow In DataGridView5.Rows
                    If row.Cells.Item(7).Value IsNot Nothing AndAlso row.Cells.Item(7).Value.ToString.Contains("** CANCELADO **") Then
                        row.DefaultCellStyle.BackColor = Color.Red
                        row.DefaultCellStyle.ForeColor = Color.White
                        row.Cells.Item(7).Value = String.Concat(row.Cells.Item(7).Value.ToString.Trim & vbCr, vbCr, "Cuenta: ", row.Cells.Item(1).Value)
                    End If
                Next
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Exhibe_Comanda5 - " & ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
            ' As in grid 4, the failure path leaves an empty view so the code below sees zero
            ' rows.
            If davCdx5 Is Nothing OrElse davCdx5.Table Is Nothing Then davCdx5 = New DataView Else davCdx5.Table.Clear()
        Finally
            dapCdx5.Dispose()
            dasCdx5.Dispose()
            cnnBDCdx5.Close()
            cnnBDCdx5.Dispose()
        End Try
        '
        If Not Mid(mVecPdv, 34, 1) = "1" Then
            If Not davCdx5.Count <= 0 Then
                Try
                    intTip = davCdx5.Item(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    strNomTip = mdavTpo(intTip - 1)("aDes").Trim
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                '
                Try
                    ' The footer row is added through davCdx5, so it shows in DataGridView5, which
                    ' is bound to that view's table.
                    Dim row As DataRowView = Me.davCdx5.AddNew()
                    row.BeginEdit()
                    row("aNomL") = strNomTip
                    row.EndEdit()
                Catch ex As Exception
                End Try
            End If
        End If
        intCmd = 5
        Call Asignar_Can2()
        If Not davCdx5.Count <= 0 Then
            Call Calcula_Tiempo()
            DataGridView5.BackgroundColor = Color.White
        Else
            Button5.Text = ""
            DataGridView5.BackgroundColor = Color.White
            intTip = 1
            If Not davCdx5.Count <= 0 Then
                Try
                    intTip = davCdx5.Item(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
            End If
            Call Boton_Azul2()
        End If
        '
    End Sub

    ''' <summary>
    ''' Queries no database. It takes the service type of the sixth row of davCdx, because intCmd -
    ''' 1 is 5.
    ''' </summary>
    Private Sub Exhibe_Comanda6()
        intCmd = 6
        '
        Try
            ' When davCdx has fewer than six rows or aTip is unreadable, intTip becomes 0. For
            ' example, with four rows index 5 throws, Button6 is cleared and Boton_Azul2 runs.
            intTip = davCdx(intCmd - 1)("aTip")
        Catch ex As Exception
            intTip = 0
        End Try
        If intTip > 0 Then
            Call Calcula_Tiempo()
        Else
            Button6.Text = ""
            intTip = 0
            Call Boton_Azul2()
        End If
        '
    End Sub

    ''' <summary>
    ''' Walks every row of davCdx but fills only the first 20, from index 0 to 19, into btnCmd(1) to
    ''' btnCmd(20), so each button's index is the row index plus one.
    ''' </summary>
    Private Sub Exhibe_Botones()
        Dim intK00 As Integer
        intCmd = 0
        For intK00 = 0 To davCdx.Count - 1
            If intK00 < 20 Then
                '
                Try
                    ' Each field is read in its own Try block with a fallback: key and type fall
                    ' back to 0, account, position and name to "", and the date to today.
                    intCve = davCdx(intK00)("aCve")
                Catch ex As Exception
                    intCve = 0
                End Try
                Try
                    intTip = davCdx(intK00)("aTip")
                Catch ex As Exception
                    intTip = 0
                End Try
                Try
                    strCta = davCdx(intK00)("aCta")
                Catch ex As Exception
                    strCta = ""
                End Try
                Try
                    strPos = davCdx(intK00)("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try
                Try
                    datFec = davCdx(intK00)("aFec")
                Catch ex As Exception
                    datFec = Today
                End Try
                Try
                    strNomC = davCdx(intK00)("aNomC")
                    strNomC = strNomC.Trim
                Catch ex As Exception
                    strNomC = ""
                End Try
                ' Calcular_Tiempo runs after datFec is set, and the button text and minute total
                ' below use strTie, intHor and intMin.
                Call Calcular_Tiempo()
                '
                If Mid(mVecPdv, 126, 1) = "1" Then
                    If Len(strNomC) > 8 Then
                        strNomC = Mid(strNomC, 1, 8)
                    End If
                    btnCmd(intK00 + 1).Text = strCta & "  " & strTie & "  " & strNomC
                Else
                    btnCmd(intK00 + 1).Text = strCta & "  " & strTie & "  " & strPos
                End If
                ' The total is kept in minutes, so 1 h 15 min gives 75. When the total reaches
                ' mintMin or more, the button turns red with the C20 image, whatever its type.
                intMinutos(intK00 + 1) = intMin + (intHor * 60)
                If intMinutos(intK00 + 1) >= mintMin Then
                    strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC20.png"
                    btnCmd(intK00 + 1).BackColor = Color.Red
                    Call Asignar_Imagen(btnCmd(intK00 + 1), strAdj)
                    btnCmd(intK00 + 1).ForeColor = Color.White
                Else
                    ' Orders below the limit are green when their type is 6 to 9 and blue for any
                    ' other type, including the fallback 0.
                    Select Case intTip
                        Case 6 To 9
                            strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC9.png"
                            btnCmd(intK00 + 1).BackColor = Color.Green
                        Case Else
                            strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\MimeTia_BotonC12.png"
                            btnCmd(intK00 + 1).BackColor = Color.Blue
                    End Select
                    Call Asignar_Imagen(btnCmd(intK00 + 1), strAdj)
                    btnCmd(intK00 + 1).ForeColor = Color.White
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces a control's background image with one loaded from a file. The old image is disposed
    ''' only after the new one has been assigned, so the control never points at a disposed image.
    ''' </summary>
    Private Sub Asignar_Imagen(ByVal ctlBtn As Control, ByVal strRuta As String)
        Dim imgAnt As Image = ctlBtn.BackgroundImage
        Try
            ' Image.FromFile keeps the file locked until the image is disposed. Copying it into a
            ' new Bitmap lets the Using block release the file while the copy stays on the button.
            Using imgArc As Image = Image.FromFile(strRuta)
                ctlBtn.BackgroundImage = New Bitmap(imgArc)
            End Using
        Catch ex As Exception
            ' A missing or unreadable file leaves the button with no background image. No error is
            ' raised.
            ctlBtn.BackgroundImage = Nothing
        End Try
        If imgAnt IsNot Nothing Then
            imgAnt.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Toggles grid 1 between selected and normal, using the grid's background colour as the state:
    ''' white means unselected.
    ''' </summary>
    Private Sub Seleccionar_Grid1()
        ' Select data
        If DataGridView1.Rows.Count > 0 Then
            intBtnX = 1
            intSelectedRow = 0
            Call Eliminar_Selected()
            If mRes = 0 AndAlso davCdx1.Count <= 12 Then
            End If
            Try
                If DataGridView1.RowCount > 0 Then
                    ' Selecting row 0 is attempted in its own Try so a grid that changes while
                    ' this runs does not stop the toggle.
                    DataGridView1.Rows(0).Selected = True
                End If
            Catch ex As Exception
            End Try
            If DataGridView1.BackgroundColor = Color.White Then
                DataGridView1.BackgroundColor = Color.Yellow
                Call Boton_Amarillo2()
                DataGridView1.Rows(0).Selected = True
                ' The horizontal offset is saved before CurrentCell moves to column 7 and restored
                ' afterwards, so the grid does not scroll sideways.
                Dim offset As Integer = DataGridView1.HorizontalScrollingOffset
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(7)
                ' With the target row 0, Math.Max(0, 0 - n \ 2) is always 0. For example, 10
                ' displayed rows give Math.Max(0, -5), which is 0.
                DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - DataGridView1.DisplayedRowCount(False) \ 2)
                DataGridView1.HorizontalScrollingOffset = offset
                '
                DataGridView1.RowsDefaultCellStyle = DGVCellStyleYellow
                DataGridView1.AlternatingRowsDefaultCellStyle = DGVCellStyleYellow
                btnBorrar.Enabled = True
                ' While the grid is selected, Timer1 is off, Timer2 is on, and the counter intK2
                ' starts again from 0.
                Timer1.Enabled = False
                intK2 = 0
                Timer2.Enabled = True
            Else
                DataGridView1.BackgroundColor = Color.White
                ' intBtnX was set to 1 above, so grid 1 always takes the odd branch and starts
                ' with white rows.
                If intBtnX Mod 2 = 0 Then
                    DataGridView1.RowsDefaultCellStyle = DGVCellStyleLightGray
                    DataGridView1.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    DataGridView1.RowsDefaultCellStyle = DGVCellStyleWhite
                    DataGridView1.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Call Boton_Azul2()
                ' Leaving the selection returns the button to blue, runs Verificar_Borrar, and
                ' turns Timer1 back on.
                Call Verificar_Borrar()
                Timer1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as Seleccionar_Grid1 for grid 2. intBtnX is 2, so banding on deselect starts
    ''' with light gray rows.
    ''' </summary>
    Private Sub Seleccionar_Grid2()
        ' Select data
        If DataGridView2.Rows.Count > 0 Then
            intBtnX = 2
            intSelectedRow = 0
            Call Eliminar_Selected()
            If mRes = 0 AndAlso davCdx2.Count <= 12 Then
            End If
            Try
                If DataGridView2.RowCount > 0 Then
                    DataGridView2.Rows(0).Selected = True
                End If
            Catch ex As Exception
            End Try
            If DataGridView2.BackgroundColor = Color.White Then
                DataGridView2.BackgroundColor = Color.Yellow
                Call Boton_Amarillo2()
                DataGridView2.Rows(0).Selected = True
                Dim offset As Integer = DataGridView2.HorizontalScrollingOffset
                DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(7)
                DataGridView2.FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - DataGridView2.DisplayedRowCount(False) \ 2)
                DataGridView2.HorizontalScrollingOffset = offset
                '
                DataGridView2.RowsDefaultCellStyle = DGVCellStyleYellow
                DataGridView2.AlternatingRowsDefaultCellStyle = DGVCellStyleYellow
                btnBorrar.Enabled = True
                Timer1.Enabled = False
                intK2 = 0
                Timer2.Enabled = True
            Else
                DataGridView2.BackgroundColor = Color.White
                If intBtnX Mod 2 = 0 Then
                    DataGridView2.RowsDefaultCellStyle = DGVCellStyleLightGray
                    DataGridView2.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    DataGridView2.RowsDefaultCellStyle = DGVCellStyleWhite
                    DataGridView2.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Call Boton_Azul2()
                Call Verificar_Borrar()
                Timer1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as Seleccionar_Grid1 for grid 3. intBtnX is 3, so banding on deselect starts
    ''' with white rows.
    ''' </summary>
    Private Sub Seleccionar_Grid3()
        ' Select data
        If DataGridView3.Rows.Count > 0 Then
            intBtnX = 3
            intSelectedRow = 0
            Call Eliminar_Selected()
            If mRes = 0 AndAlso davCdx3.Count <= 12 Then
            End If
            Try
                If DataGridView3.RowCount > 0 Then
                    DataGridView3.Rows(0).Selected = True
                End If
            Catch ex As Exception
            End Try
            If DataGridView3.BackgroundColor = Color.White Then
                DataGridView3.BackgroundColor = Color.Yellow
                Call Boton_Amarillo2()
                DataGridView3.Rows(0).Selected = True
                Dim offset As Integer = DataGridView3.HorizontalScrollingOffset
                DataGridView3.CurrentCell = DataGridView3.Rows(0).Cells(7)
                DataGridView3.FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - DataGridView3.DisplayedRowCount(False) \ 2)
                DataGridView3.HorizontalScrollingOffset = offset
                '
                DataGridView3.RowsDefaultCellStyle = DGVCellStyleYellow
                DataGridView3.AlternatingRowsDefaultCellStyle = DGVCellStyleYellow
                btnBorrar.Enabled = True
                Timer1.Enabled = False
                intK2 = 0
                Timer2.Enabled = True
            Else
                DataGridView3.BackgroundColor = Color.White
                If intBtnX Mod 2 = 0 Then
                    DataGridView3.RowsDefaultCellStyle = DGVCellStyleLightGray
                    DataGridView3.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    DataGridView3.RowsDefaultCellStyle = DGVCellStyleWhite
                    DataGridView3.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Call Boton_Azul2()
                Call Verificar_Borrar()
                Timer1.Enabled = True
            End If
        End If
    End Sub

End Class
