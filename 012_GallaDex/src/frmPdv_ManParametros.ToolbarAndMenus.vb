' Toolbar and menu handlers of the parameters form. Saving validates the screen in a fixed order,
' then calls Grabar_parametros and, once the form is unlocked (bolPsw), Grabar_FolioSat. It then
' opens cnnBDPdv for Actualiza_datos2 statements: optional POS-flag resets and the exchange-rate
' price. Finally it logs any change to the ticket personalization positions 71–96 of mVecPdv,
' captured by the ticket handler as mVec1 and mVec2. PicLogo unlocks hidden maintenance controls.
' Verification runs every database check against a shared bolError. Most remaining handlers show a
' modal dialog and dispose it, some re-reading parameters afterwards.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ZipForge
Imports System.IO.File
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All validations run before anything is written, and each Exit Sub leaves the form open with
    ''' nothing saved.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If chkEnr2da.Checked Then
            ' The two printers are compared by their label text, and only when second printing is
            ' enabled.
            If lblImp1.Text = lblImp2.Text Then
                Beep()
                ErrorProv.SetError(lblImp2, "Debe ser un impresor diferente.")
                Exit Sub
            Else
                ErrorProv.SetError(lblImp2, "")
            End If
        End If


        Try
            ' Equal values pass: 10 and 10 is accepted, while 15 and 10 stops the save.
            If nud1.Value > nud2.Value Then
                Beep()
                MessageBox.Show("Minutos amarillo debe ser mayor que el verde", _
                                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If chkCieAut.Checked Then
                If Not Valida_HoraCie() Then
                    Exit Sub
                End If
            End If

            ' Grabar_parametros catches and shows its own errors, so a failed PdvPrm update does
            ' not stop the steps that follow.
            Grabar_parametros()

            ' bolPsw becomes True only through the PicLogo unlock.
            If bolPsw = True Then
                Grabar_FolioSat()
            End If


            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            ' cnnBDPdv must be open here because Actualiza_datos2 never opens it.
            cnnBDPdv.Open()

            ' With this box checked, every POS row whose vector has "1" at position 62 is
            ' rewritten with "0" there.
            If chkIvaNo.Checked Then
                Cargar_Pos()
                For intI = 0 To davPos.Count - 1
                    Try
                        ' A missing column or a null value raises an exception and leaves an empty
                        ' key, which makes the row skipped.
                        strCvePos = davPos.Item(intI).Item("aCve")
                    Catch ex As Exception
                        strCvePos = ""
                    End Try
                    Try
                        strVecPos = davPos.Item(intI).Item("aVec")
                    Catch ex As Exception
                        strVecPos = ""
                    End Try
                    If strCvePos <> "" Then
                        ' Mid returns "" for a vector shorter than 62 characters, so such rows are
                        ' left alone.
                        If Mid(strVecPos, 62, 1) = "1" Then
                            Mid(strVecPos, 62, 1) = "0"
                            ' Values are embedded through PreparaStr because Actualiza_datos2 runs
                            ' plain text with no parameters.
                            strPdv = "UPDATE PdvPos SET PdvPos_Vec = " + PreparaStr(strVecPos) + _
                                    " WHERE PdvPos_Cve = " + PreparaStr(strCvePos)

                            ' The SQL actually runs through strDatos and Actualiza_datos2, not
                            ' through this adapter command.
                            dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                            strDatos = strPdv
                            Actualiza_datos2()

                        End If
                    End If
                Next
                cmdDatos.Dispose()
            End If

            ' This keeps the price of the PLU keyed '91102' equal to the exchange rate that
            ' Grabar_parametros just stored in mdecTc.
            strPdv = "UPDATE PdvPlu SET PdvPlu_Pre1 = " + PreparaStr(CStr(mdecTc)) + _
                    " WHERE PdvPlu_Cve = '91102'"

            dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            ' Grabar_parametros never writes positions 71–96, so this compares them with mVec1 as
            ' captured when the ticket dialog opened. Any difference is logged with the old value
            ' after "A:" and the new one after "N:".
            mVec2 = Mid(mVecPdv, 71, 26)
            If mVec1 <> mVec2 Then
                strTipo = "M"
                strActividad = "Modificación personalización de ticket. A:" + mVec1 + _
                "  N:" + mVec2
                Registra_seguridad()
            End If
            ' The form closes only when every step got through without an exception.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This block runs on every path, including after the explicit close above, so the
            ' connection is released even after an error.
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Initialization asks twice, both times defaulting to No. Only the first answer decides
    ''' whether anything runs; the second only sets bolMsg.
    ''' </summary>
    Private Sub InicializarBDToolStripButton_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles InicializarBDToolStripButton.Click

        Beep()
        Respuesta = MessageBox.Show("¿ Desea Inicializar la Base de Datos ?" + vbCr + vbCr + _
                   "Este proceso: " + vbCr + _
                   " 1. Borra todos los movimientos registrados." + vbCr + _
                   " 2. Borra Entradas y Salidas." + vbCr + _
                   " 3. Da salida a empleados." + vbCr + _
                   " 4. Borra arqueo de cajeros." + vbCr + _
                   " 5. Borra comandas electrónicas." + vbCr + _
                   " 6. Borra correcciones." + vbCr + _
                   " 7. Inicializa folios:" + vbCr + _
                   "    Consecutivo por impresora." + vbCr + _
                   "    Impresiones por cuenta." + vbCr + _
                   "    Envíos por cuenta." + vbCr + _
                   "    Cuenta automática." + vbCr + _
                   "    Consecutivo por comanda electrónica." + vbCr + _
                   "Nota:  este proceso es muy delicado..." + vbCr + vbCr + _
                   "Confirmar...", "Inicializar Base de Datos...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Beep()
            Respuesta = MessageBox.Show("¿ Desea borrar los mensajes durante la operación ?" + vbCr + vbCr + _
                                        "Confirmar...", "Borrar mensajes...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                bolMsg = True
            Else
                bolMsg = False
            End If

            Cursor.Current = Cursors.WaitCursor
            ' strCnxBDmr targets the master catalog on modSvrSql with modPswSql, and is built
            ' before Proceso_InicializarBD runs.
            strCnxBDmr = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + _
            ";Initial Catalog=master"
            Try
                ' A failure is shown with its full ToString, but cleanup, the audit entry and the
                ' "Fin de Proceso" message still follow.
                Proceso_InicializarBD()
            Catch ex As Exception
                Beep()
                MessageBox.Show(ex.ToString(), "Error Master...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            cnnBDmr.Close()
            cnnBDmr.Dispose()

            strTipo = "p"
            strActividad = "Se inicializó Base de Datos en Mantenimiento Pos"
            Registra_seguridad()

            Beep()
            MessageBox.Show("Fin de Proceso...", "Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub TablaToolStripButton_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles TablaToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim tab As New frmPdv_AltaTabPre
        ' Forms shown with ShowDialog are not disposed when closed, hence the explicit Dispose;
        ' the other dialog handlers here follow the same pattern.
        tab.ShowDialog()
        tab.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InfoToolStripButton_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles InfoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim mri As New frmPdv_ManInfoBd
        mri.ShowDialog()
        mri.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InstanciasToolStripButton_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles InstanciasToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim instancia As New frmPdv_AsignarInstancia
        instancia.ShowDialog()
        instancia.Dispose()
        ' After the instance is chosen, the parameters are re-read and Asignar_Cnx rebuilds the
        ' connections so the new instance takes effect in this form.
        Leer_Parametros()
        Asignar_Cnx()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub VerificarToolStripButton1_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles VerificarToolStripButton1.Click
        intMax = 6
        Parametros_ProgressBar()

        Cursor.Current = Cursors.WaitCursor

        ' Each Verifica_* call can only set bolError, so it is reset first; the success message
        ' appears only if no check set it.
        bolError = False

        ' The bar advances once before and once after each check.
        pbar1.PerformStep()
        Verifica_BDCer()
        pbar1.PerformStep()
        Verifica_BDVip()
        pbar1.PerformStep()
        Verifica_BDRfc()
        pbar1.PerformStep()
        Verifica_BDOpe()
        pbar1.PerformStep()
        Verifica_BDNom()
        pbar1.PerformStep()
        Verifica_BDCxc()
        pbar1.PerformStep()
        Verifica_BDAnv()
        pbar1.PerformStep()
        Verifica_BDAvt()
        pbar1.PerformStep()
        Verifica_BDWeb()
        pbar1.PerformStep()

        If bolError = False Then
            Beep()
            MessageBox.Show("Todas las conexiones son correctas", "Información..", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The bar is hidden whether or not any check failed.
        pbar1.Visible = False

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub TicketToolStripButton1_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles TicketToolStripButton1.Click


        strPsw = InputBox("Para uso exclusivo de Orvalis...", "Clave de acceso...")
        If strPsw <> 910617638.ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The personalization positions are captured before and after the dialog;
        ' GuardarToolStripButton compares mVec1 with the value at save time to decide whether to
        ' log a change.
        mVec1 = Mid(mVecPdv, 71, 26)
        Dim per As frmPdv_PersonalizarTicket
        per = New frmPdv_PersonalizarTicket
        per.ShowDialog()
        per.Dispose()
        mVec2 = Mid(mVecPdv, 71, 26)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AuditarToolStripButton2_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles AuditarToolStripButton2.Click

        Cursor.Current = Cursors.WaitCursor
        Dim aud As New frmPdv_AudCxc
        aud.ShowDialog()
        aud.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ModificarNombreDeSecciónToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs) Handles ModificarNombreDeSecciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim secc As New frmPdv_ManModSec
        secc.ShowDialog()
        secc.Dispose()
        ' The section names may have changed in the dialog, so the parameters are read again.
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TokenCashToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim tok As New frmPdv_ManTknCash
        tok.ShowDialog()
        tok.Dispose()
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub IniciaFolioSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciaFolioSATToolStripMenuItem.Click
        Beep()
        Respuesta = MessageBox.Show("¿ Desea Inicializar folio consecutivo SAT ?" + vbCr + vbCr + _
                                    "Este proceso: " + vbCr + _
                                    "Graba cero como folio inicial consecutivo de cuentas SAT." + vbCr + _
                                    "Nota:  este proceso es muy delicado..." + vbCr + vbCr + _
                                    "Confirmar...", "Inicializar folio SAT...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            ' The audit entry and the closing message follow whatever Proceso_InicializarFolioSAT
            ' does; no outcome is checked here.
            Proceso_InicializarFolioSAT()
            strTipo = "p"
            strActividad = "Se inicializó Folio en Mantenimiento Pos"
            Registra_seguridad()
            Beep()
            MessageBox.Show("Fin de Proceso...", "Status...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim HoraEnvio As New frmPdv_ProgAudVta
        HoraEnvio.ShowDialog()
        HoraEnvio.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ProgramaciónDeImpresorasDeComandasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ProgramFolioImp As New frmPdv_AltaPrgImp
        ProgramFolioImp.ShowDialog()
        ProgramFolioImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Horario As New frmPdv_AltaEstPun
        Horario.ShowDialog()
        Horario.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReservacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReservacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Reserva As New frmPdv_VentasAnoAnt
        Reserva.ShowDialog()
        Reserva.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AsignarMesasAZonasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarMesasAZonasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Asignar As New frmPdv_AsignarMesas
        Asignar.ShowDialog()
        Asignar.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReservacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReservacionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Cal As New frmPdv_Calendario2
        Cal.ShowDialog()
        Cal.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaDeReservaciones2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeReservaciones2ToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim altares As New frmPdv_AltaReservaciones
        altares.ShowDialog()
        altares.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim grpPlu As New frmPdv_GruposPlu
        grpPlu.ShowDialog()
        grpPlu.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResoluciónDePantallaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResoluciónDePantallaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Process.Start does not wait for the program to exit, so Leer_Parametros runs at once,
        ' before any change the program makes.
        System.Diagnostics.Process.Start(strPf + "\Orvalis Soft\Punto de Venta\ActRes.exe")
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MensajesEnOperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MensajesEnOperaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Err As New frmPdv_ConsultarMsgErr
        Err.ShowDialog()
        Err.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Orvalis...", "Clave de acceso...")
        If strPsw <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A wrong entry also clears an earlier unlock, so a later save skips Grabar_FolioSat.
            bolPsw = False
            Exit Sub
        End If
        ' A correct entry reveals the initialization button, the SAT folio menu item and
        ' GroupBox14, enables the folio box and the sale-date picker, and sets bolPsw for the
        ' save.
        InicializarBDToolStripButton.Visible = True
        IniciaFolioSATToolStripMenuItem.Visible = True
        txtFolSat.Enabled = True
        bolPsw = True
        dtpFecVta.Enabled = True
        GroupBox14.Visible = True
        Beep()
    End Sub

    Private Sub AuditarCertificadosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuditarCertificadosToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim auc As New frmPdv_AudCer
        auc.ShowDialog()
        auc.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller placed in strEmp and exposes the rows through davEmp, in the
    ''' same way Cargar_Pos fills davPos. The connection, adapter and DataSet are released on every
    ''' path.
    ''' </summary>
    Private Sub Exhibir_Emp()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDEmp)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")

            If Not dasEmp Is Nothing Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub
End Class
