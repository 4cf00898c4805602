' Drives the order screen's recall mode and its printer and sound helpers. Cargar_Variables must
' run first: it fills the 1-based button, grid and ADO.NET arrays that the other methods index.
' btn_Consultar switches between the live grids and the recall grids (DataGrid11 for orders,
' DataGrid12 for their lines) and flips bolCmd and bolRecall. btn_Up, btn_Down and
' DataGrid11_Click read those flags to decide which grid moves. Exhibe_Ctas, Exhibe_Nota,
' Leer_Impresora and Actualiza_datosSon each open their connection, query, then close and dispose
' it. They share intCve, intSelectedRow, davCtas and davNot, so intCve must be set before
' Exhibe_Nota or Actualizar_Sonido1 runs.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class frmCmd_F06
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills only indices 1 to 6 of the button and grid arrays and 1 to 10 of the connection,
    ''' adapter, command, dataset, view, table and table-name arrays, so every loop elsewhere runs
    ''' from 1. The grids are stored before Leer_Conf_Local and FormatDataGridView run.
    ''' </summary>
    Private Sub Cargar_Variables()
        btnCmd(1) = Button1
        btnCmd(2) = Button2
        btnCmd(3) = Button3
        btnCmd(4) = Button4
        btnCmd(5) = Button5
        btnCmd(6) = Button6

        btnBump(1) = btn1
        btnBump(2) = btn2
        btnBump(3) = btn3
        btnBump(4) = btn4
        btnBump(5) = btn5
        btnBump(6) = btn6

        ' Every slot starts not yellow, and btn_Down in live mode does nothing for a slot until
        ' its flag becomes True.
        For intG As Integer = 1 To 6
            btnBumpYellow(intG) = False
        Next

        dgv(1) = Me.DataGridView1
        dgv(2) = Me.DataGridView2
        dgv(3) = Me.DataGridView3
        dgv(4) = Me.DataGridView4
        dgv(5) = Me.DataGridView5
        dgv(6) = Me.DataGridView6

        Leer_Conf_Local()

        ' Formats the six grids only after Leer_Conf_Local has run, passing True for each one.
        For intG As Integer = 1 To 6
            FormatDataGridView(dgv(intG), True)
        Next

        cnn(1) = New SqlClient.SqlConnection
        cnn(2) = New SqlClient.SqlConnection
        cnn(3) = New SqlClient.SqlConnection
        cnn(4) = New SqlClient.SqlConnection
        cnn(5) = New SqlClient.SqlConnection
        cnn(6) = New SqlClient.SqlConnection
        cnn(7) = New SqlClient.SqlConnection
        cnn(8) = New SqlClient.SqlConnection
        cnn(9) = New SqlClient.SqlConnection
        cnn(10) = New SqlClient.SqlConnection


        dap(1) = New SqlClient.SqlDataAdapter
        dap(2) = New SqlClient.SqlDataAdapter
        dap(3) = New SqlClient.SqlDataAdapter
        dap(4) = New SqlClient.SqlDataAdapter
        dap(5) = New SqlClient.SqlDataAdapter
        dap(6) = New SqlClient.SqlDataAdapter
        dap(7) = New SqlClient.SqlDataAdapter
        dap(8) = New SqlClient.SqlDataAdapter
        dap(9) = New SqlClient.SqlDataAdapter
        dap(10) = New SqlClient.SqlDataAdapter

        cmd(1) = New SqlClient.SqlCommand
        cmd(2) = New SqlClient.SqlCommand
        cmd(3) = New SqlClient.SqlCommand
        cmd(4) = New SqlClient.SqlCommand
        cmd(5) = New SqlClient.SqlCommand
        cmd(6) = New SqlClient.SqlCommand
        cmd(7) = New SqlClient.SqlCommand
        cmd(8) = New SqlClient.SqlCommand
        cmd(9) = New SqlClient.SqlCommand
        cmd(10) = New SqlClient.SqlCommand

        dar(1) = New SqlClient.SqlDataAdapter
        dar(2) = New SqlClient.SqlDataAdapter
        dar(3) = New SqlClient.SqlDataAdapter
        dar(4) = New SqlClient.SqlDataAdapter
        dar(5) = New SqlClient.SqlDataAdapter
        dar(6) = New SqlClient.SqlDataAdapter
        dar(7) = New SqlClient.SqlDataAdapter
        dar(8) = New SqlClient.SqlDataAdapter
        dar(9) = New SqlClient.SqlDataAdapter
        dar(10) = New SqlClient.SqlDataAdapter

        das(1) = New DataSet
        das(2) = New DataSet
        das(3) = New DataSet
        das(4) = New DataSet
        das(5) = New DataSet
        das(6) = New DataSet
        das(7) = New DataSet
        das(8) = New DataSet
        das(9) = New DataSet
        das(10) = New DataSet

        dav(1) = New DataView
        dav(2) = New DataView
        dav(3) = New DataView
        dav(4) = New DataView
        dav(5) = New DataView
        dav(6) = New DataView
        dav(7) = New DataView
        dav(8) = New DataView
        dav(9) = New DataView
        dav(10) = New DataView

        dat(1) = New DataTable
        dat(2) = New DataTable
        dat(3) = New DataTable
        dat(4) = New DataTable
        dat(5) = New DataTable
        dat(6) = New DataTable
        dat(7) = New DataTable
        dat(8) = New DataTable
        dat(9) = New DataTable
        dat(10) = New DataTable

        ' tab(n) holds the table name "tabCdx" followed by n, matching the other arrays slot by
        ' slot.
        tab(1) = "tabCdx1"
        tab(2) = "tabCdx2"
        tab(3) = "tabCdx3"
        tab(4) = "tabCdx4"
        tab(5) = "tabCdx5"
        tab(6) = "tabCdx6"
        tab(7) = "tabCdx7"
        tab(8) = "tabCdx8"
        tab(9) = "tabCdx9"
        tab(10) = "tabCdx10"

    End Sub


    ''' <summary>
    ''' Setting logBtnDel here means only this click path, or another caller that sets it, writes
    ''' the open and close lines to the debug log; btn_Consultar clears it again on exit.
    ''' </summary>
    Private Sub btnConsultar_Click(sender As System.Object, e As System.EventArgs) Handles btnConsultar.Click
        logBtnDel = True
        btn_Consultar()
    End Sub
    ''' <summary>
    ''' Toggles recall mode on bolCmd: False enters it and True leaves it. It does nothing, not even
    ''' the focus move, while GroupBox1 is shown.
    ''' </summary>
    Private Sub btn_Consultar()
        Dim logbol As Boolean

        logbol = True
        If GroupBox1.Visible = True Then
            Exit Sub
        End If
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        intSelectedRow = 0
        ' logbol is always True, so the second Case catches bolCmd = True.
        Select Case bolCmd
            Case Is = False
                If logBtnDel Then
                    ' Logging happens only when Debug_CmdEle.dat exists under \SybeDex\Pdv on the
                    ' current drive; Mid(CurDir(), 1, 2) keeps the drive part, so "C:\Work" gives
                    ' "C:".
                    If File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = "Muestra consulta pedidos anteriores"
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If

                ' Live grids 5 and 6 go behind so the two recall grids draw over them in the same
                ' space.
                dgv(5).SendToBack()
                dgv(6).SendToBack()

                Me.DataGrid11.BringToFront()
                Me.DataGrid12.BringToFront()
                DataGrid11.Visible = True
                DataGrid12.Visible = True

                ' Exhibe_Ctas binds the order list (it runs Limpiar_Ctas first); Limpiar_Nota then
                ' unbinds the previous order's lines before the first row is picked.
                Exhibe_Ctas()
                Limpiar_Nota()

                ' With no orders, selecting row 0 throws and is ignored. In that case the lines
                ' stay cleared by Limpiar_Nota.
                Try
                    Me.DataGrid11.CurrentRowIndex = 0
                    ' intCve comes from davCtas at the grid's current row, and Exhibe_Nota queries
                    ' by it, so this assignment must come first.
                    intCve = davCtas(Me.DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                    Me.DataGrid11.Select(Me.DataGrid11.CurrentRowIndex)
                    Exhibe_Nota()
                Catch ex As Exception

                End Try

                ' bolRecall = True sends btn_Up and btn_Down to the recall grids, and paging
                ' restarts at page 1.
                Me.btnConsultar.Text = "Regresa"
                bolCmd = True
                bolRecall = True
                Me.btnPag.Text = "Pag 1"
                Eliminar_Selected()

            Case Is = logbol
                If logBtnDel Then
                    If File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = " Cierra consulta pedidos anteriores"
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If

                ' Reverses the z-order swap and hides the recall grids. bolPage is reset so the
                ' next recall starts on the order list rather than on the line list.
                dgv(5).BringToFront()
                dgv(6).BringToFront()
                Me.DataGrid11.SendToBack()
                Me.DataGrid12.SendToBack()
                Me.DataGrid11.Visible = False
                Me.DataGrid12.Visible = False
                Me.btnConsultar.Text = "Consulta"
                bolCmd = False
                bolRecall = False
                bolPage = False
                Me.btnPag.Text = "Pag " & page
        End Select
        logBtnDel = False

        ' Focus goes to LblImp, as in DataGrid11_Click, btn_Up and btn_Down.
        Me.LblImp.Focus()

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Binds DataGrid11 to vwCmc rows with aSta "1" for printer mImp, newest aFecBor first and then
    ''' by aCta. Limpiar_Ctas runs first, so a failing query logs an error and leaves the grid
    ''' showing what Limpiar_Ctas bound.
    ''' </summary>
    Private Sub Exhibe_Ctas()
        Limpiar_Ctas()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' ConnectionString is set before every Open because the Finally block disposes the
            ' connection, which clears it.
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()

            strCtas = "SELECT * FROM vwCmc " & _
                    "WHERE aSta = " & PreparaStr("1") & _
                    " AND aImp = " & PreparaStr(mImp) & _
                    " ORDER BY aFecBor DESC, aCta ASC"
            dapCtas.SelectCommand = New SqlClient.SqlCommand(strCtas, cnnBDCtas)

            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Ctas - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Same binding as Exhibe_Ctas, but filtered on aSta "x" and ordered by aHor, so the grid holds
    ''' vwCmc's columns without the status-1 list.
    ''' </summary>
    Private Sub Limpiar_Ctas()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()

            strCtas = "SELECT * FROM vwCmc " & _
                    "WHERE aSta = " & PreparaStr("x") & _
                    " AND aImp = " & PreparaStr(mImp) & _
                    " ORDER BY aHor DESC"
            dapCtas.SelectCommand = New SqlClient.SqlCommand(strCtas, cnnBDCtas)

            dasCtas = New DataSet
            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables("tabCtas")
            If Not dasCtas Is Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables("tabCtas").DefaultView
                DataGrid11.DataSource = davCtas
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Ctas - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no row. intSelectedRow is stored so that btn_Up and
    ''' btn_Down continue from the clicked row.
    ''' </summary>
    Private Sub DataGrid11_Click(sender As System.Object, e As System.EventArgs) Handles DataGrid11.Click
        If DataGrid11.CurrentRowIndex <> -1 Then
            Me.DataGrid11.Select(DataGrid11.CurrentRowIndex)
            intCve = davCtas(Me.DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
            Exhibe_Nota()
            intSelectedRow = Me.DataGrid11.CurrentRowIndex
        End If
        Me.LblImp.Focus()
    End Sub
    ''' <summary>
    ''' Binds DataGrid12 to vwCmx rows for intCve. After the connection is released, it copies each
    ''' row's aCan into aCan2 as text.
    ''' </summary>
    Private Sub Exhibe_Nota()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            strNot = "SELECT * FROM vwCmx " & _
                    "WHERE aCve = " & PreparaStr(intCve)
            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)

            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If

            If File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                ' Uses the first row's first two columns, right-aligned: a key of 123 becomes
                ' seven spaces plus "123", and a note of 45 becomes "000045". With no rows,
                ' davNot(0) throws and the Catch logs it as an Exhibe_Nota error.
                strMsgLog = "Consulta clave: " & davNot(0)(0).ToString.PadLeft(10, " "c) & " nota: " & davNot(0)(1).ToString.PadLeft(6, "0"c)
                Grabar_ErrLog(strMsgLog)
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F10 Exhibe_Nota - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try

        ' Runs after the Finally, on whatever davNot holds. A DBNull quantity is written as "0"
        ' here, unlike Asignar_Can2, which writes an empty string.
        For intG As Integer = 0 To davNot.Count - 1
            If IsDBNull(davNot(intG).Item("aCan")) Then intCan = 0 Else intCan = davNot(intG).Item("aCan")
            davNot(intG).Item("aCan2") = intCan.ToString
        Next


        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Binds DataGrid12 to vwCmx filtered on a fixed key instead of intCve, so the grid keeps the
    ''' view's columns without showing the selected order's lines.
    ''' </summary>
    Private Sub Limpiar_Nota()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            strNot = "SELECT * FROM vwCmx " & _
                    "WHERE aCve = " & PreparaStr("9999999")
            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)

            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")
            datNot = dasNot.Tables("tabNot")
            If Not dasNot Is Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F10 Limpiar_Nota - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapNot.Dispose()
            dasNot.Dispose()
            cnnBDNot.Close()
            cnnBDNot.Dispose()
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills aCan2 for every row of view dgvId (1 to 10, as set in Cargar_Variables). A null
    ''' quantity, a failing read or a zero gives "", and any other value gives its text, so aCan 3
    ''' gives "3" and aCan 0 gives "".
    ''' </summary>
    Private Sub Asignar_Can2(dgvId As Integer)
        For intG = 0 To dav(dgvId).Count - 1
            Try
                If IsDBNull(dav(dgvId)(intG).Item("aCan")) Then
                    intCan = 0
                Else
                    intCan = dav(dgvId)(intG).Item("aCan")
                End If
            Catch ex As Exception
                intCan = 0
            End Try

            If intCan = 0 Then
                dav(dgvId)(intG).Item("aCan2") = ""
            Else
                dav(dgvId)(intG).Item("aCan2") = intCan.ToString
            End If
        Next
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs)
        ' Rereads the printer settings for mImp into the module fields.
        Leer_Impresora()
    End Sub

    ''' <summary>
    ''' Reads the first PdvImp row for mImp by column position: 1 name, 4 mVecImp, 6 mintMin, 7
    ''' mintFmt, 9 mRec. Each read has its own Try, so a null or mistyped column falls back to its
    ''' own default ("", 100 "0" characters, 15, 2, ""). If there is no row, every field keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM PdvImp " & _
                    "WHERE PdvImp_Cve = " & PreparaStr(mImp)

            cmdImp = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)

            darImp = cmdImp.ExecuteReader

            If darImp.HasRows Then
                If darImp.Read() Then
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
            strMsgLog = "ERROR F10 Leer_Impresora - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            ' darImp can still be Nothing if the failure came before ExecuteReader, so it is
            ' checked before Close. The reader is closed before its connection.
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes PdvCmc_Son1 = PreparaStr(1) for the row whose key is intCve. The SQL goes through
    ''' strDatos, and Actualiza_datosSon executes it.
    ''' </summary>
    Private Sub Actualizar_Sonido1()
        strCon = "UPDATE PdvCmc SET PdvCmc_Son1 = " & PreparaStr(1) & _
                " WHERE PdvCmc_Cve = " & PreparaStr(intCve)
        dapCon.UpdateCommand = New SqlClient.SqlCommand(strCon, cnnBDSon)

        strDatos = strCon
        Actualiza_datosSon()
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos on a fresh open of cnnBDSon. Errors are only logged, so
    ''' callers cannot tell whether the update happened.
    ''' </summary>
    Private Sub Actualiza_datosSon()
        Try
            cnnBDSon.ConnectionString = modstrcnnBDPdv
            cnnBDSon.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSon)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            strMsgLog = "ERROR F10 Actualiza_datosSon - " + ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
            cnnBDSon.Close()
            cnnBDSon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The sound plays on bw1's worker thread, so WaitToComplete blocks that thread and not the
    ''' form.
    ''' </summary>
    Private Sub bw1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Enviar_Sonido()

    End Sub

    ''' <summary>
    ''' Plays the file named in strSonido to the end. Any failure, such as a missing file, is
    ''' swallowed with no log.
    ''' </summary>
    Private Sub Enviar_Sonido()
        Try
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For each of slots 1 to 6 whose view has rows, loads that slot's first row into the shared
    ''' fields and then calls Calcula_Tiempo. Each column read falls back on error: "" for aCta and
    ''' aPos, Today for aFec and 1 for aTip. intBtn carries the slot number.
    ''' </summary>
    Private Sub Verifica_Tiempo(Optional intPage As Integer = 1)

        For intG As Integer = 1 To 6
            If dav(intG).Count > 0 Then
                intBtn = intG
                Try
                    strCta = dav(intG).Item(0).Item("aCta")
                Catch ex As Exception
                    strCta = ""
                End Try

                Try
                    datFec = dav(intG).Item(0).Item("aFec")
                Catch ex As Exception
                    datFec = Today
                End Try

                Try
                    strPos = dav(intG).Item(0).Item("aPos")
                Catch ex As Exception
                    strPos = ""
                End Try

                Try
                    intTip = dav(intG).Item(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try

                Dim strCve = dav(intG).Item(0).Item("aCve")
                ' The filter is built by plain concatenation, so a key of 125 gives "aCve = 125".
                ' The filter runs on a ToTable copy of davCdx, so davCdx itself is not changed.
                Dim davx As DataView = New DataView(davCdx.ToTable, "aCve = " & strCve,
                                            "", DataViewRowState.CurrentRows)
                Dim dtx As DataTable = davx.ToTable
                ' Both fields are cleared first, so a slot with no davCdx match does not inherit
                ' the previous slot's employee or name.
                strEmp = ""
                strNomC = ""
                If dtx.Rows.Count > 0 Then
                    Try
                        strEmp = dtx.Rows(0).Item("aEmp")
                    Catch ex As Exception
                        strEmp = ""
                    End Try
                    Try
                        strNomC = dtx.Rows(0).Item("aNomC").Trim
                    Catch ex As Exception
                        strNomC = ""
                    End Try

                End If

                Calcula_Tiempo()
            End If
        Next

    End Sub
    ''' <summary>
    ''' With GroupBox1 shown, steps the font size up, no further than NudFont.Maximum, as the
    ''' assignment throws past it. Otherwise it moves the selection up in the live grid,
    ''' the order list or the line list, depending on bolRecall and bolPage.
    ''' </summary>
    Private Sub btn_Up()
        Dim bolx As Boolean

        bolx = True
        If GroupBox1.Visible Then
            If NudFont.Value < NudFont.Maximum Then NudFont.Value = NudFont.Value + 1
            Cambiar_Tamaño_Letra()
        Else
            Select Case bolRecall
                Case Is = False
                    ' In live mode, navigation is handed to Dgv_Up for the slot held in intBtnX.
                    Dgv_Up(intBtnX)

                Case Is = bolx
                    Select Case bolPage
                        Case Is = False
                            ' Clamps at the first row, so Up on row 0 stays on row 0.
                            intSelectedRow = intSelectedRow - 1
                            If intSelectedRow < 0 Then intSelectedRow = 0
                            Try
                                If DataGrid11.VisibleRowCount > 0 Then
                                    DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                    DataGrid11.CurrentRowIndex = intSelectedRow
                                    DataGrid11.Select(Me.DataGrid11.CurrentRowIndex)
                                    ' Moving in the order list reloads that order's lines into
                                    ' DataGrid12. Any exception from selection or loading is
                                    ' swallowed.
                                    intCve = davCtas(Me.DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                                    Exhibe_Nota()
                                End If
                            Catch ex As Exception

                            End Try

                        Case Is = bolx
                            ' In page mode, Up moves only within the line list and queries
                            ' nothing.
                            intSelectedRow2 = intSelectedRow2 - 1
                            If intSelectedRow2 < 0 Then intSelectedRow2 = 0
                            Try
                                If DataGrid12.VisibleRowCount > 0 Then
                                    DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                    DataGrid12.CurrentRowIndex = intSelectedRow2
                                    DataGrid12.Select(Me.DataGrid12.CurrentRowIndex)
                                End If
                            Catch ex As Exception

                            End Try
                    End Select

            End Select
        End If
        Me.LblImp.Focus()
    End Sub

    ''' <summary>
    ''' Mirror of btn_Up. With GroupBox1 shown it lowers the font size no further than
    ''' NudFont.Minimum. Otherwise it moves the selection down in the live grid, the order list or
    ''' the line list.
    ''' </summary>
    Private Sub btn_Down()
        Dim intTot As Integer
        Dim bolx As Boolean


        bolx = True
        If GroupBox1.Visible Then
            If NudFont.Value > NudFont.Minimum Then NudFont.Value = NudFont.Value - 1
            Cambiar_Tamaño_Letra()
        Else
            Select Case bolRecall
                Case Is = False
                    ' Live-mode Down does nothing unless the slot in intBtnX is flagged yellow.
                    If Not btnBumpYellow(intBtnX) Then
                        Exit Sub
                    End If

                    Dgv_Down(intBtnX)
                Case Is = bolx
                    Select Case bolPage
                        Case Is = False
                            ' The row count comes from the grid's binding manager. With 5 rows and
                            ' intSelectedRow at 4, the step gives 5, which is clamped to 4. With
                            ' no rows it clamps to -1, the VisibleRowCount check skips the move,
                            ' and the next Up clamps back to 0.
                            intTot = Me.DataGrid11.BindingContext(Me.DataGrid11.DataSource, Me.DataGrid11.DataMember).Count
                            intSelectedRow = intSelectedRow + 1
                            If intSelectedRow > intTot - 1 Then intSelectedRow = intTot - 1
                            Try
                                If DataGrid11.VisibleRowCount > 0 Then
                                    DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                    DataGrid11.CurrentRowIndex = intSelectedRow
                                    DataGrid11.Select(Me.DataGrid11.CurrentRowIndex)
                                    ' As in btn_Up, landing on a new order reloads its lines.
                                    intCve = davCtas(Me.DataGrid11.CurrentRowIndex).Item("aCve").ToString.Trim
                                    Exhibe_Nota()
                                End If
                            Catch ex As Exception

                            End Try

                        Case Is = bolx
                            ' The line-list branch clamps against DataGrid12's own row count and
                            ' tracks its position in intSelectedRow2.
                            intTot = Me.DataGrid12.BindingContext(Me.DataGrid12.DataSource, Me.DataGrid12.DataMember).Count
                            intSelectedRow2 = intSelectedRow2 + 1
                            If intSelectedRow2 > intTot - 1 Then intSelectedRow2 = intTot - 1
                            Try
                                If DataGrid12.VisibleRowCount > 0 Then
                                    DataGrid12.UnSelect(DataGrid12.CurrentRowIndex)
                                    DataGrid12.CurrentRowIndex = intSelectedRow2
                                    DataGrid12.Select(Me.DataGrid12.CurrentRowIndex)
                                End If
                            Catch ex As Exception

                            End Try
                    End Select

            End Select
        End If
        Me.LblImp.Focus()
    End Sub

End Class
