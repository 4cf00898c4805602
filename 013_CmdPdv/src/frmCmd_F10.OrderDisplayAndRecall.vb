' Manages the form's row of order grids and their buttons: it highlights a grid and selects its
' first row, makes a grid's button blink between red and a color chosen from the grid's aTip
' value, and clears highlights again. Cargar_Variables must run first, because it fills the
' slot-indexed arrays of buttons, grids, SQL objects, views and table names that the other methods
' index by grid number. A recall mode puts DataGrid11 and DataGrid12 in place of two grids; they
' list earlier orders for printer mImp and the lines of the chosen order. Other methods read a
' printer row into settings fields, set an order's sound flag, and play a sound on a background
' worker. Each database method opens a shared connection, logs failures through Grabar_ErrLog
' instead of raising them, and closes the connection in Finally.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports System.Math
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.XPath

Partial Public Class frmCmd_F10
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    ''' <summary>
    ''' Toggles grid dgvId between highlighted and normal, and does nothing for an empty grid. The
    ''' background color is the state flag: white means normal, and Proceso_Activar and
    ''' Boton_Parpadear test it the same way.
    ''' </summary>
    Private Sub Seleccionar_Grid(ByVal dgvId As Integer)
        If dgv(dgvId).Rows.Count <= 0 Then Exit Sub
        ' Highlight branch: selects the first row, makes column 7 of that row the current cell,
        ' stops Timer1 and starts Timer2 with intK2 reset to 0.
        If dgv(dgvId).BackgroundColor = Color.White Then
            dgv(dgvId).BackgroundColor = Color.Yellow
            Boton_Amarillo()
            dgv(dgvId).Rows(0).Selected = True
            ' Setting CurrentCell can scroll the grid sideways, so the horizontal offset is saved
            ' here and restored after the vertical scroll.
            Dim intx2 As Integer
            intx2 = dgv(dgvId).HorizontalScrollingOffset
            dgv(dgvId).CurrentCell = dgv(dgvId).Rows(0).Cells(7)
            ' 0 minus half the displayed row count is never positive, so Max returns 0 and the
            ' grid scrolls back to its first row; with 8 rows shown, Max(0, -4) = 0.
            dgv(dgvId).FirstDisplayedScrollingRowIndex = Max(0, 0 - dgv(dgvId).DisplayedRowCount(False) \ 2)
            dgv(dgvId).HorizontalScrollingOffset = intx2
            dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleYellow
            dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleYellow
            btnBorrar.Enabled = True
            Timer1.Enabled = False
            intK2 = 0
            Timer2.Enabled = True
        Else
            ' Normal branch: restores the striping, reloads intTip from the first row, clears the
            ' selection and restarts Timer1.
            dgv(dgvId).BackgroundColor = Color.White
            ' An Integer compared with False is compared with 0, so even grid numbers start with
            ' light gray rows and odd ones with white; grid 2 is gray then white and grid 3 is
            ' white then gray, so neighbouring grids alternate.
            If dgvId Mod 2 = False Then
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Else
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            End If
            ' An empty view or a null aTip makes this read throw. intTip then falls back to 1,
            ' which Asignar_Color treats like types 0 to 5.
            Try
                intTip = dav(dgvId)(0)("aTip")
            Catch ex As Exception
                intTip = 1
            End Try
            Boton_Azul()
            Verificar_Borrar()
            dgv(dgvId).ClearSelection()
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns every highlighted grid to normal, then calls Exhibir_Comandas. Timer1 stays off from
    ''' the start to the end of the pass.
    ''' </summary>
    Private Sub Proceso_Activar()
        Timer1.Enabled = False
        Dim intX As Integer
        For intX = 1 To numCtas
            If dgv(intX).BackgroundColor = Yellow Then
                ' intBtn ends as the number of the last yellow grid found; with grids 2 and 5
                ' yellow it ends as 5, and with none yellow it keeps its earlier value.
                intBtn = intX
                dgv(intX).BackgroundColor = White
                ' Uses the same parity striping as Seleccionar_Grid, so a cleared grid looks as it
                ' did before it was highlighted.
                If intX Mod 2 = False Then
                    dgv(intX).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(intX).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(intX).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(intX).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    intTip = dav(intX)(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                Verificar_Borrar()
                dgv(intX).ClearSelection()
            End If
        Next
        Exhibir_Comandas()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Each call flips button intCmd between red and its normal color, so repeated calls make it
    ''' blink. The normal color is yellow while grid intCmd is highlighted; otherwise Asignar_Color
    ''' picks it from intTip. Both helpers set strAdj, the image path loaded next. A missing or
    ''' unreadable image leaves the button with no background image.
    ''' </summary>
    Private Sub Boton_Parpadear()
        If btnCmd(intCmd).BackColor = Color.Red Then
            If dgv(intCmd).BackgroundColor = Color.White Then
                Asignar_Color()
            Else
                Asignar_ColorAmarillo()
            End If
            Try
                Asignar_Imagen_Boton(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                btnCmd(intCmd).BackgroundImage = Nothing
            End Try
        Else
            ' On page 1 the red button gets white text; on any other page it gets yellow text.
            If page <> 1 Then
                btnCmd(intCmd).ForeColor = Color.Yellow
            Else
                btnCmd(intCmd).ForeColor = Color.White
            End If
            btnCmd(intCmd).BackColor = Color.Red
            ' Mid(CurDir(), 1, 2) keeps the drive part of the current directory, such as "D:" from
            ' "D:\App", so button images are looked up on the drive the program runs from.
            strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC20.png"
            Try
                Asignar_Imagen_Boton(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                btnCmd(intCmd).BackgroundImage = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Picks the button colors and image path from intTip and page. Types 0 to 5 use the blue
    ''' family and any other type the green family; page 1 uses darker shades with white text, and
    ''' other pages lighter shades with black text. For example, intTip 7 on page 2 gives LimeGreen
    ''' with black text.
    ''' </summary>
    Private Sub Asignar_Color()
        Select Case intTip
            Case 0, 1, 2, 3, 4, 5
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC10.png"
                    btnCmd(intCmd).BackColor = DarkCyan
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC12.png"
                    btnCmd(intCmd).BackColor = Blue
                    btnCmd(intCmd).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC1.png"
                    btnCmd(intCmd).BackColor = LimeGreen
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC9.png"
                    btnCmd(intCmd).BackColor = Green
                    btnCmd(intCmd).ForeColor = Color.White
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Yellow with black text, matching a highlighted grid.
    ''' </summary>
    Private Sub Asignar_ColorAmarillo()
        strAdj = Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Botones\Base\MiradorD300_BotonC7.png"
        btnCmd(intCmd).BackColor = Yellow
        btnCmd(intCmd).ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal for the queries this file builds as strings. Blank or
    ''' whitespace input returns the bare word NULL. Otherwise each single quote is doubled and
    ''' trailing spaces are dropped, so "O'Hara  " becomes 'O''Hara'; leading spaces are kept.
    ''' Integer arguments such as intCve are converted to text first, so 42 becomes '42'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.TrimEnd & "'"
    End Function

    ''' <summary>
    ''' Shows the executable's file version and last-write date in lblVersion; the path is strPF
    ''' followed by a fixed folder and file name.
    ''' </summary>
    Private Sub Exhibe_Version()
        strPath = "\Grupo MIRADOR\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        strSft = strPF & strPath & strSft
        Dim strBD As New FileInfo(strSft)
        strVerFec = strBD.LastWriteTime.ToShortDateString()
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        lblVersion.Text = "Versión  " & strVerNum & "  " & strVerFec
    End Sub

    ''' <summary>
    ''' Fills the slot-indexed arrays used across the form. Slots 1 to 9 use literal indexes and the
    ''' tenth control goes to slot numCtas, so loops over 1 To numCtas reach all ten controls only
    ''' when numCtas is 10. This method sets no slot 0.
    ''' </summary>
    Private Sub Cargar_Variables()
        btnCmd(1) = Button1
        btnCmd(2) = Button2
        btnCmd(3) = Button3
        btnCmd(4) = Button4
        btnCmd(5) = Button5
        btnCmd(6) = Button6
        btnCmd(7) = Button7
        btnCmd(8) = Button8
        btnCmd(9) = Button9
        btnCmd(numCtas) = Button10
        btnBump(1) = btn1
        btnBump(2) = btn2
        btnBump(3) = btn3
        btnBump(4) = btn4
        btnBump(5) = btn5
        btnBump(6) = btn6
        btnBump(7) = btn7
        btnBump(8) = btn8
        btnBump(9) = btn9
        btnBump(numCtas) = btn10
        Dim intJ As Integer
        ' Starts every bump button with its yellow flag cleared.
        For intJ = 1 To numCtas
            btnBumpYellow(intJ) = False
        Next intJ
        'dgv
        dgv(1) = DataGridView1
        dgv(2) = DataGridView2
        dgv(3) = DataGridView3
        dgv(4) = DataGridView4
        dgv(5) = DataGridView5
        dgv(6) = DataGridView6
        dgv(7) = DataGridView7
        dgv(8) = DataGridView8
        dgv(9) = DataGridView9
        dgv(numCtas) = DataGridView10
        '
        Leer_Conf_Local()
        '
        Dim intZ As Integer
        ' The grids must already be stored in dgv, because FormatDataGridView receives them by
        ' slot; Leer_Conf_Local runs between the two steps.
        For intZ = 1 To numCtas
            FormatDataGridView(dgv(intZ), True)
        Next intZ
        'Ejecuciones de sql adapters
        cnn(1) = New SqlConnection
        cnn(2) = New SqlConnection
        cnn(3) = New SqlConnection
        cnn(4) = New SqlConnection
        cnn(5) = New SqlConnection
        cnn(6) = New SqlConnection
        cnn(7) = New SqlConnection
        cnn(8) = New SqlConnection
        cnn(9) = New SqlConnection
        cnn(numCtas) = New SqlConnection
        dap(1) = New SqlDataAdapter
        dap(2) = New SqlDataAdapter
        dap(3) = New SqlDataAdapter
        dap(4) = New SqlDataAdapter
        dap(5) = New SqlDataAdapter
        dap(6) = New SqlDataAdapter
        dap(7) = New SqlDataAdapter
        dap(8) = New SqlDataAdapter
        dap(9) = New SqlDataAdapter
        dap(numCtas) = New SqlDataAdapter
        cmd(1) = New SqlCommand
        cmd(2) = New SqlCommand
        cmd(3) = New SqlCommand
        cmd(4) = New SqlCommand
        cmd(5) = New SqlCommand
        cmd(6) = New SqlCommand
        cmd(7) = New SqlCommand
        cmd(8) = New SqlCommand
        cmd(9) = New SqlCommand
        cmd(numCtas) = New SqlCommand
        dar(1) = New SqlDataAdapter
        dar(2) = New SqlDataAdapter
        dar(3) = New SqlDataAdapter
        dar(4) = New SqlDataAdapter
        dar(5) = New SqlDataAdapter
        dar(6) = New SqlDataAdapter
        dar(7) = New SqlDataAdapter
        dar(8) = New SqlDataAdapter
        dar(9) = New SqlDataAdapter
        dar(numCtas) = New SqlDataAdapter
        das(1) = New DataSet
        das(2) = New DataSet
        das(3) = New DataSet
        das(4) = New DataSet
        das(5) = New DataSet
        das(6) = New DataSet
        das(7) = New DataSet
        das(8) = New DataSet
        das(9) = New DataSet
        das(numCtas) = New DataSet
        dav(1) = New DataView
        dav(2) = New DataView
        dav(3) = New DataView
        dav(4) = New DataView
        dav(5) = New DataView
        dav(6) = New DataView
        dav(7) = New DataView
        dav(8) = New DataView
        dav(9) = New DataView
        dav(numCtas) = New DataView
        dat(1) = New DataTable
        dat(2) = New DataTable
        dat(3) = New DataTable
        dat(4) = New DataTable
        dat(5) = New DataTable
        dat(6) = New DataTable
        dat(7) = New DataTable
        dat(8) = New DataTable
        dat(9) = New DataTable
        dat(numCtas) = New DataTable
        ' Table names tabCdx1 to tabCdx10 follow the slot numbers.
        tab(1) = "tabCdx1"
        tab(2) = "tabCdx2"
        tab(3) = "tabCdx3"
        tab(4) = "tabCdx4"
        tab(5) = "tabCdx5"
        tab(6) = "tabCdx6"
        tab(7) = "tabCdx7"
        tab(8) = "tabCdx8"
        tab(9) = "tabCdx9"
        tab(numCtas) = "tabCdx10"
    End Sub

#End Region

#Region "Consultar notas anteriores"

    ''' <summary>
    ''' logBtnDel marks this call as a button press so btn_Consultar writes its debug log lines;
    ''' btn_Consultar sets it back to False before it returns.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        logBtnDel = True
        btn_Consultar()
    End Sub

    ''' <summary>
    ''' Toggles between the live grids and recall mode, with bolCmd holding the current mode; the
    ''' call is ignored while GroupBox1 is shown. Entering recall brings DataGrid11 and DataGrid12
    ''' in front of grids 9 and numCtas, loads the earlier orders and shows the lines of the first
    ''' one. Leaving recall reverses the stacking and restores the page label.
    ''' </summary>
    Private Sub btn_Consultar()
        If GroupBox1.Visible = True Then
            Exit Sub
        Else
            Cursor.Current = Cursors.WaitCursor
        End If
        ' Recall always starts with the first order row selected.
        intSelectedRow = 0 'selecciona primer Row del DataGrid
        Select Case bolCmd
            Case False
                If logBtnDel = True Then
                    ' Log lines are written only when the debug marker file exists on the
                    ' program's drive.
                    If File.Exists(Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Debug_CmdEle.dat") = True Then
                        strMsgLog = "Muestra consulta pedidos anteriores"
                        'Graba a file
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
                dgv(9).SendToBack()
                dgv(numCtas).SendToBack()
                DataGrid11.BringToFront()
                DataGrid12.BringToFront()
                DataGrid11.Visible = True
                DataGrid12.Visible = True
                ' Exhibe_Ctas refills the order list, then Limpiar_Nota empties the lines grid
                ' before the first order's lines are loaded below.
                Exhibe_Ctas()
                Limpiar_Nota()
                ' With no earlier orders, row 0 doesn't exist. The error is swallowed and the
                ' lines stay cleared by Limpiar_Nota.
                Try
                    DataGrid11.CurrentRowIndex = 0
                    intCve = CInt(davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim)
                    DataGrid11.Select(DataGrid11.CurrentRowIndex)
                    Exhibe_Nota()
                Catch ex As Exception
                End Try
                ' The button text changes to Regresa, so the same button is used to leave recall
                ' mode.
                btnConsultar.Text = "Regresa"
                bolCmd = True
                bolRecall = True
                btnPag.Text = "Pag 1"
                Eliminar_Selected()
            Case True
                If logBtnDel = True Then
                    If File.Exists(Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Debug_CmdEle.dat") = True Then
                        strMsgLog = " Cierra consulta pedidos anteriores"
                        'Graba a file
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
                dgv(9).BringToFront()
                dgv(numCtas).BringToFront()
                DataGrid11.SendToBack()
                DataGrid12.SendToBack()
                DataGrid11.Visible = False
                DataGrid12.Visible = False
                btnConsultar.Text = "Consulta"
                bolCmd = False
                bolRecall = False
                ' Leaving recall also clears bolPage and puts the live page number back in the
                ' label.
                bolPage = False
                btnPag.Text = "Pag " & page
        End Select
        logBtnDel = False
        LblImp.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads earlier orders with status '1' for printer mImp, newest aFecBor first, with ties
    ''' ordered by aCta. Limpiar_Ctas runs first, so if this query fails the grid shows that
    ''' method's result rather than the previous list. The bound view is the table's DefaultView;
    ''' DataGrid11_Click and btn_Consultar read aCve from it by row index.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Limpiar_Ctas()
        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("1") & " AND aImp = " & PreparaStr(mImp) & " ORDER BY aFecBor DESC, aCta ASC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If dasCtas IsNot Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Ctas - " & ex.Message.ToString
            'Graba a file
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Binds DataGrid11 to the rows with status 'x' for printer mImp, newest aHor first, using the
    ''' same shared connection and adapter as Exhibe_Ctas, which calls it as its reset step.
    ''' </summary>
    Private Sub Limpiar_Ctas()
        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()
            strCtas = "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("x") & " AND aImp = " & PreparaStr(mImp) & " ORDER BY aHor DESC"
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)
            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If dasCtas IsNot Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Ctas - " & ex.Message.ToString
            'Graba a file
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row, and then only the focus moves.
    ''' Otherwise the clicked order's aCve becomes intCve, its lines are loaded, and intSelectedRow
    ''' records the row.
    ''' </summary>
    Private Sub DataGrid11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid11.Click
        If DataGrid11.CurrentRowIndex <> -1 Then
            DataGrid11.Select(DataGrid11.CurrentRowIndex)
            intCve = CInt(davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim)
            Exhibe_Nota()
            intSelectedRow = DataGrid11.CurrentRowIndex
        End If
        LblImp.Focus()
    End Sub

    ''' <summary>
    ''' Loads the lines of order intCve into DataGrid12 and writes a debug log line when the marker
    ''' file exists.
    ''' </summary>
    Private Sub Exhibe_Nota()
        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(intCve)
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If dasNot IsNot Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If
            If File.Exists(Mid(CurDir(), 1, 2) & "\MiradorDocs\Pdv\Debug_CmdEle.dat") = True Then
                ' The key is padded to 10 characters and the order number to six digits, e.g.
                ' 42 gives "000042". An order with no lines makes davNot(0) throw, and that is
                ' logged as an error.
                strMsgLog = "Consulta clave: " & davNot(0)(0).ToString.PadLeft(10, " ") & " nota: " & davNot(0)(1).ToString.PadLeft(6, "0")
                'Graba a file
                Grabar_ErrLog(strMsgLog)
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Nota - " & ex.Message.ToString
            'Graba a file
            Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
        ' After the connection is closed, each row's aCan is copied as text into aCan2, and a null
        ' quantity shows as "0"; aCan 3 gives "3". This loop is outside the Try, so after a failed
        ' load it works on whatever view davNot already holds.
        Dim intB As Integer
        For intB = 0 To davNot.Count - 1
            If IsDBNull(davNot(intB)("aCan")) Then intCan = 0 Else intCan = davNot(intB)("aCan")
            davNot(intB)("aCan2") = intCan.ToString
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Binds DataGrid12 to the lines for the fixed key 9999999, which this form uses as the cleared
    ''' state of the lines grid.
    ''' </summary>
    Private Sub Limpiar_Nota()
        Cursor.Current = Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()
            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr("9999999")
            dapNot.SelectCommand = New SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If dasNot IsNot Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Nota - " & ex.Message.ToString
            'Graba a file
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
    ''' Fills aCan2 for every row of grid dgvId. A quantity of 0, a null or an unreadable value
    ''' gives an empty cell, and any other value gives its text, so 2 gives "2". Unlike Exhibe_Nota,
    ''' this method hides zero.
    ''' </summary>
    Private Sub Asignar_Can2(ByVal dgvId As Integer)
        For intG = 0 To dav(dgvId).Count - 1
            Try
                If IsDBNull(dav(dgvId)(intG)("aCan")) Then intCan = 0 Else intCan = dav(dgvId)(intG)("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            If intCan = 0 Then dav(dgvId)(intG)("aCan2") = "" Else dav(dgvId)(intG)("aCan2") = intCan.ToString
        Next
    End Sub

#End Region

#Region "Leer impresora"
    ''' <summary>
    ''' Rereads the printer settings through Leer_Impresora.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Leer_Impresora()
    End Sub

    ''' <summary>
    ''' Reads the PdvImp row for printer mImp and copies columns by position into the printer
    ''' fields. Each read has its own default, so a null or wrongly typed column does not stop the
    ''' others: the name becomes "", mVecImp 100 "0" characters, mintMin 15, mintFmt 2 and mRec "".
    ''' With no matching row, the fields keep their earlier values.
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
                    Try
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
                        mintMin = darImp.GetInt32(6)
                    Catch ex As Exception
                        mintMin = 15  'minutos por default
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
            'Graba a file
            Grabar_ErrLog(strMsgLog)
        Finally
            If Not cmdImp Is Nothing Then cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

#End Region

#Region "BackgroundWorker EnviarSonido"

    ''' <summary>
    ''' Sets the first sound flag of order intCve to 1; for key 42 the text is UPDATE PdvCmc SET
    ''' PdvCmc_Son1 = '1' WHERE PdvCmc_Cve = '42'. The statement reaches the database only through
    ''' strDatos, which Actualiza_datosSon executes.
    ''' </summary>
    Private Sub Actualizar_Sonido1()
        strCon = "UPDATE PdvCmc SET PdvCmc_Son1 = " & PreparaStr(1) & " WHERE PdvCmc_Cve = " & PreparaStr(intCve)
        dapCon.UpdateCommand = New SqlCommand(strCon, cnnBDSon)
        strDatos = strCon
        Actualiza_datosSon()
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos on its own connection, so callers must set strDatos
    ''' first. Errors are logged, not raised, so callers cannot tell whether the update took place.
    ''' </summary>
    Private Sub Actualiza_datosSon()
        Try
            cnnBDSon.ConnectionString = modstrcnnBDPdv
            cnnBDSon.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDSon)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR F10 Actualiza_datosSon - " & ex.Message.ToString
            'Graba a file
            Grabar_ErrLog(strMsgLog)
        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDSon.Close()
            cnnBDSon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker's thread, so playing a sound to the end does not hold up the form.
    ''' </summary>
    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Enviar_Sonido()
    End Sub

    ''' <summary>
    ''' WaitToComplete blocks until the sound in strSonido ends, which is why this runs on bw1. A
    ''' missing or unplayable file is ignored without a log entry.
    ''' </summary>
    Private Sub Enviar_Sonido()
        Try
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
