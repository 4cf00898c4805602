' Restores a chosen day's point-of-sale backup and emails the day's closing reports. The restore
' button copies a dated zip from the backup folder into strPathTrfPdv and extracts its data and
' log files. It then attaches them to the local SQL Server instance as BDPdv plus the date and
' points the shared connection string modstrcnnBDPdv at that database. On failure the original
' connection string and sale date are put back. The close-report button runs eight report
' routines, then Enviar_Email attaches the matching PDFs and mails them to each employee that
' Exhibe_Empleados returns with an address; send errors go to a per-terminal log file.
Imports System
Imports System.IO
Imports System.Net.Mail
Imports System.Data.DataSet
Imports System.Data.DataTable
Imports System.Data.DataRow
Imports System.Data.DataColumn
Imports System.Data.SqlClient
Imports ComponentAce.Compression.ZipForge
Imports System.Security.Cryptography


Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

#Region "Declaracion_de_Variables"

    'Variables para Atach data 

#End Region


#Region "Procedimiento_Principal"

    Private Sub btnInsFec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsFec.Click


        'Debe definir una instancia local.
        If mintRed = 1 Then
            ' When mintRed is 1, a local instance is required because the restored database is
            ' always attached to mInstLoc.
            If mInstLoc = "" Then
                Beep()
                MessageBox.Show("debe definir una instancia local", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        'Inicializacion de variables
        Cursor.Current = Cursors.WaitCursor
        ' The group box and the button stay disabled while the copy, extraction and attach run, so
        ' a second restore cannot start meanwhile.
        GroupBox1.Enabled = False
        btnInsFec.Enabled = False

        mNomSuc = strNomSuc

        'Asigna fecha de reporte
        mdatFecVta = dtpFec.Value.Date

        Try
            ' Detach and delete run only when datFecSel is not today; their errors are ignored so
            ' a database that is not attached does not stop the restore. The detach still names
            ' the copy restored last.
            If Today.Date.ToShortDateString <> datFecSel.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
            End If
        Catch ex As Exception
        End Try

        btnInsFec.Enabled = False

        'Parametros de carpetas destino 
        Select Case mintRed
            ' Mode 0 takes the drive of the current directory, so "C:\..." as CurDir gives
            ' "C:\SierraBDBak\Pdv". Mode 1 builds a UNC path to the c share on mServerPos. Any
            ' other mintRed value leaves both paths as they were.
            Case 0
                strPathVentaStd = Mid(CurDir, 1, 2) & "\SierraBDBak\Pdv"
                strPathVentaRes = Mid(CurDir, 1, 2) & "\JalsaRo\BDBak"
            Case 1
                strPathVentaStd = "\\" & mServerPos & "\c" & "\SierraBDBak\Pdv"
                strPathVentaRes = "\\" & mServerPos & "\c" & "\JalsaRo\BDBak"
        End Select

        ' Month and day are padded to two digits, so the zip is always named BK followed by
        ' yyyymmdd. strAno selects the year subfolder that holds it.
        strFechaBK = dtpFec.Value.Year & Format(dtpFec.Value.Month, "00") & Format(dtpFec.Value.Day, "00")
        strBKaaaammdd = "BK" & strFechaBK & ".zip"
        strAno = dtpFec.Value.Year.ToString()

        Try
            ' Creation errors are ignored; an unusable folder shows up later as the failed copy
            ' and the "No existe la venta" message.
            Directory.CreateDirectory(strPathTrfPdv)
        Catch ex As Exception
        End Try

        Select Case mintRed
            Case 0
                strFuente = Mid(CurDir, 1, 2) & "\SierraBDBak\Pdv\" & strAno & "\" & strBKaaaammdd
            Case 1
                strFuente = "\\" & mServerPos & "\c" & "\SierraBDBak\Pdv\" & strAno & "\" & strBKaaaammdd
        End Select

        ' Character 120 of mVecPdv picks the JalsaRo backup folder over the SierraBDBak one and
        ' replaces the source path chosen by the Select above.
        If Mid(mVecPdv, 120, 1) <> "1" Then
            strFuente = strPathVentaStd + "\" + strAno + "\" + strBKaaaammdd
        ElseIf Mid(mVecPdv, 120, 1) = "1" Then
            strFuente = strPathVentaRes + "\" + strAno + "\" + strBKaaaammdd
        End If
        strDestino = strPathTrfPdv + "\" + strBKaaaammdd

        Borrar_Bd()

        Try
            ' Copy errors are swallowed; the File.Exists check below is what decides whether the
            ' restore goes on.
            FileCopy(strFuente, strDestino)
        Catch ex As Exception
        End Try

        If Not File.Exists(strDestino) Then
            Beep()
            MessageBox.Show("No existe la venta", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Putting back the original connection string and previous sale date keeps the form
            ' working on the data it had before the attempt.
            modstrcnnBDPdv = modstrcnnBDPdvOri
            mdatFecVta = datFecVta
            Cursor.Current = Cursors.Default
            GroupBox1.Enabled = True
            btnInsFec.Enabled = True
            Exit Sub
        End If

        ' Order matters here. The files must be extracted before the attach, and Asignar_conexion
        ' must build the attach statement before Adjuntar_BD runs it. Any exception restores the
        ' earlier state.
        Try
            Descompacta_Bk()

            ' The catalog name here matches the one Asignar_conexion builds, "BDPdv" & strFechaBK.
            ' Later queries such as Exhibe_Empleados therefore read the restored day's database.
            modstrcnnBDPdv = "Data Source=" & mInstLoc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDPdv" & strFechaBK & ";POOLING=FALSE"

            Asignar_conexion()
            Adjuntar_BD()
        Catch ex As Exception
            modstrcnnBDPdv = modstrcnnBDPdvOri
            mdatFecVta = datFecVta
            Cursor.Current = Cursors.Default
            GroupBox1.Enabled = True
            btnInsFec.Enabled = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' On success modstrcnnBDPdv is left pointing at the restored database.
        Cursor.Current = Cursors.Default
        GroupBox1.Enabled = True

        Beep()
        Exit Sub

    End Sub
#End Region

#Region "Procedimientos_de_Trabajo_la BD"

    ''' <summary>
    ''' Only builds strings. The attach statement expects the extracted files as
    ''' &lt;name&gt;_Data.mdf and &lt;name&gt;_Log.ldf in a BDPdv subfolder of the transfer folder.
    ''' </summary>
    Private Sub Asignar_conexion()

        modstrBDPdv = "BDPdv" & strFechaBK

        'VERSION PARA SERVIDOR LOCAL-------------------------------------------------
        strConecBd = "EXEC sp_attach_db" _
            & " '" & modstrBDPdv & "'" _
            & ", '" & strPathTrfPdv & "\BDPdv\" & modstrBDPdv & "_Data.mdf'" _
            & ", '" & strPathTrfPdv & "\BDPdv\" & modstrBDPdv & "_Log.ldf'"
        ' sp_detach_db's second argument 'true' skips updating statistics before detaching.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDPdv & "', 'true'"

        strCnnBD = "Data Source=" & mInstLoc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" _
            & modstrBDPdv & ";POOLING=FALSE"
        ' The master connection is used because the attach has to run from a database other than
        ' the one being attached.
        strCnnBDm = "Data Source=" & mInstLoc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" _
            & "master"

    End Sub
    ''' <summary>
    ''' Runs the attach statement on master, so Asignar_conexion must run first to fill strConecBd
    ''' and strCnnBDm.
    ''' </summary>
    Private Sub Adjuntar_BD()

        cnnBD.ConnectionString = strCnnBDm

        ' Attach errors are passed on to the caller; the connection is closed in Finally.
        Try 'Adjuntar BD

            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBd
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBD.Close()
        End Try

        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()

    End Sub
    ''' <summary>
    ''' ChDir changes the process current directory. Later Mid(CurDir, 1, 2) calls, such as those in
    ''' Enviar_Email and Grabar_ErrLog, then take the transfer folder's drive.
    ''' </summary>
    Private Sub Descompacta_Bk()

        '    'Fija el Ruteo donde se restaurará la BD. --------------------------------------------------
        ChDir(strPathTrfPdv)

        '    'Una vez copiado la BDPdv.zip se hace la descompresión a la carpeta destino ----------
        '    'Las DB's del ruteo en el que están ubiadas estos programas
        Try
            strZip = strPathTrfPdv & "\" & strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strPathTrfPdv 'Directorio donde se descomprime
            ' Only entries matching the MDF and LDF masks are extracted; anything else in the
            ' archive stays packed.
            ZipForge1.ExtractFiles("*.MDF")
            ZipForge1.ExtractFiles("*.LDF")

        Catch ex As Exception
            Throw
        Finally
            ' CloseArchive runs in Finally, so the archive is released even when opening or
            ' extracting throws.
            ZipForge1.CloseArchive()
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Does nothing unless character 143 of mVecEmp is "1". Otherwise it sets aSub to 0 in every
    ''' row of davCdx, ignoring rows where the assignment fails.
    ''' </summary>
    Private Sub Verificar_ImporteCero()

        If Mid(mVecEmp, 143, 1) <> "1" Then
            Exit Sub
        End If

        For intI = 0 To davCdx.Count - 1
            Try
                davCdx(intI).Item("aSub") = 0
            Catch ex As Exception
            End Try
        Next

    End Sub

#Region "Envio_de_correo_a_GteGral_Reportes_Cie"
    '03 de Noviembre 2011
    Private Sub btnEnvRepCie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvRepCie.Click

        Beep()
        ' Button2 makes No the default, so pressing Enter cancels the send.
        Respuesta = MessageBox.Show("Desea generar y enviar corte de ventas a gerencia general?" & Chr(13) _
                                    & "Este reporte debe enviarlo al final del dia." & Chr(13) _
                                    & Chr(13) _
                                    & "Confirmar...", _
                                    "Enviar corte de ventas a gerencia general...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta <> vbYes Then Exit Sub

        btnEnvRepCie.Enabled = False

        ' mExhRep is saved in strExhRep and set to "0" for the run, and mCorteGte is set to 1.
        ' Both are restored at the end. While mCorteGte is 1, Enviar_Email looks for the PDFs in
        ' the fixed Reps folder on the current drive.
        mOpc = 1
        strExhRep = mExhRep
        mExhRep = "0"

        mCorteGte = 1

        Cursor.Current = Cursors.WaitCursor

        ' intMax matches the eight PerformStep calls below, one per report.
        intMax = 8
        Parametros_ProgressBar()

        ' modRep and mtipRep are set immediately before each call. The call order Rep_02, 03, 04,
        ' 10, 11, 14, 27, 30 matches the eight file names Asignar_Reporte returns for intRep 1 to
        ' 8.
        modRep = 11 : mtipRep = 2 : pbar1.PerformStep() : Rep_02()
        modRep = 11 : mtipRep = 3 : pbar1.PerformStep() : Rep_03()
        modRep = 11 : mtipRep = 9 : pbar1.PerformStep() : Rep_04()
        modRep = 11 : mtipRep = 5 : pbar1.PerformStep() : Rep_10()
        modRep = 11 : mtipRep = 6 : pbar1.PerformStep() : Rep_11()
        modRep = 06 : mtipRep = 0 : mOpc = 1 : mSel = 1 : pbar1.PerformStep() : Rep_14()
        modRep = 15 : mtipRep = 0 : pbar1.PerformStep() : Rep_27()
        modRep = 67 : mtipRep = 0 : mOpc = 3 : pbar1.PerformStep() : Rep_30()


        pbar1.Visible = False
        ' Enviar_Email runs while mCorteGte is still 1, which selects the folder it attaches from.
        Enviar_Email()

        Cursor.Current = Cursors.Default

        mCorteGte = 0
        mExhRep = strExhRep

        btnEnvRepCie.Enabled = True
        Beep()
    End Sub

#End Region

#Region "Notificar_cierre"
    '22 de enero del 2013
    Private Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor

        Dim aAdjunto As System.Net.Mail.Attachment
        Dim msgMail As System.Net.Mail.MailMessage
        Dim SmtpServer As SmtpClient

        Try

            bolInter = False
            modNombreEmpresa = modNombreEmpresa.Trim

            ' mSegSmtp "1" turns SSL off, and "0" or any other number turns it on. A non-numeric
            ' value makes CInt throw, which the outer Catch logs with prefix 3, and nothing is
            ' sent.
            intSsl = CInt(mSegSmtp)
            Select Case intSsl
                Case 0 : bolSsl = True
                Case 1 : bolSsl = False
                Case Else : bolSsl = True
            End Select

            Try

                SmtpServer = New SmtpClient()
                msgMail = New MailMessage
                SmtpServer.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                SmtpServer.Port = CInt(mPtoSmtp)
                SmtpServer.Host = mSvrSmtp
                SmtpServer.EnableSsl = bolSsl

                msgMail = New MailMessage
                ' The sender's user code, name and time are appended to both the subject and the
                ' body.
                strMsg = "Envió corte:  " & modClaveUsuarioAcceso & "  " & modNombreUsuarioAcceso & "  " & Date.Now.ToString("HH:mm:ss")
                With msgMail
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .Subject = "Ventas del  " & mdatFecVta.ToShortDateString & "  " & mAsuEmi & " - " & strMsg
                    .Body = "Ventas del  " & mdatFecVta.ToShortDateString & "  " & Chr(13) & Chr(10) & mMsgEmi & "  " & Chr(13) & Chr(10) & strMsg


                    frmPos_Enviando.Show("Enviando Email...")

                    ' intRep is a shared field read by Asignar_Reporte, which turns each value 1
                    ' to 8 into the PDF base name.
                    For intRep = 1 To 8

                        Asignar_Reporte()

                        Select Case mCorteGte
                            ' mPathPdf is concatenated directly with "Reps\", so it has to end in
                            ' a path separator.
                            Case 0 : strPath1 = mPathPdf & "Reps\" & strRepPos & ".pdf"
                            Case 1 : strPath1 = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Pdf\Reps\" & strRepPos & ".pdf"
                        End Select

                        ' A PDF that cannot be attached is skipped silently. bolEmail becomes True
                        ' once at least one attachment is added.
                        Try
                            'Reporte en adjunto

                            aAdjunto = New Attachment(strPath1)
                            .Attachments.Add(aAdjunto)
                            bolEmail = True
                        Catch ex As Exception
                        End Try

                    Next

                    Exhibe_Empleados()

                    ' The To list is cleared before each address is added, so the message is sent
                    ' once to each manager with an address.
                    For intI = 0 To davEmp.Count - 1
                        Try
                            'Recupera email de gerente general
                            strEmail1 = davEmp(intI).Item("aEmail").Trim
                        Catch ex As Exception
                            strEmail1 = ""
                        End Try


                        ' Rows whose aEmail is empty, null or unreadable are skipped.
                        If strEmail1 <> "" Then
                            .To.Clear()
                            .To.Add(strEmail1)
                            If bolEmail Then
                                Try
                                    SmtpServer.Send(msgMail)

                                    bolInter = True
                                Catch ex As Exception
                                    ' A failed send is logged and the loop moves on to the next
                                    ' recipient. bolInter is True after any send succeeds.
                                    strMsgLog = "1.ERROR AL ENVIAR CORREO SmtpServer.Send(mail) - " & strPath1 & " - " & ex.ToString
                                    Grabar_ErrLog()
                                End Try
                            End If
                        End If
                    Next

                    frmPos_Enviando.Hide()

                End With

            Catch ex As Exception
                strMsgLog = "2.ERROR AL ENVIAR CORREO Attachments.Add(strAdj) - " & ex.ToString
                Grabar_ErrLog()
            Finally
                ' Disposing the MailMessage also disposes its attachments, releasing the PDF files
                ' they opened.
                If msgMail IsNot Nothing Then msgMail.Dispose()
            End Try

        Catch ex As Exception
            strMsgLog = "3.ERROR AL ENVIAR CORREO mSegSmtp - " & ex.ToString
            Grabar_ErrLog()
        End Try

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Any intRep outside 1 to 8 yields an empty report name.
    ''' </summary>
    Private Sub Asignar_Reporte()

        Select Case intRep
            Case 1 : strRepPos = "02_VentasPorCategoria"
            Case 2 : strRepPos = "03_VentasPorSubCategoria"
            Case 3 : strRepPos = "04_VentasPorHora"
            Case 4 : strRepPos = "10_AltoMovPluPorImporte"
            Case 5 : strRepPos = "11_AltoMovPluPorCantidad"
            Case 6 : strRepPos = "14_AuditoriaDeCuentas"
            Case 7 : strRepPos = "27_VentasDelDia"
            Case 8 : strRepPos = "30_ReporteEjecutivo"
            Case Else : strRepPos = ""
        End Select

    End Sub
    ''' <summary>
    ''' Appends one line to Bitacora_Pos plus mPos plus .log on the current drive. The line is
    ''' prefixed with day, upper-case month abbreviation, year and time. If the log cannot be
    ''' written, the error is swallowed.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim swLog As System.IO.StreamWriter = Nothing
        Try
            swLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Pdv" & "\Bitacora_Pos" & mPos & ".log", True)
            swLog.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swLog.Close()
        Catch ex As Exception
            If swLog IsNot Nothing Then swLog.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Queries vwEmp through modstrcnnBDPdv, so after a restore it reads the restored day's
    ''' database. It keeps only rows whose aVec has "1" at character 199.
    ''' </summary>
    Private Sub Exhibe_Empleados()

        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()

            strEmp = "SELECT * FROM vwEmp WHERE SUBSTRING(aVec,199,1) = '1'"
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView()
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' davEmp keeps referring to the filled table after the DataSet is disposed, and
            ' Enviar_Email then iterates that view.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

    End Sub
#End Region

End Class
