' Handlers for the main point-of-sale menu, plus the check and rewrite of a one-line user file.
' Most handlers follow one sequence: set the wait cursor, open a form modally, dispose it, restore
' the cursor, then call Instancia_Local. Because ShowDialog blocks, any shared value set before it
' is visible to the form while it is open, and anything after it runs only once the form closes.
' Query handlers also require Validar_crystal to succeed and hold mStaRep at 1 while their form is
' open. A few handlers branch on single characters of mVecPdv or mAutPdv, set flags such as mEnr,
' bolSoloPdv, bolSvr or bolCierreDia before delegating, or start external executables.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Claves Privadas "

#End Region

#Region " Usr "
    ''' <summary>
    ''' Sets intUsr to 1 only when User.dat was read and its stored date equals today; otherwise it
    ''' ends at 0. The first line of the file is split by position: characters 1–4 are the key, 5–14
    ''' a date, and 15 onward the name. Actualiza_Usr writes this same layout, so change both
    ''' methods together.
    ''' </summary>
    Private Sub Verifica_Usr()
        ' Reset first so that any exception path leaves the user unverified.
        intUsr = 0
        Try
            ' Mid(CurDir, 1, 2) keeps only the drive of the current directory. For example,
            ' "D:\Apps\Bin" gives "D:", so the file read is "D:\SierraDocs\User.dat".
            strLinea = Mid(CurDir, 1, 2) & "\SierraDocs\User.dat"
            objStreamReader = New StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine
            ' The reader is closed right after the single ReadLine, before any parsing. A parse
            ' failure below therefore never leaves the file open.
            objStreamReader.Close()
            Try
                ' Each field has its own Try, so a bad key, date or name falls back on its own
                ' without losing the fields around it.
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch ex As Exception
                modClaveUsuarioAcceso = ""
            End Try
            ' The key just read becomes the active key too, so both globals hold the same value
            ' after a successful read.
            modClaveUsuario = modClaveUsuarioAcceso
            Try
                ' Exactly ten characters are taken as the date. A shorter or differently formatted
                ' date either fails CDate or picks up the wrong characters.
                datFecUsr = CDate(Mid(strLinea2, 5, 10))
            Catch ex As Exception
                ' Yesterday is a value that can never match today, so an unreadable date forces
                ' intUsr back to 0 at the check below.
                datFecUsr = Today.AddDays(-1)
            End Try
            Try
                ' Mid with no length takes everything from position 15 to the end. If the line is
                ' shorter than 15 characters, Mid returns an empty string rather than throwing.
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch ex As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso
            ' Reached only when the file was opened and read. The date check below can still undo
            ' it.
            intUsr = 1
        Catch Ex As Exception
            ' The reader may not exist if opening the file failed, so it is closed only when it
            ' was created.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try
        ' This check sits outside the Try, so it runs on every path. When the read failed,
        ' datFecUsr keeps whatever value it held before.
        If datFecUsr <> Now.Date Then
            intUsr = 0
        End If
    End Sub

    ''' <summary>
    ''' Overwrites User.dat (append is False) with key, today's short date and name, concatenated
    ''' with no separators. Verifica_Usr reads them back by position, so the round trip only lines
    ''' up when the key is four characters and the short date format gives ten characters. Any error
    ''' is swallowed and the writer is closed if it was opened.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\User.dat", False)
            ' The key written is modClaveUsuario, while the name is modNombreUsuarioAcceso.
            ' Verifica_Usr copies the stored key into both key globals, so both match again after
            ' the next read.
            strLinea = modClaveUsuario & Now.ToShortDateString & modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch Ex As Exception
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
            End If
        End Try
    End Sub
#End Region

#Region " ToolStripButton "
    Private Sub CalculadoraToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ManualPodToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ManualOpeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ActualizacionesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ExhibirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

#Region " Menús Tienda "

    ''' <summary>
    ''' Standard pattern for this region: wait cursor, modal form, dispose, default cursor, then
    ''' Instancia_Local once the form has closed.
    ''' </summary>
    Private Sub AltaDeplusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeplusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaPlu
        ' ShowDialog blocks until the form closes, so every step after it runs only once the user
        ' is done with the form.
        objFrm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here and in every handler below.
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        ' Called after the form is disposed, so it runs once per menu use whether the user saved
        ' or cancelled in the form.
        Instancia_Local()

    End Sub

    Private Sub AltamúltipleDePlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltamúltipleDePlusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaMulPlu
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub AltaDePreciostemporalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDePreciostemporalesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaPrecioTemp
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub AltaDeupcskusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeupcskusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaSku
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ModificaciónDePreciosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaciónDePreciosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ModifPrecios
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub BajaMúltipleDePlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BajaMúltipleDePlusToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_BajaMultPlus
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ActualizarTablaDePreciosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarTablaDePreciosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ActualizarTablas
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub AltaDeTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeTablerosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaTableros
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub AsignarplusEnTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarplusEnTablerosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaTablerosPlu
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    ''' <summary>
    ''' Unlike most handlers in this region, this one does not call Instancia_Local after its form
    ''' closes.
    ''' </summary>
    Private Sub LocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalizacionesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaLocalizaciones
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub TerminalesPOSToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TerminalesPOSToolStripMenuItem1.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaPos
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub EstrategiaDePreciosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstrategiaDePreciosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' Character 135 of mVecPdv picks the form. "1" opens frmPdv_AltaEstPreTpo. Any other
        ' character opens frmPdv_AltaEstPre, including an empty result when the string is shorter
        ' than 135, since Mid then returns "".
        If Mid(mVecPdv, 135, 1) = "1" Then
            Dim objFrm As New frmPdv_AltaEstPreTpo
            objFrm.ShowDialog()
            objFrm.Dispose()
            Cursor.Current = Cursors.Default
        Else
            Dim objFrm As New frmPdv_AltaEstPre
            objFrm.ShowDialog()
            objFrm.Dispose()
            Cursor.Current = Cursors.Default
        End If
        ' Runs after either branch, so both forms are followed by the same refresh.
        Instancia_Local()

    End Sub

    Private Sub AltaDeImpresorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeImpresorasToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' The nested Try blocks swallow exceptions from creating, showing or disposing the form.
        ' If ShowDialog throws, Dispose is skipped, but the cursor reset and Instancia_Local still
        ' run.
        Try
            Dim objFrm As New frmPdv_AltaImpresoras
            Try
                objFrm.ShowDialog()
                objFrm.Dispose()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub EnrutamientoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrutamientoToolStripMenuItem1.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaEnrutamiento
        ' mEnr is set to 0 before the form opens, so the form sees it while loading. The query
        ' menu opens this same form with mEnr = 1.
        mEnr = 0
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub TablasDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TablasDeIvaToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaTablaIva
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub MensajesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MensajesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaMensaje
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub MotivosDeCancelaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MotivosDeCancelaciónToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaMotivosCanc
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub EmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpleadosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaEmpleados
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaClientes
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

#End Region

#Region " Consulta "

    ''' <summary>
    ''' Query pattern: when Validar_crystal returns False, the handler leaves before the cursor
    ''' changes or any form is created.
    ''' </summary>
    Private Sub PlusToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlusToolStripMenuItem1.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarPlu
        ' mStaRep is 1 only for the lifetime of the dialog and is put back to 0 after it closes.
        ' If ShowDialog throws, the reset is skipped and mStaRep stays 1.
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub UpcSkusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpcSkusToolStripMenuItem.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarSku
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub TableosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableosToolStripMenuItem.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarTab
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub LocalizacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalizacionesToolStripMenuItem1.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarLoc
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub TerminalesPosToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TerminalesPosToolStripMenuItem2.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarPos
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub
    Private Sub ImpresorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpresorasToolStripMenuItem.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarImp
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub EnrutamientoToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrutamientoToolStripMenuItem2.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaEnrutamiento
        ' Same form as the registration menu, but with mEnr = 1 and mStaRep = 1 set before
        ' ShowDialog. Those two values are the only difference between the two entries.
        mEnr = 1
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub EmpleadosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmpleadosToolStripMenuItem1.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarEmp2
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ClientesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientesToolStripMenuItem1.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarCli
        mStaRep = 1
        objFrm.ShowDialog()
        objFrm.Dispose()
        mStaRep = 0
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    ''' <summary>
    ''' This one passes the Validar_crystal check but does not set mStaRep, unlike the other query
    ''' handlers.
    ''' </summary>
    Private Sub PuntoDeventaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PuntoDeventaToolStripMenuItem.Click

        If Not Validar_crystal() Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ReportesPos
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

#End Region

#Region " Mantenimeinto "
    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ManParametros
        objFrm.ShowDialog()
        objFrm.Dispose()
        ' Runs after the parameters form is disposed and before Instancia_Local, so it reflects
        ' whatever the parameters form left behind.
        Exhibe_ConexionBD()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub DatosGeneralesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatosGeneralesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ManDatGrl
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub LiberarConcurrenciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LiberarConcurrenciaToolStripMenuItem.Click

        Beep()
        ' Button2 is the default, so pressing Enter answers No and nothing is released.
        Respuesta = MessageBox.Show("¿ Desea liberar concurrencia ?" + vbCr + _
             "Este proceso libera concurrencia de empleados, cuentas y terminales pos." + vbCr + vbCr + _
             "Confirmar...", "Liberar concurrencia...", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        ' MessageBox.Show returns a DialogResult, but comparing it with MsgBoxResult.Yes works
        ' because both enumerations give Yes the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            ' No Instancia_Local call follows, whichever answer was given.
            Call Liberar_Concurrencia()
        End If

    End Sub

    Private Sub AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ManEmail
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ReenviarReportesDeÚltimoCierreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReenviarReportesDeÚltimoCierreToolStripMenuItem.Click

        Beep()
        Respuesta = MessageBox.Show("Este proceso re-envía por correo electrónico, los reportes " + vbCr + _
             "seleccionados para los empleados con autorización = 7." + vbCr + vbCr + _
             "Confirmar...", "Enviar reportes del último cierre...", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then

            ' The second prompt defaults to Button3, which is Cancel. Yes sends only PDV reports,
            ' No sends all selected reports, and Cancel stops.
            Respuesta = MessageBox.Show("¿ Desea re-enviar sólo reportes PDV ?" + vbCr + vbCr + _
             "Confirmar...", "Enviar reportes pos...", _
             MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

            ' Any answer other than Yes sets bolSoloPdv to False, including Cancel, which leaves
            ' the flag False when it exits below.
            If Respuesta = MsgBoxResult.Yes Then
                bolSoloPdv = True
            Else
                bolSoloPdv = False
            End If

            ' Cancel exits the whole Sub, so Instancia_Local at the end is skipped on this path.
            If Respuesta = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            ' bolSvr is set to True before Enviar_ReportesPos and is not reset in this handler, so
            ' it stays True afterwards.
            bolSvr = True
            Call Enviar_ReportesPos()

            Beep()
            ' Shown once Enviar_ReportesPos returns, whatever it did.
            MessageBox.Show("Fin de proceso...", "Correos enviados..", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Asterisk)
        End If

        ' Reached when the first prompt is answered No, or after sending. It is not reached after
        ' Cancel.
        Instancia_Local()

    End Sub

    Private Sub ConsultarCorreosEnviadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCorreosEnviadosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConEnv
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ModificarSeccionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarSeccionesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ManModSec
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub AsignarMesasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarMesasToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AdmMesas
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub ActualizarCatálogosDeSucursalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarCatálogosDeSucursalesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' Character 5 of mAutPdv must be "1" for this option. Otherwise the message globals are
        ' filled, Exhibir_Mensaje is called, and the handler exits before the form opens or the
        ' cursor is set back to Default.
        If Mid(mAutPdv, 5, 1) <> "1" Then
            mMsg1 = "Esta opción requiere licencia"
            mMsg1Aut = "NO AUTORIZADO"
            mintMsgAut = 0
            Beep()
            Exhibir_Mensaje()
            Exit Sub
        End If
        ' This path ends without calling Instancia_Local.
        Dim objFrm As New frmPdv_ActualizarPrecios
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ConsultarVentasDeSucursalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarVentasDeSucursalesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' This handler and the branch-registration one below do not call Instancia_Local after
        ' their forms close.
        Dim objFrm As New frmPdv_CalcularVtaSuc
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ALtaDeSucursalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALtaDeSucursalesToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_AltaSuc
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub ConsulToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsulToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_ConsultarSeguridad
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        Dim objFrm As New frmPdv_BorrarSeguridad
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default
        Instancia_Local()

    End Sub

    Private Sub mnuCieDia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CierreManualToolStripMenuItem.Click
        ' Cierre manual: the day is confirmed on the calendar (Aceptar leaves mSta = 0), then the
        ' daily close runs (detach, BKyyyymmdd.zip, attach, clear the day, date + 1).
        Dim frmCal As New frmPdv_Calendario
        frmCal.ShowDialog()
        frmCal.Dispose()
        ' Any nonzero mSta after the calendar closes skips the close entirely, so bolCierreDia is
        ' not set on that path.
        If mSta <> 0 Then Exit Sub
        ' Set just before Cierre_Diario and not reset here, so it stays True once a manual close
        ' has started.
        bolCierreDia = True
        Cierre_Diario()
    End Sub
#End Region

#Region " Utilerías "

    Private Sub CalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculadoraToolStripMenuItem.Click

        ' The executable path is built on each click from strPF, strDirZalvirio and a fixed subfolder.
        ' A failed start is reported to the user, not raised.
        strPathCalc = strPF & strDirZalvirio & "\Compras\Calc.exe"

        Try
            ' A missing or unstartable executable raises an exception here; its message is shown
            ' and the handler ends normally.
            Process.Start(strPathCalc)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub

    End Sub

    Private Sub ManualDeMantenimientoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeMantenimientoToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' Both globals are assigned right before Proc_ManualUsuario so that call sees the values
        ' for this manual. Keep the assignments ahead of the call.
        modManualSis = "Man_Pdv_Mantenimiento.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Manuales/PuntoDeVenta/"
        Try
            ' Any exception from the call is swallowed, so the user gets no error and the cursor
            ' is still reset below.
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' Same sequence as the maintenance manual, with a different file name and folder.
        modManualSis = "Man_Pdv_PuntoDeVenta.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Manuales/PuntoDeventa/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ExhibirVentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExhibirVentasToolStripMenuItem.Click

        ' Built on each click from the same prefix as the calculator path, with a different
        ' subfolder.
        strPathCalc = strPF & strDirZalvirio & "\Punto de Venta\VtaPdv.exe"

        Try
            ' The two arguments are joined with one space into a single command line. If either
            ' value contains a space, the started program receives more arguments than two.
            Process.Start(strPathCalc, strClaveLicencia & " " & modSvrSql)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub

    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' No Instancia_Local call follows this form.
        Dim objFrm As New frmPdv_AcercaDe
        objFrm.ShowDialog()
        objFrm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
