' Records which client fields were edited, imports clients from a CSV file and enables menu and
' toolbar options from the permission string modOpciones. Verificar_CambiosSeg compares each
' snapshot value (the *Seg fields) with the current control and sets bolCamSeg. Asignar_VecSeg
' reads that flag and builds strMsg from the changed fields only, so it must run after the check.
' The import path is Importar_Clientes, then Calcular_Registros, then Registrar_Clientes, which
' calls Leer_Cli and Grabar_ClienteTel for each row over one open connection and writes rejected
' rows to a results file. Registra_seguridad then logs the totals, and Exhibe_Errores opens the
' results file when any row was rejected.
Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


#End Region

    ''' <summary>
    ''' Builds the change text in strMsg. It starts from the client key and appends "  Label:value"
    ''' for each field that differs from its snapshot. For example, if only the phone changed to
    ''' 556, strMsg becomes key &amp; "  Teléfono:556". When bolCamSeg is false nothing runs and
    ''' strMsg keeps whatever it held before.
    ''' </summary>
    Private Sub Asignar_VecSeg()
        If bolCamSeg = True Then
            strMsg = txtCve.Text
            If strNomSeg <> txtNom.Text Then
                strMsg = strMsg & "  Nombre:" & txtNom.Text
            End If
            If strDomSeg <> txtDom.Text Then
                strMsg = strMsg & "  Domicilio:" & txtDom.Text
            End If
            If strColSeg <> txtCol.Text Then
                strMsg = strMsg & "  Colonia:" & txtCol.Text
            End If
            If strCiuSeg <> txtCiu.Text Then
                strMsg = strMsg & "  Ciudad:" & txtCiu.Text
            End If
            If strCveCiuSeg <> txtCveCiu.Text Then
                strMsg = strMsg & "  CveCiu:" & txtCveCiu.Text
            End If
            If strNumSeg <> txtNum.Text Then
                strMsg = strMsg & "  Num:" & txtNum.Text
            End If
            If strCpSeg <> txtCP.Text Then
                strMsg = strMsg & "  Cp:" & txtCP.Text
            End If
            If strEmaSeg <> txtEma.Text Then
                strMsg = strMsg & "  CorreoElec:" & txtEma.Text
            End If
            If strTelSeg <> txtTel.Text Then
                strMsg = strMsg & "  Teléfono:" & txtTel.Text
            End If
            If strCelSeg <> txtCel.Text Then
                strMsg = strMsg & "  Celular:" & txtCel.Text
            End If
            If strLin1Seg <> txtLin1.Text Then
                strMsg = strMsg & "  Línea1:" & txtLin1.Text
            End If
            If strLin2Seg <> txtLin2.Text Then
                strMsg = strMsg & "  Línea2:" & txtLin2.Text
            End If
            If strLin3Seg <> txtLin3.Text Then
                strMsg = strMsg & "  Línea3:" & txtLin3.Text
            End If
            If strLin4Seg <> txtLin4.Text Then
                strMsg = strMsg & "  Línea4:" & txtLin4.Text
            End If
            ' The credit flag is compared through the checkbox but written through strStaCre, so
            ' strStaCre must already match the checkbox when this runs.
            If bolStaCreSeg <> chkHabCre.Checked Then
                strMsg = strMsg & "  Crédito:" & strStaCre
            End If
            If decLimCreDiaSeg <> decLimCreDia Then
                ' "##0.00" always gives two decimals and at least one integer digit: 1500 becomes
                ' "1500.00" and 0.5 becomes "0.50".
                strMsg = strMsg & "  LimCreDia:" & Format(decLimCreDia, "##0.00").ToString
            End If
            If decLimCreMesSeg <> decLimCreMes Then
                strMsg = strMsg & "  LimCreMes:" & Format(decLimCreMes, "##0.00").ToString
            End If
            If intDiasSeg <> intDias Then
                strMsg = strMsg & "  DiasCre:" & Format(intDias, "##0").ToString
            End If
            If strNipSeg <> txtNip.Text Then
                strMsg = strMsg & "  Nip:" & txtNip.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets bolCamSeg if any field differs from its snapshot. The field list must stay the same as
    ''' the one in Asignar_VecSeg; otherwise an edit could be detected but not described, or the
    ''' reverse. Comparisons are plain &lt;&gt; on the text, so an edit that only adds or removes
    ''' spaces still counts as a change.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False
        If strNomSeg <> txtNom.Text Then
            bolCamSeg = True
        End If
        If strDomSeg <> txtDom.Text Then
            bolCamSeg = True
        End If
        If strColSeg <> txtCol.Text Then
            bolCamSeg = True
        End If
        If strCiuSeg <> txtCiu.Text Then
            bolCamSeg = True
        End If
        If strCveCiuSeg <> txtCveCiu.Text Then
            bolCamSeg = True
        End If
        If strNumSeg <> txtNum.Text Then
            bolCamSeg = True
        End If
        If strCpSeg <> txtCP.Text Then
            bolCamSeg = True
        End If
        If strEmaSeg <> txtEma.Text Then
            bolCamSeg = True
        End If
        If strTelSeg <> txtTel.Text Then
            bolCamSeg = True
        End If
        If strCelSeg <> txtCel.Text Then
            bolCamSeg = True
        End If
        If strLin1Seg <> txtLin1.Text Then
            bolCamSeg = True
        End If
        If strLin2Seg <> txtLin2.Text Then
            bolCamSeg = True
        End If
        If strLin3Seg <> txtLin3.Text Then
            bolCamSeg = True
        End If
        If strLin4Seg <> txtLin4.Text Then
            bolCamSeg = True
        End If
        If bolStaCreSeg <> chkHabCre.Checked Then
            bolCamSeg = True
        End If
        If decLimCreDiaSeg <> decLimCreDia Then
            bolCamSeg = True
        End If
        If decLimCreMesSeg <> decLimCreMes Then
            bolCamSeg = True
        End If
        If intDiasSeg <> intDias Then
            bolCamSeg = True
        End If
        If strNipSeg <> txtNip.Text Then
            bolCamSeg = True
        End If
    End Sub

    Private Sub Proceso_BorrarTodo()
        Beep()
        ' The default button is No, so pressing Enter does not empty the table.
        Respuesta = MessageBox.Show("¿ Desea borrar todos los clientes ? " & Chr(13) & Chr(13) & "Confirmar...", "Borrar todos los clientes...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            strCli = "TRUNCATE TABLE " & "PdvCli "
            ' The TRUNCATE statement is placed both on the adapter's DeleteCommand and in strDatos
            ' before Actualiza_datos is called. It removes every row of PdvCli, not only the
            ' client on screen.
            dapCli.DeleteCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            strDatos = strCli
            Actualiza_datos()
            strTipo = "P" : strActividad = "Baja de todos los clientes "
            Registra_seguridad()
            Beep()
            MessageBox.Show("Todos los clientes fueron borrados...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Runs whether or not the user confirmed, so the form is reset either way.
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Copies the current user's number, the trimmed user name, strTipo and the trimmed
    ''' strActividad into claRegSeg, then asks it to record the entry. Callers set strTipo and
    ''' strActividad immediately before calling.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarEmpleadosToolStripMenuItem
    End Sub

    ''' <summary>
    ''' Maps each option index intJ from 1 to intMaxOpc to a position in modOpciones; option 1 maps
    ''' to position 28. Autoriza_opcion reads intJ and intAut as shared fields rather than
    ''' parameters. Indexes without a Case keep their current state. Carga_controles must have
    ''' filled ctrlMenu(1) before this runs.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 28 : Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' Mid is 1-based. A "1" at the position enables the item; any other character disables it,
        ' as does a modOpciones too short to reach the position, because Mid then returns "".
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
        ' Position 59 of modOpciones controls the Import button with the same "1" rule.
        If Mid(modOpciones, 59, 1) = "1" Then
            ImportarToolStripButton.Enabled = True
        Else
            ImportarToolStripButton.Enabled = False
        End If
    End Sub

    Private Sub Importar_Clientes()
        opfExplorador.Reset()
        'Filtrar por archivos de tipo csv clientes.csv

        opfExplorador.InitialDirectory = strPath
        opfExplorador.Filter = "csv files (Clientes.csv)|*.csv|All files (Clientes.csv)|Clientes.csv"
        ' Index 2 selects the second filter, which lists only files named Clientes.csv; other CSV
        ' names appear only when the user picks the first filter.
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = DialogResult.OK Then
            Try
                'Lee archivo seleccionado
                stmRuta = opfExplorador.OpenFile()
            Catch Err As Exception
                Beep()
                MessageBox.Show("El archivo " & opfExplorador.FileName.Trim & " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            If Not (stmRuta Is Nothing) Then
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()
                Calcular_Registros()
                ' A count of 0 (an empty or unreadable file) is raised to 1. intMax, which the
                ' message shows, stays 0.
                If intReg = 0 Then
                    intReg = 1
                End If
                ' intMax leaves out the first line as a header, so a file of 11 lines offers 10
                ' clients.
                Respuesta = MessageBox.Show("Desea importar los " & intMax.ToString & "  Clientes " & Chr(63) & Chr(13) & _
                "del archivo " & strTxt & Chr(13) & _
                "NOTA: Sólo se registran teléfonos nuevos de 10 dígitos." & Chr(13) & Chr(13) & _
                "La estructura del archivo CSV es: " & Chr(13) & "   0" & " " & " Número consecutivo " & Chr(13) & "   1" & " " & " Número de teléfono (10) " & Chr(13) & "   2" & " " & " Nombre del cliente " & Chr(13) & _
                "   3" & " " & " Domicilio del cliente " & Chr(13) & "   4" & " " & " Ubicación " & Chr(13) & Chr(13) & _
                "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = vbYes Then
                    Cursor.Current = Cursors.WaitCursor
                    Registrar_Clientes()
                    strTipo = "P" : strActividad = "Proceso automático: Se registraron " & intNvo.ToString & " de " & intMax.ToString & " clientes"
                    ' The activity text is cut to 200 characters before it is logged.
                    If Len(strActividad) > 200 Then
                        strActividad = Mid(strActividad, 1, 200)
                    End If
                    Registra_seguridad()
                    ' intKont counts rejected rows. The results file is opened in the editor only
                    ' when at least one row was rejected.
                    If intKont > 0 Then
                        Beep()
                        MessageBox.Show("Se detectaron " & intKont.ToString & " teléfonos incorrectos. " & Chr(13), "Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exhibe_Errores()
                    End If
                    Inicializar_Campos()
                    MessageBox.Show("Fueron registrados " & intNvo.ToString & " nuevos clientes.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cursor.Current = Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts every line of strTxt using file number 2. A read error is swallowed and the count
    ''' reached so far is kept. Finally closes file 2 even when the open failed.
    ''' </summary>
    Private Sub Calcular_Registros()
        intReg = 0
        Try
            FileOpen(2, strTxt, OpenMode.Input)
            Do Until EOF(2)
                strLinea = LineInput(2)
                intReg += 1
            Loop
        Catch Err As Exception
        Finally
            FileClose(2)
        End Try
        ' The first line is treated as a header: 1 line gives 0, and 5 lines give 4.
        If intReg > 1 Then
            intMax = intReg - 1
        Else
            intMax = 0
        End If
    End Sub
    
    ''' <summary>
    ''' Writes one rejected row to file number 2, so it must only be called while Registrar_Clientes
    ''' has that file open. The phone is padded or cut to 15 characters, followed by three spaces
    ''' and the name. For example, "12345" is written as "12345", then 13 spaces, then the name.
    ''' PrintLine ends the record with a newline.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strLinea2 = ""
        If Len(strTel) = 0 Then
            strTel = StrDup(15, " ")
        ElseIf Len(strTel) > 15 Then
            strTel = Mid(strTel, 1, 15)
        Else
            strTel = strTel & StrDup(15 - Len(strTel), " ")
        End If
        Try
            strLinea2 = strTel & "   " & strNom
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        End Try
        Try
            Print(2, strLinea2)
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        End Try
        PrintLine(2)
    End Sub

    Private Sub Exhibe_Errores()
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch Err As Exception
            MessageBox.Show(Err.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the CSV row by row and sorts each row. A row becomes a reject line in the results
    ''' file, a skipped existing phone, or a new PdvCli row. All of this uses file 1 for input, file
    ''' 2 for output and a single open cnnBDCli.
    ''' </summary>
    Private Sub Registrar_Clientes()
        strArch = "C:\SierraDocs\Pdv\ResultadoPdv.csv"
        Try
            ' Deletes the previous results file. The error raised when the file does not exist is
            ' ignored.
            Kill(strArch)
        Catch err As Exception
        End Try
        ' intKont and intErr count rejected rows. intLinea counts rows passed to
        ' Grabar_ClienteTel. intNvo counts rows actually inserted, so phones that already exist
        ' add to intLinea but not to intNvo.
        intLinea = 0 : intKont = 0 : intErr = 0 : intNvo = 0
        strVecCli = StrDup(100, "0")
        Cursor.Current = Cursors.WaitCursor
        ' The input file is opened before the Try. If this open fails, neither the output file nor
        ' the connection is opened.
        FileOpen(1, strTxt, OpenMode.Input) 'Archivo original
        Try
        FileOpen(2, strArch, OpenMode.Output)
        cnnBDCli.ConnectionString = modstrcnnBDPdv
        cnnBDCli.Open()
        Dim astrLinea() As String
        Do Until EOF(1)
            strLinea = LineInput(1)
            ' Splits on every comma; quoted text gets no special treatment. Column 0, the
            ' consecutive number, is never read.
            astrLinea = Split(strLinea, ",", -1, CompareMethod.Binary)
            Try
                ' A row with no second column gets an empty phone, which fails IsNumeric and is
                ' rejected.
                strTel = astrLinea(1).Trim 'Número de cliente
            Catch Err As Exception
                strTel = ""
            End Try
            ' A header row whose second column is not numeric is rejected too, and counted in
            ' intKont.
            If Not IsNumeric(strTel) Then
                strNom = If(astrLinea.Length > 2, astrLinea(2).Trim, "")
                Crear_ArchivoTxt()
                intKont += 1 : intErr += 1
            Else
                Try
                    strNom = astrLinea(2).Trim 'Nombre cliente
                Catch Err As Exception
                    strNom = ""
                End Try
                If strNom = "" Then
                    Crear_ArchivoTxt()
                    intKont += 1 : intErr += 1
                Else
                    ' Name and address are each cut to 80 characters.
                    If Len(strNom) > 80 Then
                        strNom = Mid(strNom, 1, 80)
                    End If
                    Try
                        strDom = astrLinea(3).Trim 'Domicilio cliente
                    Catch Err As Exception
                        strDom = ""
                    End Try
                    If Len(strDom) > 80 Then
                        strDom = Mid(strDom, 1, 80)
                    End If
                    Try
                        strUbi = astrLinea(4).Trim 'Dirección cliente
                    Catch Err As Exception
                        strUbi = ""
                    End Try
                    ' Only phones of exactly 10 characters are saved. "5512345678" passes, while
                    ' "551234567" goes to the results file.
                    If Len(strTel) <> 10 Then
                        Crear_ArchivoTxt()
                        intKont += 1 : intErr += 1
                    Else
                        Grabar_ClienteTel()
                        intLinea += 1
                    End If
                End If
            End If
        Loop
        Finally
        ' Closes the connection and both files even if a row throws. The exception still
        ' propagates to the caller.
        cnnBDCli.Close() : cnnBDCli.Dispose()
        FileClose(1) 'Archivo original
        FileClose(2) 'Archivo de resultados
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Grabar_ClienteTel()
        ' Leer_Cli sets bolExiste. Phones already in PdvCli are skipped without being reported.
        Leer_Cli()
        If bolExiste = False Then
            ' The new client's strVecCli is always 100 "0" characters.
            strVecCli = StrDup(100, "0")
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            Try
                ' Ubicación is split into four 38-character slices starting at positions 1, 39, 77
                ' and 115; text past character 152 is dropped. Mid returns "" when the start is
                ' past the end. For example, a 50-character location gives 38 characters to
                ' strLin1, 12 to strLin2, and nothing to strLin3 or strLin4.
                strLin1 = Mid(strUbi, 1, 38)
            Catch Err As Exception
                strLin1 = ""
            End Try
            Try
                strLin2 = Mid(strUbi, 39, 38)
            Catch Err As Exception
                strLin2 = ""
            End Try
            Try
                strLin3 = Mid(strUbi, 77, 38)
            Catch Err As Exception
                strLin3 = ""
            End Try
            Try
                strLin4 = Mid(strUbi, 115, 38)
            Catch Err As Exception
                strLin4 = ""
            End Try
            'Graba cliente de tipo teléfonico
            strCli = "INSERT INTO PdvCli VALUES (" & "" & PreparaStr(strTel) & "," & PreparaStr(strNom) & "," & _
                        PreparaStr(strDom) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & _
                        PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strVecCli) & "," & _
                        PreparaStr(strFechaG) & "," & PreparaStr(strLin1) & "," & PreparaStr(strLin2) & "," & PreparaStr(strLin3) & "," & _
                        PreparaStr(strLin4) & "," & PreparaStr("1") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                        PreparaStr(strRfc) & "," & PreparaStr(intRegFis) & "," & PreparaStr(strRegFis) & "," & PreparaStr(intUsoCfdi) & "," & _
                        PreparaStr(strUsoCfdi) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("") & ")"
            ' The INSERT gives values by position for every column, so their order must match the
            ' column order of PdvCli. The phone is the key. The RFC and fiscal fields take
            ' whatever strRfc, intRegFis, strRegFis, intUsoCfdi and strUsoCfdi currently hold.
            dapCli.InsertCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            strDatos = strCli
            Actualiza_datos2()
            intNvo += 1
        End If
    End Sub

    ''' <summary>
    ''' Uses the connection Registrar_Clientes already opened and never opens or closes it.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExiste = False
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(strTel)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read() Then
                    Try
                        ' Column 9 holds the client's vector string. If it cannot be read as a
                        ' string, for example when it is NULL, the value falls back to 100 zeros.
                        strVecCli = darCli.GetString(9).Trim
                    Catch Err As Exception
                        strVecCli = StrDup(100, "0")
                    End Try
                    bolExiste = True
                End If
            End If
        Catch Err As Exception
            ' A query error is shown to the user, and bolExiste stays false.
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Leer_Cli, this opens and closes its own connection and looks up txtCve.Text. It
    ''' therefore must not run while Registrar_Clientes holds cnnBDCli open.
    ''' </summary>
    Private Sub Leer_Cli2()
        Try
            bolExiCliPdv = False
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read() Then
                    bolExiCliPdv = True
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close() : cnnBDCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCve in OpeCli and sets bolExiCliOpe. It needs cnnBDCli to be open already.
    ''' </summary>
    Private Sub Leer_CliCxc()
        Try
            bolExiCliOpe = False
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(strCve)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read() Then
                    bolExiCliOpe = True
                End If
            End If
        Catch Err As Exception
            MessageBox.Show(Err.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
        End Try
    End Sub


End Class
