' Reprints closed tickets and emails a ticket file, either for today or for a past day restored
' from its zipped backup. Choosing a date other than today in dtpFec only enables btnInsFec.
' Clicking it copies the day's backup into C:\TrfPdv, extracts the database files, attaches them
' on the local instance, points modstrcnnBDPdv at that catalog and reloads the lists. Choosing
' today again detaches that database, deletes the copies and restores modstrcnnBDPdvOri.
' Reprinting fills shared fields (totals, signature lines in mdatTcr, modRep, the duplicate
' banner) before frmPos_ImpNotaCobro2 opens modally. Asignar_conexion must run before the attach
' and detach calls.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one tip row to davPro, and only when mdecPro is above zero. The label language depends
    ''' on character 66 of mVecPos: "1" gives "Tip", anything else "Propina". For example, mdecPro
    ''' 15.5 adds a row with aPro 15.5. Any error is shown in a message box, not raised.
    ''' </summary>
    Private Sub Asigna_propina()
        If mdecPro > 0 Then
            Try
                Dim drw As DataRowView
                drw = davPro.AddNew
                drw.BeginEdit()
                Dim strLeePro As String = Mid(mVecPos, 66, 1)
                If strLeePro = "1" Then
                    drw.Item("aNomL") = "Tip"
                Else
                    drw.Item("aNomL") = "Propina"
                End If
                drw.Item("aPro") = mdecPro
                drw.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
    End Sub

    Private Sub Asignar_Prop_a_Tc()
        ' Only rows whose aPlu starts with "92" get aDls overwritten with their aPro, formatted
        ' with thousands separators and two decimals (1234.5 becomes "1,234.50"). A row whose aPro
        ' does not convert keeps its old aDls.
        For intJ = 0 To davCdx2.Count - 1
            If Mid(davCdx2.Item(intJ).Item("aPlu"), 1, 2) = "92" Then
                Try
                    davCdx2.Item(intJ).Item("aDls") = Format(CDec(davCdx2.Item(intJ).Item("aPro")), "#,##0.00").ToString
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

    Private Sub lblPluPag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPluPag.Click

    End Sub

    Private Sub lblFolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFolio.Click

        ' intSel holds the toggle state: 0 means unfiltered. Each click flips between showing only
        ' rows with aStaMan 1 and showing every row.
        Select Case intSel
            Case 0
                intSel = 1
                davCta.RowFilter = "aStaMan = " + PreparaStr("1")
            Case 1
                intSel = 0
                davCta.RowFilter = ""
        End Select

        ' The filter can leave the grid empty, so selecting row 0 may throw, and that error is
        ' ignored.
        Try
            grdCta.Rows(0).Selected = True
        Catch ex As Exception
        End Try

        Exhibe_Nota()

        lblReg.Text = davCta.Count.ToString

    End Sub

    Private Sub btnImpTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTod.Click
        ' The default button is No, so pressing Enter does not start a batch print.
        Respuesta = MessageBox.Show("Desea imprimir " + davCta.Count.ToString + " Tickets ?." + Chr(13) + Chr(13) + "Confirmar...", "Verifique impresora.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' bolTodo stops Imprimir_NotaCobro from calling Exhibe_Nota after every ticket; the
            ' display is refreshed once after the loop.
            bolTodo = True
            For intNot = 0 To davCta.Count - 1

                Try
                    mPtr = CInt(davCta.Item(intNot).Item("aCon"))
                Catch ex As Exception
                End Try

                Try
                    ' Imprimir_NotaCobro reads its row through grdCta.CurrentCell.RowIndex, so
                    ' moving the current cell here is what makes row intNot the ticket that gets
                    ' printed. First throws if no column is visible, and that case is ignored.
                    grdCta.CurrentCell = grdCta.Rows(intNot).Cells(grdCta.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
                Catch ex As Exception
                End Try

                Try
                    grdCta.Rows(intNot).Selected = True
                Catch ex As Exception
                End Try
                Imprimir_NotaCobro()
                lblFolio.Text = mstrFolio

                Try
                    grdCta.Rows(intNot).Selected = False
                Catch ex As Exception
                End Try

            Next
            bolTodo = False

            Try
                grdCta.CurrentCell = grdCta.Rows(0).Cells(grdCta.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
            Catch ex As Exception
            End Try
            Try
                grdCta.Rows(0).Selected = True
            Catch ex As Exception
            End Try
            Exhibe_Nota()

            Beep()
            MessageBox.Show("Fueron impresos " + davCta.Count.ToString + " tickets.", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Imprimir_NotaCobro()

        Asignar_CamposNota()
        ' When character 62 of mVecPos is "1", totals are rebuilt from the row's calculated
        ' columns, and a missing or non-numeric value counts as 0. Example: aSubCalc 100.004 and
        ' aDscCalc 5 give mdecSub 105.00; aIvaCalc 16 and aIepsCalc 3 give mdecIva 19 and strTot
        ' "19.00".
        If Mid(mVecPos, 62, 1) = "1" Then

            Try
                decSub62 = CDec(davCta.Item(grdCta.CurrentCell.RowIndex).Item("aSubCalc"))
            Catch ex As Exception
                decSub62 = 0
            End Try
            decSub62 = Math.Round(decSub62, 2)

            Try
                decDsc = CDec(davCta.Item(grdCta.CurrentCell.RowIndex).Item("aDscCalc"))
            Catch ex As Exception
                decDsc = 0
            End Try
            decDsc = Math.Round(decDsc, 2)
            mdecSub = decSub62 + decDsc

            Try
                decIva62 = CDec(davCta.Item(grdCta.CurrentCell.RowIndex).Item("aIvaCalc"))
            Catch ex As Exception
                decIva62 = 0
            End Try

            Try
                decIeps = CDec(davCta.Item(grdCta.CurrentCell.RowIndex).Item("aIepsCalc"))
            Catch ex As Exception
                decIeps = 0
            End Try

            decIva62 = decIva62 + decIeps
            mdecIva = decIva62

            strTot = Format(CDec(decIva62), "##0.00").ToString

        End If

        Try
            ' Unless character 10 of mVecPos is "1", only detail rows with aMod = 0 remain visible
            ' for the printout.
            If Mid(mVecPos, 10, 1) <> "1" Then
                davCdx.RowFilter = "aMod = 0"
            End If
        Catch ex As Exception

        End Try
        ' Recreates mdatTcr empty before any signature lines are added, so lines from the previous
        ' ticket do not carry over between batch prints.
        Leer_TarjetaDeCredito()
        ' The signature block is added when a client is set, or otherwise when strPluX starts with
        ' "93".
        If mCli <> "" Then
            Asignar_EstoyDeAcuerdo()
        Else
            If Mid(strPluX, 1, 2) = "93" Then
                Asignar_EstoyDeAcuerdo()
            End If
        End If

        ' modRep and the duplicate banner are set before the dialog opens, so they are in place
        ' while it runs.
        modRep = 3

        mMsgCopCli = "* * * * *   D  U  P  L  I  C  A  D  O   * * * * *"

        Dim frmNew As New frmPos_ImpNotaCobro2
        frmNew.ShowDialog()
        frmNew.Dispose()

        If Not bolTodo Then
            Exhibe_Nota()
        End If

    End Sub

    Private Sub Leer_TarjetaDeCredito()
        Try
            ' Builds a table with the single string column aDes and stores a copy in mdatTcr.
            ' Errors are ignored, which would leave the previous mdatTcr in place.
            Dim tblTcr As New DataTable("TabTcr")
            Dim col As DataColumn
            col = New DataColumn("aDes", Type.GetType("System.String"))
            tblTcr.Columns.Add(col)
            mdatTcr = tblTcr.Copy
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Asignar_EstoyDeAcuerdo()

        ' Appends seven lines to mdatTcr in a fixed order: a "." spacer, two agreement lines, two
        ' more spacers, a rule and "FIRMA" indented 32 spaces under it. It relies on
        ' Leer_TarjetaDeCredito having created mdatTcr.
        For intK = 1 To 7
            Select Case intK
                Case 1
                    strDes = "."
                    Asignar_Tcr()
                Case 2
                    strDes = "     Estoy de acuerdo en pagar el importe"
                    Asignar_Tcr()
                Case 3
                    strDes = "     indicado de acuerdo al contrato."
                    Asignar_Tcr()
                Case 4
                    strDes = "."
                    Asignar_Tcr()
                Case 5
                    strDes = "."
                    Asignar_Tcr()
                Case 6
                    strDes = "_______________________________________"
                    Asignar_Tcr()
                Case 7
                    strDes = Space(32) + "FIRMA"
                    Asignar_Tcr()
            End Select
        Next
    End Sub

    Private Sub Asignar_Tcr()
        Try
            ' Passes the line through the shared strDes field instead of a parameter, so strDes
            ' must be set just before each call. Failures such as a missing table drop the line
            ' silently.
            Dim Reg As DataRow = mdatTcr.NewRow
            Reg("aDes") = strDes
            mdatTcr.Rows.Add(Reg)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnInsFec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsFec.Click
        Cursor.Current = Cursors.WaitCursor

        ' In networked mode (mintRed 1) a local SQL instance is required, because the restored
        ' database is attached there.
        If mintRed = 1 Then
            If mInstLoc = "" Then
                Beep()
                MessageBox.Show("debe definir una instancia local", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If

        Try
            ' datFecSel is the newly chosen day, and this button is enabled only when that day is
            ' not today, so this branch normally detaches and deletes the previously restored day.
            ' It does that with the detach strings Asignar_conexion left from the last restore,
            ' before they are rebuilt.
            If Today.Date.ToShortDateString = datFecSel.Date.ToShortDateString Then
            Else
                Separar_BD()
                Borrar_Bd()
            End If
        Catch ex As Exception

        End Try

        btnInsFec.Enabled = False
        strSvrLoc = System.Net.Dns.GetHostName
        ' The year is followed by the month and day, each padded to two digits, giving names of
        ' the form BKyyyymmdd.zip.
        strFechaBk = dtpFec.Value.Year & Format(dtpFec.Value.Month, "00") & Format(dtpFec.Value.Day, "00")
        strBKaaaammdd = "BK" & strFechaBk & ".zip"

        StrAno = (dtpFec.Value.Year).ToString
        strPath = "C:\SierraDocs\Pdv\Pdf\Notas\" + StrAno + "\"

        ' Standalone mode reads the backup folders on the local C drive. Networked mode reaches
        ' the same folders on mServerPos through its c share. The copy always lands in the local
        ' C:\TrfPdv.
        Select Case mintRed
            Case 0
                strPathVentaStd = "C:\SierraBDBak\Pdv"
                strPathVentaRes = "C:\JalsaRo\BDBak"
                strPathTrfPdv = "C:\TrfPdv"
            Case 1
                strPathVentaStd = "\\" + mServerPos + "\c" + "\SierraBDBak\Pdv"
                strPathVentaRes = "\\" + mServerPos + "\c" + "\JalsaRo\BDBak"
                strPathTrfPdv = "C:\TrfPdv"
        End Select

        strDestino = "C:\TrfPdv\" + strBKaaaammdd
        ' chkM chooses which backup folder supplies the zip; both use the same year subfolder and
        ' file name.
        Select Case chkM.Checked
            Case False
                strFuente = strPathVentaStd + "\" + StrAno + "\" + strBKaaaammdd
            Case True
                strFuente = strPathVentaRes + "\" + StrAno + "\" + strBKaaaammdd
        End Select

        Try
            FileSystem.FileCopy(strFuente, strDestino)
        Catch ex As Exception
        End Try

        ' Copy errors are ignored; the existence check after the pause decides whether the day can
        ' be loaded.
        Threading.Thread.Sleep(3000)
        If Not System.IO.File.Exists(strDestino) Then
            Beep()
            MessageBox.Show("No existe la venta", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            modstrcnnBDPdv = modstrcnnBDPdvOri
            Exhibe_CtasInicial()
        Else
            Descompacta_Bk()
            Threading.Thread.Sleep(3000)
            ' Switches the shared connection string to the catalog named after the day, so
            ' Exhibe_CtasInicial reads the restored data.
            modstrcnnBDPdv = "Data Source=" & mInstLoc & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDPdv" & strFechaBk & ";POOLING=FALSE"
            Asignar_conexion()
            Adjuntar_BD()
            ' A failed attach (a failed extraction ends there too) has shown its error: back to today.
            If bolError Then
                modstrcnnBDPdv = modstrcnnBDPdvOri
                Exhibe_CtasInicial()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Exhibe_CtasInicial()
            Cursor.Current = Cursors.Default

            ' When mTktCli is 1, the restored list is limited to the current client's tickets and
            ' the client is shown.
            If mTktCli = 1 Then
                davCta.RowFilter = "aCli = " + PreparaStr(mCli)
                lblCli.Text = mCli + "  " + mNomCli
            Else
                lblCli.Text = ""
            End If

            Beep()
        End If

    End Sub

    Private Sub Descompacta_Bk()
        ' ExtractFiles places only the database data and log files under TrfPdv. The attach
        ' command expects them at TrfPdv\BDPdv\BDPdv<yyyymmdd>_Data.mdf and _Log.ldf, so the
        ' archive entries must produce that layout. CloseArchive runs in Finally even when opening
        ' or extraction fails.
        ChDir(strPathTrfPdv)

        Try
            strZip = strPathTrfPdv + "\" + strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strPathTrfPdv
            ZipForge1.ExtractFiles("*.MDF")
            ZipForge1.ExtractFiles("*.LDF")
        Catch ex As Exception
        Finally
            ZipForge1.CloseArchive()
        End Try

    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Try
            datFecSel = dtpFec.Value.Date
        Catch ex As Exception
            datFecSel = Today.Date
        End Try
        Try
            ' Returning to today undoes a restore: it detaches the database, deletes the copied
            ' files, disables the restore button and reverts to the original connection string.
            ' Any other date only enables the button and loads nothing until it is clicked.
            If Today.Date.ToShortDateString = dtpFec.Value.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
                btnInsFec.Enabled = False
                modstrcnnBDPdv = modstrcnnBDPdvOri
                Exhibe_CtasInicial()
            Else
                btnInsFec.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Asignar_conexion()
        ' Attach and detach are SQL Server system procedures run against master through strCnnBDm.
        ' The detach passes 'true' as its second argument, which skips the statistics update. The
        ' catalog name is BDPdv plus the yyyymmdd text.
        modstrBDPdv = "BDPdv" + strFechaBk
        strConecBd = "EXEC sp_attach_db '" + modstrBDPdv + "', '" + strPathTrfPdv + "\BDPdv\" + modstrBDPdv + "_Data.mdf', '" + strPathTrfPdv + "\BDPdv\" + modstrBDPdv + "_Log.ldf'"
        strDesconecBD = "EXEC sp_detach_db '" + modstrBDPdv + "', 'true'"
        strCnnBD = "Data Source=" + mInstLoc + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDPdv + ";POOLING=FALSE"
        strCnnBDm = "Data Source=" + mInstLoc + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=master"

    End Sub

    Private Sub Adjuntar_BD()
        ' bolError is reset on entry and set only when opening the connection or attaching fails,
        ' after the error has been shown. btnInsFec_Click reads it to decide whether to fall back
        ' to today.
        bolError = False
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBd
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    Private Sub Separar_BD()
        ' Errors are swallowed, so detaching when nothing is attached does not interrupt the
        ' caller.
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub

    ''' <summary>
    ''' Kill names the TrfPdv folder in its pattern, so it does not rely on the ChDir; it deletes
    ''' every zip in TrfPdv, including the copied backup. Each step ignores its own error, so a
    ''' missing folder does not stop the next step.
    ''' </summary>
    Private Sub Borrar_Bd()
        Try
            FileSystem.ChDir(strPathTrfPdv)
        Catch ex As Exception
        End Try
        Try
            System.IO.Directory.Delete(strPathTrfPdv + "\BDPdv", True)
        Catch ex As Exception
        End Try
        Try
            FileSystem.Kill(strPathTrfPdv & "\*.zip")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Exhibe_CtasInicial()

        ' Reloads in this order: the ticket types, their view, then the closed tickets read
        ' through the current modstrcnnBDPdv.
        Exhibe_Tpo()
        Cargar_Tipos()
        Cargar_VistaTipos()
        Exhibe_CtasCerradas()
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        ' Character 117 of mVecEmp must be "1"; otherwise a not-authorized message is shown and
        ' nothing is sent.
        If Mid(mVecEmp, 117, 1) <> "1" Then
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        Else
            mMailEmp = ""
            Cursor.Current = Cursors.WaitCursor
            Dim frmNew As New frmPos_AsignarCorreo
            frmNew.ShowDialog()
            frmNew.Dispose()
            Cursor.Current = Cursors.Default

            ' The email is sent only when mEmail is not empty after the address dialog closes.
            If mEmail = "" Then
            Else
                Enviar_Email()
            End If
        End If
    End Sub
    Private Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor
        Try
            bolInter = False

            Try
                mNomEmp = mNomEmp.Trim
            Catch ex As Exception
                mNomEmp = ""
            End Try

            intSsl = mSegSmtp

            ' mSegSmtp 1 turns SSL off; 0 and any other value turn it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Try

                Dim dSmtp As New System.Net.Mail.SmtpClient
                Dim Mail As New System.Net.Mail.MailMessage

                dSmtp.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                dSmtp.Port = mPtoSmtp
                dSmtp.Host = mSvrSmtp
                dSmtp.EnableSsl = bolSsl

                Mail = New System.Net.Mail.MailMessage

                With Mail

                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    .Subject = "Ticket  " + strFolTxt + "  " + mNomEmp
                    .Body = "Nota de consumo"
                    'adjuntos

                    bolEmail = False
                    ' The attachment is strPath plus strNota; strPath is the year folder under
                    ' Notas that btnInsFec_Click sets.
                    mRep = strPath + strNota

                    Dim data As System.Net.Mail.Attachment
                    data = Nothing

                    ' If the file cannot be attached, bolEmail stays False and the message is
                    ' silently not sent.
                    Try
                        data = New System.Net.Mail.Attachment(mRep)
                        .Attachments.Add(data)
                        bolEmail = True
                    Catch ex As Exception

                    End Try

                End With

                If bolEmail Then
                    Try
                        dSmtp.Send(Mail)
                        ' bolInter becomes True only after a successful send; a send failure is
                        ' shown in a message box.
                        bolInter = True
                        Mail.Attachments.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try

                End If
                Mail.Dispose()
                dSmtp.Dispose()

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cargar_OtrosBotones()
        ' Fills slots 1 to 5 of intB7. Exhibir_OtrosBotones maps button codes onto these slot
        ' numbers.
        intB7(1) = btnSalir
        intB7(2) = btnImpTod
        intB7(3) = btnEnviar
        intB7(4) = btnImprimir
        intB7(5) = btnInsFec
    End Sub
    Private Sub Exhibir_OtrosBotones()

        ' Leer_BtnBas7 must fill davBas7 first. Each aBtn code is turned into a slot index in
        ' intBtn before Asignar_Boton runs; for example, 28 becomes slot 3, which is btnEnviar.
        ' Codes other than 58, 40, 28, 35 and 41 are skipped, and so is an unreadable value, which
        ' becomes 0.
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CInt(davBas7.Item(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 40
                    intBtn = 2
                    Asignar_Boton()
                Case 28
                    intBtn = 3
                    Asignar_Boton()
                Case 35
                    intBtn = 4
                    Asignar_Boton()
                Case 41
                    intBtn = 5
                    Asignar_Boton()

            End Select
        Next
    End Sub

End Class
