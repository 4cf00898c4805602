' Lets the user browse closed accounts, reprint their tickets one by one or all at once, and load
' the accounts of a past day. A past day is loaded by copying that day's zip backup into the
' transfer folder, extracting its MDF and LDF files, and attaching them to SQL Server as a
' database named after the date. The module connection string is then pointed at that database and
' the account lists are reloaded. Choosing today again detaches the restored database, deletes its
' files and returns to the original connection. The detach and attach commands built in
' Asignar_conexion are shared by the later steps, so they must be built before Adjuntar_BD or
' Separar_BD runs.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge
Imports ComponentAce.Compression

Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

    Private Sub lblPluPag_Click(sender As System.Object, _
                          e As System.EventArgs) Handles lblPluPag.Click
        ' mPlu is cleared before the payment-form lookup opens, so the label changes only if the
        ' dialog leaves a value in mPlu.
        mPlu = ""
        Cursor.Current = Cursors.WaitCursor

        Dim frmCpoPag As New frmPdv_ConsultarFormasPago

        frmCpoPag.ShowDialog()
        frmCpoPag.Dispose()
        Cursor.Current = Cursors.Default

        If mPlu <> "" Then
            lblPluPag.Text = mPlu
        End If
    End Sub

    Private Sub lblFolio_Click(sender As System.Object, _
                       e As System.EventArgs) Handles lblFolio.Click

        ' Each click toggles between showing only rows whose aStaMan is 1 and showing all rows,
        ' then refreshes the shown note and the row count.
        Select Case intSel
            Case 0
                intSel = 1
                davCta.RowFilter = "aStaMan = " & PreparaStr("1")
            Case 1
                intSel = 0
                davCta.RowFilter = ""
        End Select
        Try
            grdCta.Rows(0).Selected = True
        Catch ex As Exception
        End Try
        Exhibe_Nota()

        lblReg.Text = davCta.Count.ToString
    End Sub

    Private Sub btnImpTod_Click(sender As System.Object, _
                                e As System.EventArgs) Handles btnImpTod.Click
        Respuesta = MessageBox.Show("Desea imprimir " & davCta.Count.ToString & " Tickets ?." & vbCr & vbCr & _
                                   "Confirmar...", _
                                   "Verifique impresora.", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Exclamation, _
                                   MessageBoxDefaultButton.Button2)
        ' With Option Strict Off this compares the DialogResult to MsgBoxResult.Yes by value, and
        ' both have the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            ' bolTodo stops Imprimir_NotaCobro from refreshing the note after each ticket, so the
            ' view is refreshed only once after the loop.
            bolTodo = True
            For intNot = 0 To davCta.Count - 1
                Try
                    ' mPtr takes the aCon value of each filtered row before that ticket is
                    ' printed.
                    mPtr = davCta.Item(intNot).Item("aCon")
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

            Next intNot

            bolTodo = False
            Try
                grdCta.Rows(0).Selected = True
            Catch ex As Exception

            End Try
            Exhibe_Nota()
            Beep()
            MessageBox.Show("Fueron impresos " & davCta.Count.ToString & " tickets.", "Fin de proceso", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub Imprimir_NotaCobro()

        Asignar_CamposNota()

        ' modRep is assigned before the report dialog is shown, and the printed ticket comes from
        ' the fields filled just above.
        modRep = enuInforme.ImpTickList

        Dim frmRep As New frmPdv_ImpNotaCobro
        frmRep.ShowDialog()
        frmRep.Dispose()

        If bolTodo = False Then
            Exhibe_Nota()
        End If
    End Sub

    Private Sub btnInsFec_Click(sender As System.Object, _
                         e As System.EventArgs) Handles btnInsFec.Click
        Dim bol As Boolean = True
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The dates are compared as short-date strings. For any day other than today, the
            ' database restored earlier is detached and its files are deleted first. Separar_BD
            ' still uses the detach command built for the earlier date, because Asignar_conexion
            ' has not run yet.
            If Today.Date.ToShortDateString <> datFecSel.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
            End If

        Catch ex As Exception
        End Try


        btnInsFec.Enabled = False
        ' Mid(CurDir, 1, 2) takes the drive part of the current directory, such as C:. Borrar_Bd
        ' and Descompacta_Bk make the transfer folder current, so after either has run the drive
        ' follows that folder.
        strPathVentaStd = Mid(CurDir, 1, 2) & "\SierraBDBak\" & "Pdv"
        strPathVentaRes = Mid(CurDir, 1, 2) & "\ManSft\" & "BDBak"
        ' Month and day are padded to two digits, so the file is BK plus an eight-digit
        ' year-month-day stamp plus .zip, filed under a folder named for the year.
        strFechaBk = dtpFec.Value.Year & Format(dtpFec.Value.Month, "00") & _
                    Format(dtpFec.Value.Day, "00")
        strBKaaaammdd = "BK" & strFechaBk & ".zip"
        StrAno = dtpFec.Value.Year.ToString
        Try
            Directory.CreateDirectory(strPathTrfPdv)
        Catch ex As Exception
        End Try
        Select Case chkM.Checked
            Case False
                strFuente = strPathVentaStd & "\" & StrAno & "\" & strBKaaaammdd
            ' bol is True, so a checked chkM reads the backup from the ManSft folder instead of
            ' the SierraBDBak folder.
            Case bol
                strFuente = strPathVentaRes & "\" & StrAno & "\" & strBKaaaammdd
        End Select

        strDestino = strPathTrfPdv & "\" & strBKaaaammdd

        If File.Exists(strFuente) = False Then
            Beep()
            MessageBox.Show("No existe la venta", "No autorizado.", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            modstrcnnBDPdv = modstrcnnBDPdvOri
            Exhibe_CtasInicial()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The BDPdv folder and any zip files are cleared so that the copy and extraction start
        ' from an empty transfer folder.
        Borrar_Bd()
        ' A failed copy, extraction or attach puts the screen back on today's accounts.
        Try
            FileCopy(strFuente, strDestino)

            Descompacta_Bk()

            ' The form's connection and strCnnBD both name the catalog BDPdv plus the date stamp,
            ' which is the name the attach command gives the database.
            modstrcnnBDPdv = "Data Source=" & _
                    modSvrSql & _
                    ";User ID=sa" & _
                    ";Password=" & modPswSql & _
                    ";Initial Catalog=BDPdv" & strFechaBk & ";POOLING=FALSE"
            Asignar_conexion()
            Adjuntar_BD()
        Catch ex As Exception
            modstrcnnBDPdv = modstrcnnBDPdvOri
            Exhibe_CtasInicial()
            Cursor.Current = Cursors.Default
            Beep()
            MessageBox.Show(ex.Message, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' A True result from the version check means the software cannot work with the restored
        ' database, and the form closes.
        bolError = ActualizaBDPdv.AutVerPdv(strCnnBD)

        If bolError = True Then
            Beep()
            MessageBox.Show("La versión instalada de su software no puede operar con " & _
                            "esta Base de Datos." & vbCr & _
                            "Instale la versión mas actualizada de software.", _
                            "Versión de software no compatible")
            Me.Close()
            Exit Sub
        End If

        Exhibe_CtasInicial()
        Cursor.Current = Cursors.Default
        Beep()
    End Sub
    ''' <summary>
    ''' ChDir makes the transfer folder current.
    ''' </summary>
    Private Sub Descompacta_Bk()
        ChDir(strPathTrfPdv)
        Try
            ' The zip copied earlier is opened from the transfer folder, and only the data and log
            ' files are extracted. Any failure is rethrown after the archive is closed, so the
            ' caller shows the error and reloads today's accounts.
            strZip = strPathTrfPdv & "\" & strBKaaaammdd
            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strPathTrfPdv
            ZipForge1.ExtractFiles("*.MDF")
            ZipForge1.ExtractFiles("*.LDF")
        Catch ex As Exception
            Throw

        Finally
            ZipForge1.CloseArchive()
        End Try
    End Sub

    Private Sub dtpFec_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpFec.ValueChanged
        Try
            ' datFecSel holds the chosen date so btnInsFec_Click can tell whether a past day is
            ' being replaced.
            datFecSel = dtpFec.Value.Date
        Catch ex As Exception
            datFecSel = Today.Date
        End Try

        Try
            ' Going back to today undoes a restore: the attached copy is detached, its files are
            ' deleted, the original connection is restored and the restore button is disabled.
            If Today.Date.ToShortDateString = dtpFec.Value.Date.ToShortDateString Then
                Separar_BD()
                Borrar_Bd()
                btnInsFec.Enabled = False
                modstrcnnBDPdv = modstrcnnBDPdvOri
                Exhibe_CtasInicial()
                Exit Sub
            End If

            btnInsFec.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Asignar_conexion()
        modstrBDPdv = "BDPdv" & strFechaBk
        ' The attach command expects the extracted files under a BDPdv subfolder of the transfer
        ' folder, named after the database with _Data.mdf and _Log.ldf.
        strConecBd = "EXEC sp_attach_db '" & modstrBDPdv & _
                    "', '" & strPathTrfPdv & "\BDPdv\" & modstrBDPdv & _
                    "_Data.mdf', '" & strPathTrfPdv & "\BDPdv\" & modstrBDPdv & "_Log.ldf'"

        ' Passing 'true' to sp_detach_db skips the statistics update, so the detach runs without
        ' that extra step.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDPdv & "', 'true'"

        ' Pooling is turned off so that closed connections to the restored database are really
        ' released, letting it be detached later.
        strCnnBD = "Data Source=" & modSvrSql & _
                            ";User ID=sa" & _
                            ";Password=" & modPswSql & _
                            ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        strCnnBDm = "Data Source=" & modSvrSql & _
                            ";User ID=sa" & _
                            ";Password=" & modPswSql & _
                            ";Initial Catalog=master"

    End Sub
    Private Sub Adjuntar_BD()
        ' The attach runs against master. On failure the connection is closed and the error is
        ' rethrown, so btnInsFec_Click returns to the original connection.
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBd
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            cnnBD.Close()
            cnnBD.Dispose()
            Throw
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    Private Sub Separar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            ' Errors are ignored here, so calling this when no restored database is attached has
            ' no effect.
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

    Private Sub Borrar_Bd()
        Try
            ' Each cleanup step is tried on its own, so a missing folder or a missing zip does not
            ' stop the others.
            ChDir(strPathTrfPdv)
        Catch ex As Exception
        End Try
        Try
            Directory.Delete(strPathTrfPdv & "\BDPdv", True)
        Catch ex As Exception
        End Try

        Try
            Kill(strPathTrfPdv & "\*.zip")
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Exhibe_CtasInicial()

        ' The type lists and closed accounts are reloaded after each connection change, so the
        ' grid shows either the restored day or today.
        Exhibe_Tpo()

        Cargar_Tipos()
        Cargar_VistaTipos()

        Exhibe_CtasCerradas()

    End Sub

End Class
