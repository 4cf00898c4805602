' Handles how the order buttons and bump grids look, and a recall view of earlier orders.
' Selecting DataGridView4 or DataGridView5 toggles that grid between a white idle look and a
' yellow selected look. The toggle repaints the matching btnCmd and btnBump buttons and swaps
' Timer1 and Timer2. The color helpers share state through form fields: intCmd, intSet/intCol,
' intBtnX, intTip and strAdj. Each helper sets BackColor and the image path in strAdj, and
' Asignar_Imagen or Image.FromFile then applies the image. The recall view, toggled by
' btn_Consultar on bolCmd, loads accounts from vwCmc into DataGrid11 and the chosen account's
' lines from vwCmx into DataGrid12, opening and disposing the shared connections on every load.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    ' Bump cell colors

    Private Sub Seleccionar_Grid4()
        ' The yellow branch reads Rows(0) and Cells(7), so an empty grid returns here before any
        ' field or color changes.
        If DataGridView4.Rows.Count <= 0 Then
            Exit Sub
        End If

        ' intBtnX tells Boton_Amarillo2 and Boton_Azul2 which btnBump and btnBumpYellow entry to
        ' change, so it must be set before either of them runs.
        intBtnX = 4
        intSelectedRow = 0
        Eliminar_Selected()

        If mRes = 0 Then
            If davCdx4.Count <= 12 Then
            End If
        End If

        Try
            ' Select first row
            If DataGridView4.RowCount > 0 Then
                DataGridView4.Rows(0).Selected = True
            End If
        Catch ex1 As Exception
        End Try
        intCmd = intCmd

        ' Change color White to Yellow
        If DataGridView4.BackgroundColor = Color.White Then
            ' Yellow
            DataGridView4.BackgroundColor = Color.Yellow
            ' Paints the command button at 5*(intSet-1)+intCol and bump button 4 yellow.
            Me.Boton_Amarillo2()
            ' Select row 0 if not selected
            DataGridView4.Rows(0).Selected = True
            Dim h As Integer
            ' Setting CurrentCell can scroll the grid sideways to bring column 7 into view; the
            ' offset saved here is put back after the vertical scroll so the horizontal position
            ' stays where it was.
            h = DataGridView4.HorizontalScrollingOffset 'savehh

            ' True Select the cell
            DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(7)
            ' With target row 0 this is always 0: for example 10 displayed rows give 0 - 5 = -5,
            ' which Math.Max clamps to 0, so the grid scrolls to the top.
            DataGridView4.FirstDisplayedScrollingRowIndex = _
                Math.Max(0, 0 - DataGridView4.DisplayedRowCount(False) \ 2)

            DataGridView4.HorizontalScrollingOffset = h 'restorehh

            ' Yellow each cell in the row
            DataGridView4.RowsDefaultCellStyle = DGVCellStyleYellow
            ' Normal and alternating rows get the same yellow, so every row shows the selection
            ' instead of only alternate ones.
            DataGridView4.AlternatingRowsDefaultCellStyle = DGVCellStyleYellow

            ' btnBorrar is enabled outright while the grid is yellow; the white branch leaves that
            ' decision to Verificar_Borrar.
            btnBorrar.Enabled = True
            ' Start flashing
            Timer1.Enabled = False
            ' The yellow state runs Timer2 with its counter intK2 restarted from 0 and stops
            ' Timer1; the white state turns Timer1 back on.
            intK2 = 0
            Timer2.Enabled = True
        Else
            ' White 
            DataGridView4.BackgroundColor = Color.White
            ' Color each cell in the row
            If intBtnX Mod 2 = 0 Then
                ' intBtnX was set to 4 above, so this even branch is the one taken: light gray
                ' rows with white alternates.
                DataGridView4.RowsDefaultCellStyle = DGVCellStyleLightGray
                DataGridView4.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Else
                DataGridView4.RowsDefaultCellStyle = DGVCellStyleWhite
                DataGridView4.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            End If
            ' Boton_Azul2 restores the blue command button and white bump button and disposes the
            ' images they held.
            Me.Boton_Azul2()
            Me.Verificar_Borrar()
            ' Stop flashing
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as Seleccionar_Grid4 for DataGridView5 and bump button 5; a change to one needs
    ''' the same change in the other.
    ''' </summary>
    Private Sub Seleccionar_Grid5()
        If DataGridView5.Rows.Count <= 0 Then
            Exit Sub
        End If

        intBtnX = 5
        intSelectedRow = 0
        Eliminar_Selected()

        If mRes = 0 Then
            If davCdx5.Count <= 12 Then
            End If
        End If

        Try
            ' Select first row
            If DataGridView5.RowCount > 0 Then
                DataGridView5.Rows(0).Selected = True
            End If
        Catch ex1 As Exception
        End Try
        ' Change color White to Yellow
        If DataGridView5.BackgroundColor = Color.White Then
            ' Yellow
            DataGridView5.BackgroundColor = Color.Yellow
            Me.Boton_Amarillo2()
            ' Select row 0 if not selected
            DataGridView5.Rows(0).Selected = True
            Dim h As Integer
            h = DataGridView5.HorizontalScrollingOffset 'savehh

            ' True Select the cell
            DataGridView5.CurrentCell = DataGridView5.Rows(0).Cells(7)
            ' Same clamp as in Seleccionar_Grid4, so the grid always scrolls to row 0.
            DataGridView5.FirstDisplayedScrollingRowIndex = _
                Math.Max(0, 0 - DataGridView5.DisplayedRowCount(False) \ 2)

            DataGridView5.HorizontalScrollingOffset = h 'restorehh

            ' Yellow each cell in the row
            DataGridView5.RowsDefaultCellStyle = DGVCellStyleYellow
            DataGridView5.AlternatingRowsDefaultCellStyle = DGVCellStyleYellow

            btnBorrar.Enabled = True
            ' Start flashing
            Timer1.Enabled = False
            intK2 = 0
            Timer2.Enabled = True
        Else
            ' White 
            DataGridView5.BackgroundColor = Color.White
            ' Color each cell in the row
            If intBtnX Mod 2 = 0 Then
                DataGridView5.RowsDefaultCellStyle = DGVCellStyleLightGray
                DataGridView5.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Else
                ' intBtnX is 5 here, so this odd branch runs: white rows with light gray
                ' alternates, the reverse of grid 4's stripes.
                DataGridView5.RowsDefaultCellStyle = DGVCellStyleWhite
                DataGridView5.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            End If
            Me.Boton_Azul2()
            Me.Verificar_Borrar()
            ' Stop flashing
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The path starts with the first two characters of the current directory, for example "C:" for
    ''' C:\Pdv, so SierraDocs is looked up at the root of that drive.
    ''' </summary>
    Private Sub Boton_Rojo()
        ' Parpadea
        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
        btnCmd(intCmd).BackColor = Color.Red
        Call Asignar_Imagen(btnCmd(intCmd), strAdj)
        btnCmd(intCmd).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' intTip 6 to 9 gives green with the C9 image; any other value gives blue with C12. Each load
    ''' is in a Try, so a missing file leaves the button with no background image instead of
    ''' raising.
    ''' </summary>
    Private Sub Boton_Azul()
        Dim strAdj2 As String
        strAdj2 = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonBlanco.png"
        Select Case intTip
            Case 6, 7, 8, 9
                strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                btnCmd(intCmd).BackColor = Color.Green
            Case Else
                strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
                btnCmd(intCmd).BackColor = Color.Blue
        End Select

        Try
            btnCmd(intCmd).BackgroundImage = Image.FromFile(strAdj)
        Catch ex1 As Exception
            btnCmd(intCmd).BackgroundImage = Nothing
        End Try
        btnCmd(intCmd).ForeColor = Color.White

        ' Ticket product selected
        Try
            ' btnBumpYellow is cleared on both paths, so the flag reads False after this call
            ' whether or not the white image loaded.
            btnBump(intCmd).BackgroundImage = Image.FromFile(strAdj2)
            btnBumpYellow(intCmd) = False
        Catch ex1 As Exception
            btnBump(intCmd).BackgroundImage = Nothing
            btnBumpYellow(intCmd) = False
        End Try
        btnBump(intCmd).ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Unlike Boton_Azul, this targets the command button by intSet and intCol rather than intCmd,
    ''' and the bump button by intBtnX.
    ''' </summary>
    Private Sub Boton_Azul2()

        Dim strAdj2 As String
        strAdj2 = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonBlanco.png"
        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
        ' Five buttons per set: intSet 2 and intCol 3 give 5*1+3 = 8.
        btnCmd(5 * (intSet - 1) + intCol).BackColor = Color.Blue

        ' The old images are kept and disposed only after the new ones are assigned, so no button
        ' ever holds a disposed image, and each file image is released on the next change.
        Dim imgAnt As Image = btnCmd(5 * (intSet - 1) + intCol).BackgroundImage
        Dim imgBumpAnt As Image = btnBump(intBtnX).BackgroundImage
        Try
            btnCmd(5 * (intSet - 1) + intCol).BackgroundImage = Image.FromFile(strAdj)
            ' Ticket product selected
            btnBump(intBtnX).BackgroundImage = Image.FromFile(strAdj2)
            btnBumpYellow(intBtnX) = False
        Catch ex1 As Exception
            btnCmd(5 * (intSet - 1) + intCol).BackgroundImage = Nothing
            btnBump(intBtnX).BackgroundImage = Nothing
            btnBumpYellow(intBtnX) = False
        End Try
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
        If imgBumpAnt IsNot Nothing Then imgBumpAnt.Dispose()
        btnCmd(5 * (intSet - 1) + intCol).ForeColor = Color.White
        btnBump(intBtnX).ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Loads C7 twice, so each button gets its own Image instance; btnBumpYellow(intBtnX) ends True
    ''' only when both loads succeed.
    ''' </summary>
    Private Sub Boton_Amarillo2()
        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(5 * (intSet - 1) + intCol).BackColor = Color.Yellow

        Try
            btnCmd(5 * (intSet - 1) + intCol).BackgroundImage = Image.FromFile(strAdj)
            ' Ticket product selected
            btnBump(intBtnX).BackgroundImage = Image.FromFile(strAdj)
            btnBumpYellow(intBtnX) = True
        Catch ex1 As Exception
            btnCmd(5 * (intSet - 1) + intCol).BackgroundImage = Nothing
            btnBump(intBtnX).BackgroundImage = Nothing
            btnBumpYellow(intBtnX) = False
        End Try
        btnCmd(5 * (intSet - 1) + intCol).ForeColor = Color.Black
        btnBump(intBtnX).ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Disables all 20 buttons, then enables the five of the current set: intSet 3 gives intIni 11
    ''' and intFin 15. intIni and intFin are form fields and keep this range afterwards.
    ''' </summary>
    Private Sub Habilitar_Botones()
        For intB As Integer = 1 To 20
            btnCmd(intB).Enabled = False
        Next intB
        intIni = 5 * (intSet - 1) + 1
        intFin = intIni + 4
        For intB As Integer = intIni To intFin
            btnCmd(intB).Enabled = True
        Next intB
    End Sub

    ''' <summary>
    ''' Each call flips button intCmd between red and its normal color, so repeated calls make it
    ''' blink. Leaving red, it returns to the yellow look if grid number intCmd has a non-white
    ''' background, and to blue or green by intTip otherwise.
    ''' </summary>
    Private Sub Boton_Parpadear()
        ' Toggle the red blinking state
        If btnCmd(intCmd).BackColor = Color.Red Then
            ' Only intCmd 1 to 5 have a grid; for other values no case matches, BackColor stays
            ' red and the line below applies whatever path strAdj last held.
            Select Case intCmd
                Case 1
                    If DataGridView1.BackgroundColor = Color.White Then
                        Me.Asignar_Color()
                    Else
                        Me.Asignar_ColorAmarillo()
                    End If

                Case 2
                    If DataGridView2.BackgroundColor = Color.White Then
                        Me.Asignar_Color()
                    Else
                        Me.Asignar_ColorAmarillo()
                    End If
                Case 3
                    If DataGridView3.BackgroundColor = Color.White Then
                        Me.Asignar_Color()
                    Else
                        Me.Asignar_ColorAmarillo()
                    End If
                Case 4
                    If DataGridView4.BackgroundColor = Color.White Then
                        Me.Asignar_Color()
                    Else
                        Me.Asignar_ColorAmarillo()
                    End If
                Case 5
                    If DataGridView5.BackgroundColor = Color.White Then
                        Me.Asignar_Color()
                    Else
                        Me.Asignar_ColorAmarillo()
                    End If
            End Select
            ' Asignar_Color and Asignar_ColorAmarillo only set colors and strAdj, so the image is
            ' applied here.
            Call Asignar_Imagen(btnCmd(intCmd), strAdj)
        Else
            btnCmd(intCmd).BackColor = Color.Red
            strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
            ' Asignar_ColorRojo applies the C20 image itself, and the next line applies it once
            ' more.
            Me.Asignar_ColorRojo()
            Call Asignar_Imagen(btnCmd(intCmd), strAdj)
        End If

    End Sub
    ''' <summary>
    ''' Here intTip 0 to 5 is blue and any other value green. It only sets strAdj, so the caller
    ''' must pass it to Asignar_Imagen.
    ''' </summary>
    Private Sub Asignar_Color()
        Select Case intTip
            Case 0, 1, 2, 3, 4, 5
                strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
                btnCmd(intCmd).BackColor = Color.Blue
                btnCmd(intCmd).ForeColor = Color.White
            Case Else
                strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                btnCmd(intCmd).BackColor = Color.Green
                btnCmd(intCmd).ForeColor = Color.White
        End Select
    End Sub
    ''' <summary>
    ''' The only color helper that applies its own image.
    ''' </summary>
    Private Sub Asignar_ColorRojo()
        btnCmd(intCmd).BackColor = Color.Red
        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
        Call Asignar_Imagen(btnCmd(intCmd), strAdj)
    End Sub
    ''' <summary>
    ''' Same C7 image and black text as Boton_Amarillo2, so a blinking button returns to the
    ''' selected look.
    ''' </summary>
    Private Sub Asignar_ColorAmarillo()
        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(intCmd).BackColor = Color.Yellow
        btnCmd(intCmd).ForeColor = Color.Black
    End Sub
    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        ' logBtnDel lets btn_Consultar log the mode change; btn_Consultar sets it back to False at
        ' its end, so each click logs at most one line.
        logBtnDel = True
        Me.btn_Consultar()
    End Sub

    Private Sub btn_Consultar()

        ' bol_F and bol_T hold literal False and True so Select Case can switch on bolCmd; each
        ' branch flips bolCmd, so successive calls alternate between opening and closing the
        ' recall view.
        Dim bol_F As Boolean = False
        Dim bol_T As Boolean = True

        Cursor.Current = Cursors.WaitCursor
        intSelectedRow = 0

        Select Case bolCmd
            Case bol_F
                ' Muestra consulta pedidos anteriores 
                If logBtnDel = True Then
                    ' The log line is written only when the Debug_CmdEle.dat marker file exists
                    ' under SierraDocs\Pdv on the current drive.
                    If File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = "Muestra consulta pedidos anteriores"
                        Call Grabar_ErrLog(strMsgLog)
                    End If
                End If
                ' The bump grids go behind, and DataGrid11 (accounts) and DataGrid12 (lines) come
                ' to the front and become visible.
                DataGridView4.SendToBack()
                DataGridView5.SendToBack()

                DataGrid11.BringToFront()
                DataGrid12.BringToFront()
                DataGrid11.Visible = True
                DataGrid12.Visible = True

                ' Order matters: the account list loads first, then the detail grid is rebound,
                ' then the first account's key is read and its lines are shown.
                Call Exhibe_Ctas()
                Call Limpiar_Nota()
                ' With an empty list, davCtas(0) throws. The error is logged and the detail grid
                ' stays cleared.
                Try
                    DataGrid11.CurrentRowIndex = 0
                    ' aCve is read as text, trimmed and converted with CInt; a non-numeric key
                    ' throws and is logged by the Catch below.
                    intCve = CInt(davCtas(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim)
                    Call Exhibe_Nota()
                    DataGrid11.Select(DataGrid11.CurrentRowIndex)
                Catch ex1 As Exception
                    strMsgLog = "ERROR F20 btn_Consultar - " + ex1.Message.ToString
                    Call Grabar_ErrLog(strMsgLog)
                End Try

                ' The button text names the action the next click will take.
                btnConsultar.Text = "Regresa"
                bolCmd = True
                bolRecall = True
                Eliminar_Selected()

            Case bol_T
                ' Cierra consulta pedidos anteriores
                If logBtnDel = True Then
                    If File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = " Cierra consulta pedidos anteriores"
                        Call Grabar_ErrLog(strMsgLog)
                    End If
                End If
                ' Reverses the opening branch: bump grids in front, recall grids hidden.
                DataGridView4.BringToFront()
                DataGridView5.BringToFront()
                DataGrid11.SendToBack()
                DataGrid12.SendToBack()
                DataGrid11.Visible = False
                DataGrid12.Visible = False

                btnConsultar.Text = "Consulta"
                bolCmd = False
                bolRecall = False
                ' Leaving recall also resets paging: bolPage goes False and btnPag shows page 1
                ' again.
                bolPage = False
                btnPag.Text = "Pag 1"
        End Select
        logBtnDel = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Limpiar_Ctas runs first and rebinds DataGrid11. Then rows with aSta "1" and aImp equal to
    ''' mImp are read, newest aFecBor first, with ties ordered by aCta.
    ''' </summary>
    Private Sub Exhibe_Ctas()

        Call Limpiar_Ctas()

        Cursor.Current = Cursors.WaitCursor
        Try
            ' The connection string is set on every call, since each call ends by closing and
            ' disposing the shared connection.
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("1") & " AND aImp = @aImp ORDER BY aFecBor DESC, aCta ASC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            ' If() substitutes an empty string when mImp is Nothing, so the parameter always
            ' carries a value.
            dapCtas.SelectCommand.Parameters.AddWithValue("@aImp", If(mImp, String.Empty))
            dasCtas = New DataSet()
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView()
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Exhibe_Ctas - " + ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        Finally
            ' Runs on success and on failure; DataGrid11 keeps its binding to davCtas after the
            ' adapter, DataSet and connection are released.
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps as Exhibe_Ctas, but selects aSta "x" ordered by aHor, rebinding DataGrid11 to
    ''' those rows before Exhibe_Ctas loads the open accounts.
    ''' </summary>
    Private Sub Limpiar_Ctas()

        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("x") & " AND aImp = @aImp ORDER BY aHor DESC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            dapCtas.SelectCommand.Parameters.AddWithValue("@aImp", If(mImp, String.Empty))
            dasCtas = New DataSet()
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView()
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Limpiar_Ctas - " + ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DataGrid11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid11.Click
        ' CurrentRowIndex is -1 when the grid has no current row, so a click on an empty list does
        ' nothing.
        If DataGrid11.CurrentRowIndex <> -1 Then
            DataGrid11.Select(DataGrid11.CurrentRowIndex)
            ' The key of the clicked row goes into intCve, which Exhibe_Nota uses in its query.
            intCve = CInt(davCtas(DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim)
            Exhibe_Nota()
        End If
    End Sub
    ''' <summary>
    ''' Loads the lines of account intCve from vwCmx into DataGrid12, then fills the aCan2 display
    ''' column.
    ''' </summary>
    Private Sub Exhibe_Nota()

        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(CStr(intCve))
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet()
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView()
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If
            If File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                ' Logs the first two columns of the first row: the first padded with spaces to 10,
                ' the second with zeros to 6, so 123 and 45 give "       123" and "000045". With
                ' no rows, Item(0) throws and the Catch logs an error.
                strMsgLog = "Consulta clave: " & davNot.Item(0).Item(0).ToString.PadLeft(10, " "c) & _
                    " nota: " & davNot.Item(0).Item(1).ToString.PadLeft(6, "0"c)
                Call Grabar_ErrLog(strMsgLog)
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Exhibe_Nota - " + ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try

        ' Agrega columna de cantidades
        For intN As Integer = 0 To davNot.Count - 1
            If IsDBNull(davNot(intN).Item("aCan")) Then
                davNot(intN).Item("aCan2") = ""
            Else
                intCan = CInt(davNot(intN).Item("aCan"))
                davNot(intN).Item("aCan2") = intCan.ToString
            End If
        Next intN
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebinds DataGrid12 to rows matching the fixed key 9999999, replacing the lines of the
    ''' previously shown account.
    ''' </summary>
    Private Sub Limpiar_Nota()

        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr("9999999")
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet()
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView()
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F20 Limpiar_Nota - " + ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills aCan2 for grid number intCmd from aCan: the integer as text, or blank when aCan is
    ''' null or zero, so 3 gives "3" and 0 gives "". Only intCmd 1 to 5 is handled. intG and intCan
    ''' are form fields and are overwritten.
    ''' </summary>
    Private Sub Asignar_Can2()
        Select Case intCmd
            Case 1
                For intG = 0 To davCdx1.Count - 1
                    If IsDBNull(davCdx1(intG).Item("aCan")) Then
                        intCan = 0
                    Else
                        intCan = CInt(davCdx1(intG).Item("aCan"))
                    End If
                    If intCan = 0 Then
                        davCdx1(intG).Item("aCan2") = ""
                    Else
                        davCdx1(intG).Item("aCan2") = intCan.ToString
                    End If
                Next intG
            Case 2
                For intG = 0 To davCdx2.Count - 1
                    If IsDBNull(davCdx2(intG).Item("aCan")) Then
                        intCan = 0
                    Else
                        intCan = CInt(davCdx2(intG).Item("aCan"))
                    End If
                    If intCan = 0 Then
                        davCdx2(intG).Item("aCan2") = ""
                    Else
                        davCdx2(intG).Item("aCan2") = intCan.ToString
                    End If
                Next intG
            Case 3
                For intG = 0 To davCdx3.Count - 1
                    If IsDBNull(davCdx3(intG).Item("aCan")) Then
                        intCan = 0
                    Else
                        intCan = CInt(davCdx3(intG).Item("aCan"))
                    End If
                    If intCan = 0 Then
                        davCdx3(intG).Item("aCan2") = ""
                    Else
                        davCdx3(intG).Item("aCan2") = intCan.ToString
                    End If
                Next intG
            Case 4
                For intG = 0 To davCdx4.Count - 1
                    ' Only grid 4 wraps the read, so any error reading or converting aCan counts
                    ' as 0 and blanks the cell instead of stopping the loop.
                    Try
                        If IsDBNull(davCdx4(intG).Item("aCan")) Then
                            intCan = 0
                        Else
                            intCan = CInt(davCdx4(intG).Item("aCan"))
                        End If
                    Catch exIsDBNull_aCan_4 As Exception
                        intCan = 0
                    End Try
                    If intCan = 0 Then
                        davCdx4(intG).Item("aCan2") = ""
                    Else
                        davCdx4(intG).Item("aCan2") = intCan.ToString
                    End If
                Next intG
            Case 5
                For intG = 0 To davCdx5.Count - 1
                    If IsDBNull(davCdx5(intG).Item("aCan")) Then
                        intCan = 0
                    Else
                        intCan = CInt(davCdx5(intG).Item("aCan"))
                    End If
                    If intCan = 0 Then
                        davCdx5(intG).Item("aCan2") = ""
                    Else
                        davCdx5(intG).Item("aCan2") = intCan.ToString
                    End If
                Next intG
        End Select
    End Sub

    ''' <summary>
    ''' Calls Leer_Impresora, then beeps as an audible sign that the click was handled.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Call Leer_Impresora()
        Beep()
    End Sub
End Class
