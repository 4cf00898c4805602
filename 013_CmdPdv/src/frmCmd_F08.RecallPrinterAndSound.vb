' Runs an order display form in two views: a live view of eight grids with command and bump
' buttons, and a recall view that lists earlier orders in DataGrid11 and the lines of the chosen
' order in DataGrid12. btn_Consultar switches between the views through bolCmd, bolRecall and
' bolPage, which btn_Up also reads to decide what the up key moves. Choosing an order, by opening
' recall, clicking or pressing up, sets the shared intCve before Exhibe_Nota loads the lines for
' that key. Other helpers read printer settings, flag an order's sound, play a sound on a
' background worker and gather the first row of each grid for Calcula_Tiempo. Cargar_Variables
' must run first, because the other methods index the arrays it fills.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class frmCmd_F08
    Inherits Form

    ''' <summary>
    ''' Fills the 1-based control and data arrays, leaving index 0 unset, so the arrays need an
    ''' upper bound of at least 8 for controls and 10 for data objects. Local configuration is read
    ''' before the eight grids are formatted.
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

        btnBump(1) = btn1
        btnBump(2) = btn2
        btnBump(3) = btn3
        btnBump(4) = btn4
        btnBump(5) = btn5
        btnBump(6) = btn6
        btnBump(7) = btn7
        btnBump(8) = btn8

        ' Clears the yellow flag of every bump button, so each one starts unmarked.
        For intX As Integer = 1 To 8
            btnBumpYellow(intX) = False
        Next

        dgv(1) = DataGridView1
        dgv(2) = DataGridView2
        dgv(3) = DataGridView3
        dgv(4) = DataGridView4
        dgv(5) = DataGridView5
        dgv(6) = DataGridView6
        dgv(7) = DataGridView7
        dgv(8) = DataGridView8

        Leer_Conf_Local()

        For intX As Integer = 1 To 8
            FormatDataGridView(dgv(intX), True)
        Next

        ' Creates ten independent slots of connection, adapters, command, dataset, view and table.
        ' Slot n is paired with the table name set below.
        For intX As Integer = 1 To 10
            cnn(intX) = New SqlConnection
        Next

        For intX As Integer = 1 To 10
            dap(intX) = New SqlDataAdapter
        Next

        For intX As Integer = 1 To 10
            cmd(intX) = New SqlCommand
        Next

        For intX As Integer = 1 To 10
            dar(intX) = New SqlDataAdapter
        Next

        For intX As Integer = 1 To 10
            das(intX) = New DataSet
        Next

        For intX As Integer = 1 To 10
            dav(intX) = New DataView
        Next

        For intX As Integer = 1 To 10
            dat(intX) = New DataTable
        Next

        ' Table name for slot n is "tabCdx" followed by n, so slot 3 uses "tabCdx3".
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
    ''' logBtnDel is set only here and cleared at the end of btn_Consultar, so only a real button
    ''' click writes the open and close log lines.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        logBtnDel = True
        btn_Consultar()
    End Sub

    Private Sub btn_Consultar()

        ' While GroupBox1 is shown, the up key changes font size instead of navigating (see
        ' btn_Up), and the view toggle is ignored.
        If GroupBox1.Visible Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        intSelectedRow = 0

        ' bolCmd False means the live view is showing, so this branch opens recall; True closes it
        ' again.
        Select Case bolCmd
            Case False
                If logBtnDel Then
                    ' Logging is on only while Debug_CmdEle.dat exists on the drive of the current
                    ' directory: with CurDir "D:\Apps\Pdv", Mid gives "D:" and the path checked is
                    ' "D:\SybeDex\Pdv\Debug_CmdEle.dat".
                    If File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = "Muestra consulta pedidos anteriores"
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
                dgv(7).SendToBack()
                dgv(8).SendToBack()
                DataGrid11.BringToFront()
                DataGrid12.BringToFront()
                DataGrid11.Visible = True
                DataGrid12.Visible = True
                Exhibe_Ctas()
                Limpiar_Nota()

                Try
                    ' Row 0 is the newest order, since Exhibe_Ctas sorts by aFecBor descending. On
                    ' an empty list the indexing throws, the catch ignores it and Exhibe_Nota is
                    ' skipped, leaving the lines cleared by Limpiar_Nota.
                    DataGrid11.CurrentRowIndex = 0
                    intCve = CInt(davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim)
                    DataGrid11.Select(DataGrid11.CurrentRowIndex)
                    Exhibe_Nota()
                Catch ex As Exception
                End Try

                ' From here, bolRecall True makes btn_Up move through the recall grids instead of
                ' calling Dgv_Up.
                btnConsultar.Text = "Regresa"
                bolCmd = True
                bolRecall = True
                btnPag.Text = "Pag 1"
                Eliminar_Selected()
            Case True
                If logBtnDel Then
                    If File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                        strMsgLog = " Cierra consulta pedidos anteriores"
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
                ' Closing puts dgv(8) back in front and hides both recall grids. It also resets
                ' bolPage, so the next recall starts navigation on the order list, and restores
                ' the current page number on btnPag.
                dgv(8).BringToFront()
                DataGrid11.SendToBack()
                DataGrid12.SendToBack()
                DataGrid11.Visible = False
                DataGrid12.Visible = False

                btnConsultar.Text = "Consulta"
                bolCmd = False
                bolRecall = False
                bolPage = False
                btnPag.Text = "Pag " & page
        End Select
        logBtnDel = False
        ' Focus goes to LblImp after either branch, so it leaves the clicked button.
        LblImp.Focus()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Limpiar_Ctas runs first and binds its own result, so if the real query fails, DataGrid11
    ''' keeps that result and the error is only logged. Otherwise the list shows status '1' orders
    ''' for printer mImp, newest aFecBor first, ties ordered by aCta.
    ''' </summary>
    Private Sub Exhibe_Ctas()

        Limpiar_Ctas()

        Cursor.Current = Cursors.WaitCursor

        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()

            strCtas = _
                "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("1") & _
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
            strMsgLog = "ERROR F10 Exhibe_Ctas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' The shared connection is closed and disposed on every call, which is why its
            ' connection string is assigned again at the start of each call.
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Uses the same query as Exhibe_Ctas but with status 'x' and aHor descending, binding that
    ''' result to DataGrid11 before the real list replaces it.
    ''' </summary>
    Private Sub Limpiar_Ctas()

        Cursor.Current = Cursors.WaitCursor

        Try
            cnnBDCtas.ConnectionString = modstrcnnBDPdv
            cnnBDCtas.Open()

            strCtas = _
                "SELECT * FROM vwCmc WHERE aSta = " & PreparaStr("x") & _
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

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row, and then nothing is loaded.
    ''' intSelectedRow is synced so that btn_Up continues from the clicked row.
    ''' </summary>
    Private Sub DataGrid11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid11.Click

        If Not DataGrid11.CurrentRowIndex = -1 Then
            DataGrid11.Select(DataGrid11.CurrentRowIndex)
            intCve = CInt(davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim)
            Exhibe_Nota()
            intSelectedRow = DataGrid11.CurrentRowIndex
        End If

        LblImp.Focus()

    End Sub

    ''' <summary>
    ''' Loads the vwCmx lines whose aCve equals intCve and binds them to DataGrid12, so callers must
    ''' set intCve first.
    ''' </summary>
    Private Sub Exhibe_Nota()

        Cursor.Current = Cursors.WaitCursor

        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(CStr(intCve))

            dapNot.SelectCommand = New SqlClient.SqlCommand(strNot, cnnBDNot)
            dasNot = New DataSet
            dapNot.Fill(dasNot, "tabNot")

            datNot = dasNot.Tables("tabNot")

            If Not dasNot Is Nothing Then
                davNot = New DataView
                davNot = dasNot.Tables("tabNot").DefaultView
                DataGrid12.DataSource = davNot
            End If

            ' The debug log pads the key to 10 characters with spaces and the note to 6 with
            ' zeros; a note of 42 logs as "000042". With no lines, davNot(0) throws, and the catch
            ' logs that as an error after the grid has already been bound.
            If File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                strMsgLog = "Consulta clave: " & davNot(0)(0).ToString.PadLeft(10, " "c) & _
                            " nota: " & davNot(0)(1).ToString.PadLeft(6, "0"c)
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

        ' Sits outside the Try, so it runs on whatever davNot holds even when the query failed.
        ' aCan of 3 gives "3", and a null gives "0".
        For intX As Integer = 0 To davNot.Count - 1
            If IsDBNull(davNot(intX)("aCan")) Then intCan = 0 Else intCan = CInt(davNot(intX)("aCan"))
            davNot(intX)("aCan2") = intCan.ToString()
        Next

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Binds the lines for the fixed key 9999999 to DataGrid12, replacing any earlier order's lines
    ''' before a new order is chosen.
    ''' </summary>
    Private Sub Limpiar_Nota()

        Cursor.Current = Cursors.WaitCursor

        Try
            cnnBDNot.ConnectionString = modstrcnnBDPdv
            cnnBDNot.Open()

            strNot = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr("9999999")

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
    ''' Unlike Exhibe_Nota, zero, null and unconvertible counts all give an empty aCan2 here. aCan 2
    ''' shows "2", and aCan 0 shows blank. intG is not declared locally.
    ''' </summary>
    Private Sub Asignar_Can2(ByVal dgvId As Integer)

        For intG = 0 To dav(dgvId).Count - 1

            Try
                If IsDBNull(dav(dgvId)(intG)("aCan")) Then
                    intCan = 0
                Else
                    intCan = CInt(dav(dgvId)(intG)("aCan"))
                End If
            Catch ex As Exception
                intCan = 0
            End Try

            If intCan = 0 Then
                dav(dgvId)(intG)("aCan2") = ""
            Else
                dav(dgvId)(intG)("aCan2") = intCan.ToString()
            End If

        Next

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Leer_Impresora()
    End Sub

    ''' <summary>
    ''' Reads only the first PdvImp row for printer mImp, by column position. Each column is read in
    ''' its own Try, so a null or wrongly typed value falls back to a default: empty name, 100 "0"
    ''' characters, 15, 2 or empty text. With no row, the m fields keep their earlier values.
    ''' </summary>
    Private Sub Leer_Impresora()

        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM PdvImp WHERE PdvImp_Cve = " & PreparaStr(mImp)

            cmdImp = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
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
            ' The reader is closed before the connection, and only when ExecuteReader got far
            ' enough to return it.
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Marks order intCve by setting PdvCmc_Son1 to '1'. The SQL reaches Actualiza_datosSon through
    ''' strDatos, which is what is executed.
    ''' </summary>
    Private Sub Actualizar_Sonido1()

        strCon = "UPDATE PdvCmc SET PdvCmc_Son1 = " & PreparaStr(CStr(1)) & _
            " WHERE PdvCmc_Cve = " & PreparaStr(CStr(intCve))

        dapCon.UpdateCommand = New SqlClient.SqlCommand(strCon, cnnBDSon)

        strDatos = strCon

        Actualiza_datosSon()

    End Sub

    ''' <summary>
    ''' Executes whatever statement is in strDatos on its own connection. Failures are logged, not
    ''' raised, so callers cannot tell whether the update happened.
    ''' </summary>
    Private Sub Actualiza_datosSon()

        Try
            cnnBDSon.ConnectionString = modstrcnnBDPdv
            cnnBDSon.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSon)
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
    ''' Playing on the worker thread means WaitToComplete blocks only the worker, not the form.
    ''' </summary>
    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw1.DoWork
        Enviar_Sonido()
    End Sub

    ''' <summary>
    ''' Any playback failure, such as a missing file at strSonido, is silently ignored.
    ''' </summary>
    Private Sub Enviar_Sonido()

        Try
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' For each grid 1 to 8 that has rows, copies its first row into the shared fields intBtn,
    ''' strCta, datFec, strPos and intTip, then calls Calcula_Tiempo, which runs once per non-empty
    ''' grid. Unreadable values fall back to empty text, today's date or type 1.
    ''' </summary>
    Private Sub Verifica_Tiempo(Optional ByVal intPage As Integer = 1)

        For intE As Integer = 1 To 8
            If dav(intE).Count > 0 Then
                intBtn = intE
                Try
                    strCta = CStr(dav(intE)(0)("aCta"))
                Catch ex As Exception
                    strCta = ""
                End Try
                Try
                    datFec = CDate(dav(intE)(0)("aFec"))
                Catch ex As Exception
                    datFec = Today
                End Try
                Try
                    strPos = CStr(dav(intE)(0)("aPos"))
                Catch ex As Exception
                    strPos = ""
                End Try
                Try
                    intTip = CInt(dav(intE)(0)("aTip"))
                Catch ex As Exception
                    intTip = 1
                End Try
                Dim intCve1 As Object = dav(intE)(0)("aCve")
                ' Filters a copy of davCdx by the first row's aCve, which is written into the
                ' filter text directly.
                Dim davCdxX1 As New DataView(davCdx.ToTable(), "aCve = " & intCve1, "", DataViewRowState.CurrentRows)
                Dim datCdxX1 As DataTable = davCdxX1.ToTable()

                ' Reset before the lookup, so a grid with no matching davCdx row does not inherit
                ' the employee and name of the previous grid.
                strEmp = ""
                strNomC = ""
                If datCdxX1.Rows.Count > 0 Then
                    Try
                        strEmp = CStr(datCdxX1.Rows(0)("aEmp"))
                    Catch ex As Exception
                        strEmp = ""
                    End Try
                    Try
                        strNomC = (datCdxX1.Rows(0)("aNomC")).Trim
                    Catch ex As Exception
                        strNomC = ""
                    End Try
                End If


                Calcula_Tiempo()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Does one of three jobs depending on the mode. With GroupBox1 shown, it raises the font size
    ''' up to NudFont.Maximum and reapplies it. In the live view it calls Dgv_Up on intBtnX. In
    ''' recall, it moves the selection up in the order list or, when bolPage is True, in the line
    ''' grid.
    ''' </summary>
    Private Sub btn_Up()

        If GroupBox1.Visible Then
            If NudFont.Value < NudFont.Maximum Then
                NudFont.Value += 1
            End If
            Cambiar_Tamaño_Letra()
            Exit Sub
        End If

        Select Case bolRecall
            Case False
                Dgv_Up(intBtnX)
            Case True
                Select Case bolPage
                    Case False
                        ' Clamped at the top: from row 0 the index becomes -1 and then 0 again, so
                        ' the first order stays selected and its lines are reloaded.
                        intSelectedRow = intSelectedRow - 1
                        If intSelectedRow < 0 Then
                            intSelectedRow = 0
                        End If
                        Try
                            ' The VisibleRowCount check skips empty lists, and the catch swallows
                            ' any indexing error, leaving the previous selection in place.
                            If DataGrid11.VisibleRowCount > 0 Then
                                DataGrid11.UnSelect(DataGrid11.CurrentRowIndex)
                                DataGrid11.CurrentRowIndex = intSelectedRow
                                DataGrid11.Select(DataGrid11.CurrentRowIndex)
                                intCve = CInt(davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim)
                                Exhibe_Nota()
                            End If
                        Catch ex As Exception

                        End Try
                    Case True
                        ' Line navigation keeps its own index, intSelectedRow2, clamped at 0 in
                        ' the same way, and only moves the selection without loading anything.
                        intSelectedRow2 = intSelectedRow2 - 1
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

End Class
