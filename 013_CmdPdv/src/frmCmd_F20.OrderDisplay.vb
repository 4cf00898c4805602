' Loads orders from the vwCmx view into up to five grids, each with a header button that shows the
' account, the elapsed time and either a position or a short name, and turns the button red once
' the elapsed minutes reach mintMin. Cargar_Botones must run first, because it fills the btnCmd
' and dgv arrays the other methods index into. Exhibe_ComandaN reads the key in intCve into grid N
' and may append a meal-type line. It then sets the shared intCmd to N and calls Asignar_Can2 and
' Calcula_Tiempo, which uses Calcular_Tiempo's hour and minute fields to pick the button's text
' and colour. Proceso_Activar resets yellow grids and redraws everything through Exhibir_Comandas
' while Timer1 is off.
Partial Public Class frmCmd_F20
    Inherits Form

    ''' <summary>
    ''' Refreshes the header button of grid intCmd from the elapsed time. The Boton_Azul2 after the
    ''' Select runs on every path that is not red, so grids 1 to 5 get that call twice.
    ''' </summary>
    Private Sub Calcula_Tiempo()
        Calcular_Tiempo()
        ' Character 126 of mVecPdv picks the label layout. With "1", strNomC replaces strPos and
        ' two spaces replace three; names longer than 8 characters are cut, and the shortened
        ' value stays in strNomC.
        If Mid(mVecPdv, 126, 1) = "1" Then
            If Len(strNomC) > 8 Then strNomC = Mid(strNomC, 1, 8)
            btnCmd(intCmd).Text = strCta & "  " & strTie & "  " & strNomC
        Else
            btnCmd(intCmd).Text = strCta & "   " & strTie & "   " & strPos
        End If
        ' The limit compares total minutes. With mintMin 20, 1 h 5 min gives 65 >= 20, so
        ' Boton_Rojo runs and the method leaves early. 0 h 12 min gives 12, so grid intCmd turns
        ' white instead.
        If intMin + (intHor * 60) >= mintMin Then Boton_Rojo() : Exit Sub
        Select Case intCmd
            Case 1 : DataGridView1.BackgroundColor = Color.White : Boton_Azul2()
            Case 2 : DataGridView2.BackgroundColor = Color.White : Boton_Azul2()
            Case 3 : DataGridView3.BackgroundColor = Color.White : Boton_Azul2()
            Case 4 : DataGridView4.BackgroundColor = Color.White : Boton_Azul2()
            Case 5 : DataGridView5.BackgroundColor = Color.White : Boton_Azul2()
        End Select
        Boton_Azul2()
    End Sub

    ''' <summary>
    ''' Splits the time since datFec into whole hours and the minute part. For 2 h 35 min 50 s,
    ''' TotalHours is about 2.6, the floor gives 2, Minutes is 35 and strTie becomes "02:35";
    ''' seconds are dropped, not rounded. An exception is swallowed, and strTie keeps its previous
    ''' text.
    ''' </summary>
    Private Sub Calcular_Tiempo()
        Try
            Dim timDif As TimeSpan = Now - datFec
            intHor = Math.Floor(timDif.TotalHours)
            intMin = timDif.Minutes
            ' Beyond 99 hours the display is pinned at "99:59", while intHor and intMin keep the
            ' real elapsed time for the limit check in Calcula_Tiempo.
            If intHor > 99 Then strHor = "99" : strMin = "59" : strTie = "99:59" : Exit Sub
            ' D2 pads each part to two digits, so 7 h 3 min shows "07:03".
            strTie = String.Format("{0:D2}:{1:D2}", intHor, intMin)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the control arrays, which are indexed from 1. btnCmd gets twenty buttons, but btnBump
    ''' and dgv get five each, matching the five grids Calcula_Tiempo handles.
    ''' </summary>
    Private Sub Cargar_Botones()
        btnCmd(1) = Button1 : btnCmd(2) = Button2 : btnCmd(3) = Button3 : btnCmd(4) = Button4 : btnCmd(5) = Button5
        btnCmd(6) = Button6 : btnCmd(7) = Button7 : btnCmd(8) = Button8 : btnCmd(9) = Button9 : btnCmd(10) = Button10
        btnCmd(11) = Button11 : btnCmd(12) = Button12 : btnCmd(13) = Button13 : btnCmd(14) = Button14 : btnCmd(15) = Button15
        btnCmd(16) = Button16 : btnCmd(17) = Button17 : btnCmd(18) = Button18 : btnCmd(19) = Button19 : btnCmd(20) = Button20
        btnBump(1) = btn1 : btnBump(2) = btn2 : btnBump(3) = btn3 : btnBump(4) = btn4 : btnBump(5) = btn5
        ' Clears the yellow flag for each account slot from 1 to numCtas; with numCtas at 0 the
        ' loop does nothing.
        For intCta As Integer = 1 To numCtas : btnBumpYellow(intCta) = False : Next
        ' cruce adaptacion de tamaño de letra al tamaño del grid.
        Leer_Conf_Local()

        dgv(1) = DataGridView1 : dgv(2) = DataGridView2 : dgv(3) = DataGridView3 : dgv(4) = DataGridView4 : dgv(5) = DataGridView5
        ' Leer_Conf_Local has already run when this loop formats the five grids with the True
        ' argument.
        For intDgvN As Integer = 1 To 5 : FormatDataGridView(dgv(intDgvN), True) : Next
    End Sub

    ''' <summary>
    ''' Maps the four set buttons into btnSet, also indexed from 1.
    ''' </summary>
    Private Sub Cargar_BotonesSet()
        btnSet(1) = set1 : btnSet(2) = set2 : btnSet(3) = set3 : btnSet(4) = set4
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank or all-space value becomes the unquoted keyword NULL. A Nothing argument throws
        ' here, because Trim is called on it.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        ' Doubled quotes keep the value inside one literal, and only trailing spaces are trimmed:
        ' "it's " gives 'it''s', while "  a" keeps its leading spaces as '  a'.
        Return "'" & strValor.TrimEnd & "'"
    End Function

    Private Sub Proceso_Activar()
        ' Timer1 stays disabled for the whole reset and reload and is re-enabled only after
        ' Exhibir_Comandas returns.
        Timer1.Enabled = False
        ' A yellow background marks a grid to reset. The five checks are independent, so several
        ' yellow grids are all reset in order 1 to 5, and intCmd ends at the last one. intCmd is
        ' set before Boton_Azul2 and Verificar_Borrar, which therefore run with it holding that
        ' grid's number.
        If DataGridView1.BackgroundColor = Color.Yellow Then
            DataGridView1.BackgroundColor = Color.White : intCmd = 1
            ' Here grids 1, 3 and 5 get white rows with light-gray alternates, and grids 2 and 4
            ' get the reverse.
            DataGridView1.RowsDefaultCellStyle = DGVCellStyleWhite
            DataGridView1.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            Boton_Azul2() : Verificar_Borrar()
        End If
        If DataGridView2.BackgroundColor = Color.Yellow Then
            DataGridView2.BackgroundColor = Color.White : intCmd = 2
            DataGridView2.RowsDefaultCellStyle = DGVCellStyleLightGray
            DataGridView2.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Boton_Azul2() : Verificar_Borrar()
        End If
        If DataGridView3.BackgroundColor = Color.Yellow Then
            DataGridView3.BackgroundColor = Color.White : intCmd = 3
            DataGridView3.RowsDefaultCellStyle = DGVCellStyleWhite
            DataGridView3.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            Boton_Azul2() : Verificar_Borrar()
        End If
        If DataGridView4.BackgroundColor = Color.Yellow Then
            DataGridView4.BackgroundColor = Color.White : intCmd = 4
            DataGridView4.RowsDefaultCellStyle = DGVCellStyleLightGray
            DataGridView4.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Boton_Azul2() : Verificar_Borrar()
        End If
        If DataGridView5.BackgroundColor = Color.Yellow Then
            DataGridView5.BackgroundColor = Color.White : intCmd = 5
            DataGridView5.RowsDefaultCellStyle = DGVCellStyleWhite
            DataGridView5.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            Boton_Azul2() : Verificar_Borrar()
        End If
        ' btnBorrar is disabled even when no grid was yellow, and the beep sounds after the
        ' reload.
        btnBorrar.Enabled = False
        Exhibir_Comandas()
        Timer1.Enabled = True
        Beep()
    End Sub

    ''' <summary>
    ''' Shows the order whose key is in intCve in DataGridView1 and sets Button1's label and colour
    ''' from it.
    ''' </summary>
    Private Sub Exhibe_Comanda1()
        Try
            ' The connection is set up from modstrcnnBDPdv on each call and closed in Finally, so
            ' none stays open between refreshes.
            cnnBDCdx1.ConnectionString = modstrcnnBDPdv
            cnnBDCdx1.Open()
            ' busca el pedido
            strCdx1 = "SELECT * FROM vwCmx WHERE aCve = @aCve"
            dapCdx1.SelectCommand = New SqlClient.SqlCommand(strCdx1, cnnBDCdx1)
            ' intCve is sent as a parameter, not concatenated, and must already hold the key to
            ' show.
            dapCdx1.SelectCommand.Parameters.AddWithValue("@aCve", intCve)
            dasCdx1 = New DataSet() : dapCdx1.Fill(dasCdx1, "tabCdx1") : datCdx1 = dasCdx1.Tables("tabCdx1")
            ' exhibe el pedido
            If Not dasCdx1 Is Nothing Then
                Dim dteFecTmp As Date, timDif As TimeSpan, strTieTmp As String
                davCdx1 = New DataView : davCdx1 = dasCdx1.Tables("tabCdx1").DefaultView()
                DataGridView1.DataSource = davCdx1
                FormatDataGridView(DataGridView1)
                ' Debug logging runs only when Debug_CmdEle.dat exists under \SybeDex\Pdv on the
                ' current drive. Mid$ takes the first two characters of the current directory, so
                ' "C:\Apps" gives "C:". It also runs only when the key in the first column of the
                ' first row is not yet in lstCtas.
                If davCdx1.Count > 0 AndAlso IO.File.Exists(Mid$(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") AndAlso _
                    Not lstCtas.Contains(davCdx1.Item(0).Item(0)) Then
                    ' Logs the time since column 4 of the last row as hh:mm:ss without wrapping at
                    ' 24 hours, so 26 h 4 min 9 s gives "26:04:09".
                    dteFecTmp = CDate(davCdx1.Item(davCdx1.Count - 1).Item(4))
                    timDif = Now - dteFecTmp : strTieTmp = String.Format("{0:D2}:{1:D2}:{2:D2}", _
                                                       CInt(Math.Floor(timDif.TotalHours)), timDif.Minutes, timDif.Seconds)
                    strMsgLog = " Muestra Comanda clave: " & davCdx1.Item(0).Item(0).ToString.PadLeft(10, " ") & _
                                " cuenta: " & davCdx1.Item(0).Item(1).ToString.PadLeft(6, "0") & " pos: " & _
                                davCdx1.Item(0).Item(2).ToString & _
                                " plus: " & davCdx1.Count.ToString.PadLeft(3, " ") & " fecha: " & dteFecTmp.ToString("yyyy/MM/dd HH:mm:ss") & _
                                " tiempo: " & strTieTmp & " dgv: " & (1).ToString.PadLeft(2, "0") & " pagina: " & intSet.ToString.PadLeft(2, "0")
                    ' The key joins lstCtas only when Grabar_ErrLog reports success. A failed
                    ' write is retried on the next display, and an order already logged is not
                    ' logged again.
                    If Grabar_ErrLog(strMsgLog) Then lstCtas.Add(CInt(davCdx1.Item(0).Item(0)))
                End If
                DataGridView1.RowsDefaultCellStyle = DGVCellStyleLightGray
                DataGridView1.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                ' Rows whose column 7 contains "** CANCELADO **" are painted red with white text.
                ' Two carriage returns, "Cuenta: " and the column 1 value are appended to their
                ' text. Rows with an empty column 7 are skipped.
                For Each dgoFila As DataGridViewRow In DataGridView1.Rows
                    If dgoFila.Cells(7).Value Is Nothing OrElse Not dgoFila.Cells(7).Value.ToString.Contains("** CANCELADO **") Then Continue For
                    dgoFila.DefaultCellStyle.BackColor = Color.Red
                    dgoFila.DefaultCellStyle.ForeColor = Color.White
                    dgoFila.Cells(7).Value = dgoFila.Cells(7).Value.ToString.Trim & vbCr & vbCr & "Cuenta: " & dgoFila.Cells(1).Value
                Next
            End If
        Catch exError As Exception
            strMsgLog = "ERROR F20 Exhibe_Comanda1 - " & exError.Message.ToString : Grabar_ErrLog(strMsgLog)
            ' On failure the view is emptied: an existing table is cleared, otherwise a new empty
            ' DataView is made. The Count checks below then see 0 instead of old rows or Nothing.
            If davCdx1 Is Nothing OrElse davCdx1.Table Is Nothing Then davCdx1 = New DataView Else davCdx1.Table.Clear()
        Finally
            dapCdx1.Dispose() : dasCdx1.Dispose() : cnnBDCdx1.Close() : cnnBDCdx1.Dispose()
        End Try
        ' inserta la linea auxiliar del nombre del tipo de comida de la comanda
        If Mid(mVecPdv, 34, 1) <> "1" Then
            If davCdx1.Count > 0 Then
                ' aTip counts from 1 while mdavTpo counts from 0, so aTip 3 reads mdavTpo(2). A
                ' missing or bad aTip falls back to 1, and a failed lookup falls back to
                ' "Comedor".
                Try : intTip = davCdx1.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
                Try : strNomTip = mdavTpo(intTip - 1).Item("aDes").Trim() : Catch exError As Exception : strNomTip = "Comedor" : End Try
                ' The new row fills only aNomL. EndEdit commits it to the view's table, so it
                ' counts in davCdx1.Count from here on; if anything fails, the grid is shown
                ' without it.
                Try : Dim drwAux As DataRowView = davCdx1.AddNew() : drwAux.BeginEdit() : drwAux.Item("aNomL") = strNomTip : drwAux.EndEdit() : Catch exError As Exception : End Try
            End If
        End If
        ' intCmd must be 1 before Asignar_Can2 and Calcula_Tiempo, because Calcula_Tiempo labels
        ' btnCmd(intCmd) and colours grid intCmd.
        intCmd = 1
        Asignar_Can2()
        ' exhibe el tiempo de la comanda
        If davCdx1.Count > 0 Then
            ' Setting white after Calcula_Tiempo also covers the Boton_Rojo path, where
            ' Calcula_Tiempo exits before its own colouring.
            Calcula_Tiempo() : DataGridView1.BackgroundColor = Color.White
        Else
            ' An empty result clears the label, resets intTip to 1 and calls Boton_Azul2 instead
            ' of timing the order.
            Button1.Text = "" : DataGridView1.BackgroundColor = Color.White
            intTip = 1
            If davCdx1.Count > 0 Then
                Try : intTip = davCdx1.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
            End If
            Boton_Azul2()
        End If
    End Sub

    ''' <summary>
    ''' Takes the same steps as Exhibe_Comanda1 for DataGridView2 and Button2, using the davCdx2,
    ''' dasCdx2, dapCdx2 and cnnBDCdx2 objects and logging grid number 02.
    ''' </summary>
    Private Sub Exhibe_Comanda2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDPdv
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM vwCmx WHERE aCve = @aCve"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.SelectCommand.Parameters.AddWithValue("@aCve", intCve)
            dasCdx2 = New DataSet() : dapCdx2.Fill(dasCdx2, "tabCdx2") : datCdx2 = dasCdx2.Tables("tabCdx2")
            ' exhibe el pedido
            If Not dasCdx2 Is Nothing Then
                Dim dteFecTmp As Date, timDif As TimeSpan, strTieTmp As String
                davCdx2 = New DataView : davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView()
                DataGridView2.DataSource = davCdx2
                FormatDataGridView(DataGridView2)
                If davCdx2.Count > 0 AndAlso IO.File.Exists(Mid$(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") AndAlso _
                    Not lstCtas.Contains(davCdx2.Item(0).Item(0)) Then
                    dteFecTmp = CDate(davCdx2.Item(davCdx2.Count - 1).Item(4))
                    timDif = Now - dteFecTmp : strTieTmp = String.Format("{0:D2}:{1:D2}:{2:D2}", _
                                                       CInt(Math.Floor(timDif.TotalHours)), timDif.Minutes, timDif.Seconds)
                    strMsgLog = " Muestra Comanda clave: " & davCdx2.Item(0).Item(0).ToString.PadLeft(10, " ") & _
                                " cuenta: " & davCdx2.Item(0).Item(1).ToString.PadLeft(6, "0") & " pos: " & _
                                davCdx2.Item(0).Item(2).ToString & _
                                " plus: " & davCdx2.Count.ToString.PadLeft(3, " ") & " fecha: " & dteFecTmp.ToString("yyyy/MM/dd HH:mm:ss") & _
                                " tiempo: " & strTieTmp & " dgv: " & (2).ToString.PadLeft(2, "0") & " pagina: " & intSet.ToString.PadLeft(2, "0")
                    If Grabar_ErrLog(strMsgLog) Then lstCtas.Add(CInt(davCdx2.Item(0).Item(0)))
                End If
                ' Grid 2 starts with white rows, the reverse of grids 1 and 3, so neighbouring
                ' grids differ in their first-row shade.
                DataGridView2.RowsDefaultCellStyle = DGVCellStyleWhite
                DataGridView2.AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                For Each dgoFila As DataGridViewRow In DataGridView2.Rows
                    If dgoFila.Cells(7).Value Is Nothing OrElse Not dgoFila.Cells(7).Value.ToString.Contains("** CANCELADO **") Then Continue For
                    dgoFila.DefaultCellStyle.BackColor = Color.Red
                    dgoFila.DefaultCellStyle.ForeColor = Color.White
                    dgoFila.Cells(7).Value = dgoFila.Cells(7).Value.ToString.Trim & vbCr & vbCr & "Cuenta: " & dgoFila.Cells(1).Value
                Next
            End If
        Catch exError As Exception
            strMsgLog = "ERROR F20 Exhibe_Comanda2 - " & exError.Message.ToString : Grabar_ErrLog(strMsgLog)
            If davCdx2 Is Nothing OrElse davCdx2.Table Is Nothing Then davCdx2 = New DataView Else davCdx2.Table.Clear()
        Finally
            dapCdx2.Dispose() : dasCdx2.Dispose() : cnnBDCdx2.Close() : cnnBDCdx2.Dispose()
        End Try
        ' inserta la linea auxiliar del nombre del tipo de comida de la comanda
        If Mid(mVecPdv, 34, 1) <> "1" Then
            If davCdx2.Count > 0 Then
                Try : intTip = davCdx2.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
                Try : strNomTip = mdavTpo(intTip - 1).Item("aDes").Trim() : Catch exError As Exception : strNomTip = "Comedor" : End Try
                Try : Dim drwAux As DataRowView = davCdx2.AddNew() : drwAux.BeginEdit() : drwAux.Item("aNomL") = strNomTip : drwAux.EndEdit() : Catch exError As Exception : End Try
            End If
        End If
        ' intCmd 2 points Calcula_Tiempo at btnCmd(2), which Cargar_Botones set to Button2, and at
        ' DataGridView2.
        intCmd = 2
        Asignar_Can2()
        ' exhibe el tiempo de la comanda
        If davCdx2.Count > 0 Then
            Calcula_Tiempo() : DataGridView2.BackgroundColor = Color.White
        Else
            Button2.Text = "" : DataGridView2.BackgroundColor = Color.White
            intTip = 1
            If davCdx2.Count > 0 Then
                Try : intTip = davCdx2.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
            End If
            Boton_Azul2()
        End If
    End Sub

    ''' <summary>
    ''' Takes the same steps as Exhibe_Comanda1 for DataGridView3 and Button3, using the davCdx3,
    ''' dasCdx3, dapCdx3 and cnnBDCdx3 objects and logging grid number 03.
    ''' </summary>
    Private Sub Exhibe_Comanda3()
        Try
            cnnBDCdx3.ConnectionString = modstrcnnBDPdv
            cnnBDCdx3.Open()
            strCdx3 = "SELECT * FROM vwCmx WHERE aCve = @aCve"
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDCdx3)
            dapCdx3.SelectCommand.Parameters.AddWithValue("@aCve", intCve)
            dasCdx3 = New DataSet() : dapCdx3.Fill(dasCdx3, "tabCdx3") : datCdx3 = dasCdx3.Tables("tabCdx3")
            ' exhibe el pedido
            If Not dasCdx3 Is Nothing Then
                Dim dteFecTmp As Date, timDif As TimeSpan, strTieTmp As String
                davCdx3 = New DataView : davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView()
                DataGridView3.DataSource = davCdx3
                FormatDataGridView(DataGridView3)
                If davCdx3.Count > 0 AndAlso IO.File.Exists(Mid$(CurDir(), 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") AndAlso _
                    Not lstCtas.Contains(davCdx3.Item(0).Item(0)) Then
                    dteFecTmp = CDate(davCdx3.Item(davCdx3.Count - 1).Item(4))
                    timDif = Now - dteFecTmp : strTieTmp = String.Format("{0:D2}:{1:D2}:{2:D2}", _
                                                       CInt(Math.Floor(timDif.TotalHours)), timDif.Minutes, timDif.Seconds)
                    strMsgLog = " Muestra Comanda clave: " & davCdx3.Item(0).Item(0).ToString.PadLeft(10, " ") & _
                                " cuenta: " & davCdx3.Item(0).Item(1).ToString.PadLeft(6, "0") & " pos: " & _
                                davCdx3.Item(0).Item(2).ToString & _
                                " plus: " & davCdx3.Count.ToString.PadLeft(3, " ") & " fecha: " & dteFecTmp.ToString("yyyy/MM/dd HH:mm:ss") & _
                                " tiempo: " & strTieTmp & " dgv: " & (3).ToString.PadLeft(2, "0") & " pagina: " & intSet.ToString.PadLeft(2, "0")
                    If Grabar_ErrLog(strMsgLog) Then lstCtas.Add(CInt(davCdx3.Item(0).Item(0)))
                End If
                ' Grid 3 starts with light-gray rows, like grid 1.
                DataGridView3.RowsDefaultCellStyle = DGVCellStyleLightGray
                DataGridView3.AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                For Each dgoFila As DataGridViewRow In DataGridView3.Rows
                    If dgoFila.Cells(7).Value Is Nothing OrElse Not dgoFila.Cells(7).Value.ToString.Contains("** CANCELADO **") Then Continue For
                    dgoFila.DefaultCellStyle.BackColor = Color.Red
                    dgoFila.DefaultCellStyle.ForeColor = Color.White
                    dgoFila.Cells(7).Value = dgoFila.Cells(7).Value.ToString.Trim & vbCr & vbCr & "Cuenta: " & dgoFila.Cells(1).Value
                Next
            End If
        Catch exError As Exception
            strMsgLog = "ERROR F20 Exhibe_Comanda3 - " & exError.Message.ToString : Grabar_ErrLog(strMsgLog)
            If davCdx3 Is Nothing OrElse davCdx3.Table Is Nothing Then davCdx3 = New DataView Else davCdx3.Table.Clear()
        Finally
            dapCdx3.Dispose() : dasCdx3.Dispose() : cnnBDCdx3.Close() : cnnBDCdx3.Dispose()
        End Try
        ' inserta la linea auxiliar del nombre del tipo de comida de la comanda
        If Mid(mVecPdv, 34, 1) <> "1" Then
            If davCdx3.Count > 0 Then
                Try : intTip = davCdx3.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
                Try : strNomTip = mdavTpo(intTip - 1).Item("aDes").Trim() : Catch exError As Exception : strNomTip = "Comedor" : End Try
                Try : Dim drwAux As DataRowView = davCdx3.AddNew() : drwAux.BeginEdit() : drwAux.Item("aNomL") = strNomTip : drwAux.EndEdit() : Catch exError As Exception : End Try
            End If
        End If
        ' intCmd 3 points Calcula_Tiempo at btnCmd(3) and DataGridView3. An empty result instead
        ' clears Button3's label.
        intCmd = 3
        Asignar_Can2()
        ' exhibe el tiempo de la comanda
        If davCdx3.Count > 0 Then
            Calcula_Tiempo() : DataGridView3.BackgroundColor = Color.White
        Else
            Button3.Text = "" : DataGridView3.BackgroundColor = Color.White
            intTip = 1
            If davCdx3.Count > 0 Then
                Try : intTip = davCdx3.Item(0).Item("aTip") : Catch exError As Exception : intTip = 1 : End Try
            End If
            Boton_Azul2()
        End If
    End Sub

End Class
