' Clears the order tickets the user has highlighted on a five-grid display. It also pages through
' the pending orders five at a time and reloads them from the database. btn_Borrar marks each
' highlighted grid's order as cleared through Borrar_Comanda and Actualiza_datos. It then rebuilds
' the screen with Exhibir_Comandas, which resets the buttons, reloads pending rows with
' Cargar_Comandas and fills grids 1 to 5 from the current page. The form fields intSet (page),
' intVecCve (key shown in each grid), intCve (key being worked on) and bolBor (blank the grids on
' the next display) carry state between these methods, and a yellow grid background is the
' selection marker read by btn_Borrar and Verificar_Borrar.
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.File
Imports System.Data
Imports System.Globalization
Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

    ''' <summary>
    ''' Handles every highlighted grid in order 1 to 5, so several orders can be cleared in one
    ''' call. Each block copies that grid's key from intVecCve into intCve before Borrar_Comanda,
    ''' which reads only intCve. The five blocks differ only in the grid, the key slot, the row view
    ''' davCdx1 to davCdx5 and the number written after "dgv:".
    ''' </summary>
    Private Sub btn_Borrar()
        Dim tspTS1 As New TimeSpan
        Dim datFecD As Date
        Dim datFecH As Date
        Dim strHor As String

        ' Timer1 stays stopped until the grids and buttons have been rebuilt below, and is
        ' restarted just before the beep.
        Timer1.Enabled = False

        ' Makes the Exhibir_Comandas call further down redraw all five grids through Borrar_Grids
        ' before refilling them.
        bolBor = True ' Reinicializar_Disp

        If DataGridView1.BackgroundColor = Color.Yellow Then
            intCve = intVecCve(1)
            ' Debug logging happens only when the Debug_CmdEle.dat marker file exists on the
            ' current drive (the first two characters of the working directory, e.g. "C:") and the
            ' key is listed in lstCtas. The clear itself runs either way.
            If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso lstCtas.Contains(intCve) Then
                ' Column 4 of the grid's first row is taken as the order time, and elapsed time is
                ' measured from it to now.
                datFecH = CDate(davCdx1(0)(4))
                strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                ' Formatting Now and parsing it back yields the current time with the fraction of
                ' a second dropped, so the elapsed time is in whole seconds.
                Date.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, datFecD)
                tspTS1 = datFecD - datFecH
                ' Hours come from Math.Floor of TotalHours, so they are not limited to 24. An
                ' order 26 h 5 min 3 s old gives "26:05:03", and one over 99 hours gives three
                ' hour digits.
                strHor = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(tspTS1.TotalHours)),
                   tspTS1.Minutes, tspTS1.Seconds)
                ' Logs the key, the account zero-padded to 6, the position, the number of rows in
                ' the grid's view after "plus:", the order time, the elapsed time, the grid number
                ' and the current page.
                strMsgLog = "Borrando Comanda clave: " & davCdx1(0)(0).ToString.PadLeft(10, " ") _
                          & " cuenta: " & davCdx1(0)(1).ToString.PadLeft(6, "0") _
                          & " pos: " & davCdx1(0)(2).ToString _
                          & " plus: " & davCdx1.Count.ToString.PadLeft(3, " ") _
                          & " fecha: " & datFecH.ToString("yyyy/MM/dd HH:mm:ss") _
                          & " tiempo: " & strHor _
                          & " dgv: " & 1.ToString.PadLeft(2, "0") _
                          & " pagina: " & intSet.ToString.PadLeft(2, "0")
                Grabar_ErrLog(strMsgLog)
            End If
            Borrar_Comanda()
        End If

        ' Same steps as grid 1, for grid 2 with its key in intVecCve(2) and its rows in davCdx2.
        If DataGridView2.BackgroundColor = Color.Yellow Then
            intCve = intVecCve(2)
            If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso lstCtas.Contains(intCve) Then
                datFecH = CDate(davCdx2(0)(4))
                strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                Date.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, datFecD)
                tspTS1 = datFecD - datFecH
                strHor = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(tspTS1.TotalHours)),
                   tspTS1.Minutes, tspTS1.Seconds)
                strMsgLog = "Borrando Comanda clave: " & davCdx2(0)(0).ToString.PadLeft(10, " ") _
                          & " cuenta: " & davCdx2(0)(1).ToString.PadLeft(6, "0") _
                          & " pos: " & davCdx2(0)(2).ToString _
                          & " plus: " & davCdx2.Count.ToString.PadLeft(3, " ") _
                          & " fecha: " & datFecH.ToString("yyyy/MM/dd HH:mm:ss") _
                          & " tiempo: " & strHor _
                          & " dgv: " & 2.ToString.PadLeft(2, "0") _
                          & " pagina: " & intSet.ToString.PadLeft(2, "0")
                Grabar_ErrLog(strMsgLog)
            End If
            Borrar_Comanda()
        End If

        If DataGridView3.BackgroundColor = Color.Yellow Then
            intCve = intVecCve(3)
            If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso lstCtas.Contains(intCve) Then
                datFecH = CDate(davCdx3(0)(4))
                strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                Date.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, datFecD)
                tspTS1 = datFecD - datFecH
                strHor = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(tspTS1.TotalHours)),
                   tspTS1.Minutes, tspTS1.Seconds)
                strMsgLog = "Borrando Comanda clave: " & davCdx3(0)(0).ToString.PadLeft(10, " ") _
                          & " cuenta: " & davCdx3(0)(1).ToString.PadLeft(6, "0") _
                          & " pos: " & davCdx3(0)(2).ToString _
                          & " plus: " & davCdx3.Count.ToString.PadLeft(3, " ") _
                          & " fecha: " & datFecH.ToString("yyyy/MM/dd HH:mm:ss") _
                          & " tiempo: " & strHor _
                          & " dgv: " & 3.ToString.PadLeft(2, "0") _
                          & " pagina: " & intSet.ToString.PadLeft(2, "0")
                Grabar_ErrLog(strMsgLog)
            End If
            Borrar_Comanda()
        End If

        If DataGridView4.BackgroundColor = Color.Yellow Then
            intCve = intVecCve(4)
            If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso lstCtas.Contains(intCve) Then
                datFecH = CDate(davCdx4(0)(4))
                strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                Date.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, datFecD)
                tspTS1 = datFecD - datFecH
                strHor = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(tspTS1.TotalHours)),
                   tspTS1.Minutes, tspTS1.Seconds)
                strMsgLog = "Borrando Comanda clave: " & davCdx4(0)(0).ToString.PadLeft(10, " ") _
                          & " cuenta: " & davCdx4(0)(1).ToString.PadLeft(6, "0") _
                          & " pos: " & davCdx4(0)(2).ToString _
                          & " plus: " & davCdx4.Count.ToString.PadLeft(3, " ") _
                          & " fecha: " & datFecH.ToString("yyyy/MM/dd HH:mm:ss") _
                          & " tiempo: " & strHor _
                          & " dgv: " & 4.ToString.PadLeft(2, "0") _
                          & " pagina: " & intSet.ToString.PadLeft(2, "0")
                Grabar_ErrLog(strMsgLog)
            End If
            Borrar_Comanda()
        End If

        If DataGridView5.BackgroundColor = Color.Yellow Then
            intCve = intVecCve(5)
            If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso lstCtas.Contains(intCve) Then
                datFecH = CDate(davCdx5(0)(4))
                strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
                Date.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, datFecD)
                tspTS1 = datFecD - datFecH
                strHor = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(tspTS1.TotalHours)),
                   tspTS1.Minutes, tspTS1.Seconds)
                strMsgLog = "Borrando Comanda clave: " & davCdx5(0)(0).ToString.PadLeft(10, " ") _
                          & " cuenta: " & davCdx5(0)(1).ToString.PadLeft(6, "0") _
                          & " pos: " & davCdx5(0)(2).ToString _
                          & " plus: " & davCdx5.Count.ToString.PadLeft(3, " ") _
                          & " fecha: " & datFecH.ToString("yyyy/MM/dd HH:mm:ss") _
                          & " tiempo: " & strHor _
                          & " dgv: " & 5.ToString.PadLeft(2, "0") _
                          & " pagina: " & intSet.ToString.PadLeft(2, "0")
                Grabar_ErrLog(strMsgLog)
            End If
            Borrar_Comanda()
        End If

        ' After the refresh below nothing is selected, because Inicializar_Botones sets every grid
        ' back to white, so the clear button stays disabled until a new selection.
        btnBorrar.Enabled = False

        Exhibir_Comandas()
        Exhibe_Botones()
        Habilitar_Botones()

        ' Resets the five bump buttons and their btnBumpYellow flags so no highlight survives the
        ' clear.
        For i As Integer = 1 To 5
            btnBump(i).BackgroundImage = Nothing
            btnBump(i).ForeColor = Color.Black
            btnBumpYellow(i) = False
        Next

        Timer1.Enabled = True

        Beep()

    End Sub
    ''' <summary>
    ''' Marks the order whose key is in intCve; the caller must set intCve first. The row is not
    ''' deleted: its status, clear timestamp and time are written, and Cargar_Comandas only loads
    ''' rows whose aSta is "0".
    ''' </summary>
    Private Sub Borrar_Comanda()
        'Marcar la comanda como borrada colocando "1" en sta
        cnnBDPdv.ConnectionString() = modstrcnnBDPdv
        ' The connection is opened and disposed on every call, so no connection is held between
        ' clears. A failed open is logged and this order is skipped.
        Try
            cnnBDPdv.Open()
        Catch ex As Exception
            strMsgLog = "ERROR F20 Borrar_Comanda - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
            Exit Sub
        End Try

        ' strFecBorG holds date and time as "yyyyMMdd HH:mm:ss" and strHorG the time alone, each
        ' from its own read of Now.
        strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now, "HH:mm:ss").ToString

        ' Values pass through PreparaStr and are concatenated into the SQL text; the key is the
        ' integer intCve.
        strPdv = "UPDATE PdvCmc SET " _
             & "PdvCmc_Sta = " & PreparaStr("1") _
             & " ,PdvCmc_FecBor = " & PreparaStr(strFecBorG) _
             & " ,PdvCmc_Hor = " & PreparaStr(strHorG) _
             & " WHERE PdvCmc_Cve = " & PreparaStr(intCve)
        dapPdv.DeleteCommand = New SqlCommand(strCta, cnnBDPdv)

        ' Actualiza_datos runs whatever is in strDatos on cnnBDPdv, which must already be open at
        ' this point.
        strDatos = strPdv
        Actualiza_datos()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDPdv without opening or closing the connection, so the
    ''' caller owns it. Errors are logged with the "Borrar_Comanda" prefix, its only caller here,
    ''' and are not rethrown, so a failed update leaves the row unchanged and the caller carries on.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            strMsgLog = "ERROR F20 Borrar_Comanda - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' The command is disposed whether or not the update succeeded.
            cmdDatos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' These grid click handlers set both intCol and intBtnX to the grid number before selecting
    ''' it. The btn1 to btn5 paths through Sel_1 to Sel_5 set only intCol and leave intBtnX as it
    ''' was.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        intCol = 1
        intBtnX = 1

        Seleccionar_Grid1()
    End Sub

    Private Sub DataGrid2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        intCol = 2
        intBtnX = 2

        Seleccionar_Grid2()
    End Sub

    Private Sub DataGrid3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        intCol = 3
        intBtnX = 3

        Seleccionar_Grid3()
    End Sub
    Private Sub DataGrid4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        intCol = 4
        intBtnX = 4

        Seleccionar_Grid4()
    End Sub
    Private Sub DataGrid5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        intCol = 5
        intBtnX = 5

        Seleccionar_Grid5()
    End Sub

#Region "Botones"
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn1.Click
        Sel_1()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn2.Click
        Sel_2()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn3.Click
        Sel_3()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn4.Click
        Sel_4()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn5.Click
        Sel_5()
    End Sub
    Private Sub Sel_1()
        intCol = 1
        Seleccionar_Grid1()
    End Sub
    Private Sub Sel_2()
        intCol = 2
        Seleccionar_Grid2()
    End Sub
    Private Sub Sel_3()
        intCol = 3
        Seleccionar_Grid3()
    End Sub
    Private Sub Sel_4()
        intCol = 4
        Seleccionar_Grid4()
    End Sub
    Private Sub Sel_5()
        intCol = 5
        Seleccionar_Grid5()
    End Sub
#End Region

    Private Sub set1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles set1.Click
        SetTab(1)
    End Sub
    Private Sub set2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles set2.Click
        SetTab(2)
    End Sub
    Private Sub set3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles set3.Click
        SetTab(3)
    End Sub
    Private Sub set4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles set4.Click
        SetTab(4)
    End Sub

#Region "Set"
    ''' <summary>
    ''' Switches to page set_int, which is 1 to 4 from the set buttons. intSet must be assigned
    ''' before Boton_SetRojo, which indexes btnSet by intSet, and before Exhibir_Comandas, which
    ''' computes the page's first row from it.
    ''' </summary>
    Private Sub SetTab(ByVal set_int As Integer)
        Cursor.Current = Cursors.WaitCursor

        ' pTemp holds the page shown before this call, so a change is logged only when the page
        ' actually differs. It is updated at the end.
        If Exists(Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Debug_CmdEle.dat") AndAlso pTemp <> set_int Then
            strMsgLog = " Cambia pagina: " & pTemp.ToString.PadLeft(2, "0") & " a pagina: " & set_int.ToString.PadLeft(2, "0")
            Grabar_ErrLog(strMsgLog)
        End If

        btnBorrar.Enabled = False
        btnPag.Text = "Pag " & set_int
        SetChks(set_int)
        ' All four page buttons are reset to the normal image first; afterwards only the current
        ' one gets the highlight image.
        Botones_SetAzul()
        intSet = set_int
        ' Makes Exhibir_Comandas run Borrar_Grids, which redraws all five grids with intCve = -1
        ' before the new page's rows are shown.
        bolBor = True ' Reinicializar_Disp
        Boton_SetRojo()
        Exhibir_Comandas()
        Exhibe_Botones()
        Habilitar_Botones()
        SetBtnFont(set_int)

        ' Remembered for the next call's page-change log.
        pTemp = set_int
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The image is loaded from disk for each of the four buttons on every call. A missing or
    ''' unreadable file leaves the button without a background image rather than failing.
    ''' </summary>
    Private Sub Botones_SetAzul()
        For i As Integer = 1 To 4
            strAdj = Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Botones\Base\" & "NexoD300_BotonC12.png"
            Try
                btnSet(i).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btnSet(i).BackgroundImage = Nothing
            End Try
            btnSet(i).ForeColor = Color.White
        Next
        ' SetTab calls Exhibe_Botones again later, after the grids are refilled.
        Exhibe_Botones()
    End Sub
    ''' <summary>
    ''' Highlights only the button of the current page; intSet must already hold the new page.
    ''' </summary>
    Private Sub Boton_SetRojo()

        strAdj = Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Botones\Base\" & "NexoD300_BotonC20.png"
        Try
            btnSet(intSet).BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            btnSet(intSet).BackgroundImage = Nothing
        End Try
        btnSet(intSet).ForeColor = Color.White
    End Sub
#End Region

    ''' <summary>
    ''' Shows the installed executable's file version and last-write date. The path is strPF
    ''' followed by the fixed folder and file name.
    ''' </summary>
    Private Sub Exhibe_Version()
        strPath = "\Grupo Nexo\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        strSft = strPF & strPath & strSft
        Dim fiArc As New FileInfo(strSft)
        strVerFec = fiArc.LastWriteTime.ToShortDateString
        ' GetVersionInfo throws FileNotFoundException when the executable is not at that path.
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        lblVersion.Text = "Versión  " & strVerNum & "  " & strVerFec
    End Sub
    ''' <summary>
    ''' Rebuilds the display for the current page. Buttons and grid colors are reset, the grids are
    ''' blanked if bolBor is set and pending rows are reloaded. Then up to five rows starting at the
    ''' page offset are sent to grids 1 to 5.
    ''' </summary>
    Private Sub Exhibir_Comandas()
        Inicializar_Botones()

        Borrar_Grids()

        Cargar_Comandas()

        ' Keys from the previous display are cleared, so a grid with no order on this page keeps
        ' key 0.
        For i As Integer = 1 To 5
            intVecCve(i) = 0
        Next
        intCmd = 0

        ' Page offset: page 1 starts at row 0, and page 3 starts at row 10 (5 × 2).
        intCmdIni = 5 * (intSet - 1)

        intKont = 0

        ' intKont counts rows from the page start, and only the first five are displayed. The loop
        ' keeps reading later rows for their sound flags until the 21st row, whose sound is still
        ' handled before intCmd > 20 ends the loop.
        For intReg As Integer = intCmdIni To davCdx.Count - 1
            intKont += 1
            ' Each column is read in its own Try, so a missing or unconvertible value falls back
            ' to a default (0, "" or today) instead of stopping the page.
            Try
                intCve = CInt(davCdx(intReg).Item("aCve"))
            Catch ex As Exception
                intCve = 0
            End Try
            Try
                strCta = CStr(davCdx(intReg).Item("aCta"))
            Catch ex As Exception
                strCta = ""
            End Try
            Try
                strPos = CStr(davCdx(intReg).Item("aPos"))
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                datFec = CDate(davCdx(intReg).Item("aFec"))
            Catch ex As Exception
                datFec = Today
            End Try
            Try
                intSon1 = CInt(davCdx(intReg).Item("aSon1"))
            Catch ex As Exception
                intSon1 = 0
            End Try
            Try
                If IsDBNull(davCdx(intReg).Item("aArc1")) Then
                    strSonido1 = ""
                Else
                    strSonido1 = davCdx(intReg).Item("aArc1").ToString.Trim
                End If
            Catch ex As Exception
                strSonido1 = ""
            End Try
            ' A row with a sound file and aSon1 = 0 puts that file in strSonido. bw1 is started
            ' only when the sixth character of mVecImp is "1" and bw1 is not already running;
            ' Actualizar_Sonido1 is called either way.
            If strSonido1 <> "" Then
                If intSon1 = 0 Then
                    strSonido = strSonido1
                    If Mid(mVecImp, 6, 1) = "1" AndAlso Not bw1.IsBusy Then bw1.RunWorkerAsync()
                    Actualizar_Sonido1()
                End If
            End If
            Try
                strEmp = CStr(davCdx(intReg).Item("aEmp")) ' Para verificar si hay forma de pago
            Catch ex As Exception
                strEmp = ""
            End Try
            Try
                strNomC = CStr(davCdx(intReg).Item("aNomC").Trim)
            Catch ex As Exception
                strNomC = ""
            End Try

            ' For example, page 2 starts at row 5, so row 25 is the 21st read; the loop stops
            ' there and Verificar_Sonido runs before the early return.
            intCmd += 1
            If intCmd > 20 Then
                Verificar_Sonido()
                Exit Sub
            End If
            ' intVecCve(intKont) records which key each grid holds; btn_Borrar reads it to know
            ' what to clear.
            If intKont <= 5 Then
                intVecCve(intKont) = intCve
                Select Case intKont
                    Case 1
                        Exhibe_Comanda1()
                    Case 2
                        Exhibe_Comanda2()
                    Case 3
                        Exhibe_Comanda3()
                    Case 4
                        Exhibe_Comanda4()
                    Case 5
                        Exhibe_Comanda5()
                End Select
            End If
        Next

        ' Reached when 20 rows or fewer remain from the page start.
        Verificar_Sonido()
    End Sub
    ''' <summary>
    ''' Checks the first 21 rows of the whole view (indices 0 to 20), not just the current page, for
    ''' any order at least mintMin minutes old. If one is found, it plays the mRec sound through
    ''' bw1. When mRec is empty, nothing is checked.
    ''' </summary>
    Private Sub Verificar_Sonido()
        bolSonRec = False
        For i As Integer = 0 To davCdx.Count - 1
            If i > 20 Then Exit For
            Try
                datFec = CDate(davCdx(i).Item("aFec"))
            Catch ex As Exception
                datFec = Today
            End Try
            ' strSonido is set to mRec before each age check, and the age is taken from intHor and
            ' intMin as left by Calcular_Tiempo.
            If mRec <> "" Then
                strSonido = mRec
                Calcular_Tiempo()
                Try
                    ' Minutes are intMin + intHor × 60; 1 h 5 min gives 65, which sets bolSonRec
                    ' when mintMin is 60. Any exception here, such as an index past the end of
                    ' intMinutos, is swallowed and that row is skipped.
                    intMinutos(i) = intMin + (intHor * 60)
                    If intMinutos(i) >= mintMin Then
                        bolSonRec = True
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        ' A single start of bw1 covers all old orders, and it is skipped while bw1 is still busy
        ' from the page scan.
        If Mid(mVecImp, 6, 1) = "1" AndAlso bolSonRec AndAlso Not bw1.IsBusy Then bw1.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Resets the 20 order buttons to blank text, a blue back color with the base image and white
    ''' text. Setting all five grids white also drops every yellow selection.
    ''' </summary>
    Private Sub Inicializar_Botones()
        For indice As Integer = 1 To 20
            btnCmd(indice).Text = ""
            DataGridView1.BackgroundColor = Color.White
            DataGridView2.BackgroundColor = Color.White
            DataGridView3.BackgroundColor = Color.White
            DataGridView4.BackgroundColor = Color.White
            DataGridView5.BackgroundColor = Color.White
            strAdj = Mid(CurDir(), 1, 2) & "\NexoDocs\Pdv\Botones\Base\" & "NexoD300_BotonC12.png"
            btnCmd(indice).BackColor = Color.Blue
            Call Asignar_Imagen(btnCmd(indice), strAdj)
            btnCmd(indice).ForeColor = Color.White
        Next
    End Sub
    ''' <summary>
    ''' Runs once per bolBor request. btn_Borrar and SetTab set the flag, and it is cleared here
    ''' after the five grids are redrawn with intCve = -1.
    ''' </summary>
    Private Sub Borrar_Grids()
        If bolBor Then
            intCve = -1
            Exhibe_Comanda1()
            Exhibe_Comanda2()
            Exhibe_Comanda3()
            Exhibe_Comanda4()
            Exhibe_Comanda5()
            bolBor = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the rows of vwCmc whose aImp equals mImp and whose aSta is "0" into davCdx, the view
    ''' read by Exhibir_Comandas and Verificar_Sonido; both values are passed as SQL parameters.
    ''' </summary>
    Private Sub Cargar_Comandas()

        Try
            cnnBDCdx.ConnectionString() = modstrcnnBDPdv
            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwCmc WHERE aImp = @aImp AND aSta = @aSta"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aImp", mImp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aSta", "0")
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")


            ' davCdx is replaced by the default view of the freshly loaded table. On any failure
            ' before this point, it keeps the view from the previous load.
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            strMsgLog = "ERROR F20 Cargar_Comandas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' Disposing the adapter, data set and connection does not clear the loaded rows, so
            ' davCdx stays usable after this.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

        ' Shows the total count of pending rows, not just those on the current page.
        Label2.Text = davCdx.Count.ToString


    End Sub
    ''' <summary>
    ''' Refreshes the display only when no grid is highlighted, so a pending selection is never
    ''' wiped by a refresh from here.
    ''' </summary>
    Private Sub Verificar_Borrar()
        If DataGridView1.BackgroundColor = Color.Yellow Then Exit Sub
        If DataGridView2.BackgroundColor = Color.Yellow Then Exit Sub
        If DataGridView3.BackgroundColor = Color.Yellow Then Exit Sub
        If DataGridView4.BackgroundColor = Color.Yellow Then Exit Sub
        If DataGridView5.BackgroundColor = Color.Yellow Then Exit Sub
        Exhibir_Comandas()
        Exhibe_Botones()
        Habilitar_Botones()
        btnBorrar.Enabled = False
    End Sub
End Class
