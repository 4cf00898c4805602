' Handlers for the point-of-sale parameter form. Two buttons count the affected rows, ask for
' confirmation and then write one printer path into every row of PdvPos or PdvImp, logging the
' change. Another button moves every stored date in PdvCta, PdvCdx and PdvPag to the day chosen in
' dtpFec, stepping a progress bar. Check boxes enable or show dependent controls, some gated by
' characters of mAutPdv or mVecPdv, and the reward-level grid and its boxes load, reformat and
' delete levels. The handlers share module fields (strPdv, strDatos, strTipo, strActividad,
' Respuesta) and the connections cnnBDSum and cnnBDPdv, so each step sets these before the helper
' that reads them runs.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Counts the rows in vwPos, asks for confirmation showing that count, and on Yes runs one
    ''' UPDATE with no WHERE clause, so every row of PdvPos gets the same PdvPos_Url. The change is
    ''' then logged.
    ''' </summary>
    Private Sub btnPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPos.Click
        Beep()
        Try
            ' Trim makes a box holding only spaces count as empty, which picks the "borrar" prompt
            ' below; the empty string is still written by the update.
            strRutImp = CStr(txtRutImp.Text.Trim)
        Catch exc As Exception
            strRutImp = ""
        End Try
        '▐ 1era cuenta
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        ' cnnBDSum is given its connection string and opened on every click, and it is closed and
        ' disposed before the prompt, so no connection stays open while the dialog waits.
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCve) FROM vwPos "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim objCuenta As Object
        Try
            ' A COUNT always returns a number. The DBNull check and the Catch both fall back to
            ' zero, so a failed query still lets the prompt appear, reading "en las 0 terminales
            ' POS". With 5 rows in vwPos the text reads "en las 5 terminales POS".
            objCuenta = cmdSum.ExecuteScalar
            If IsDBNull(objCuenta) Then
                intPos = 0
            Else
                intPos = objCuenta
            End If
        Catch exc As Exception
            intPos = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        ' An empty path only changes the wording and title of the prompt; both branches lead to
        ' the same update.
        If strRutImp = "" Then
            Respuesta = MessageBox.Show("¿ Desea borrar ruta de impresora " & Chr(13) & _
                             strRutImp & Chr(13) & "en las " & _
                             intPos.ToString & " terminales POS ? " & Chr(13) & _
                             "Este proceso: " & Chr(13) & _
                             "Modifica la ruta de la impresora de " & Chr(13) & _
                             "notas en las terminales POS." & Chr(13) & Chr(13) & "Confirmar...", _
                             "Borrar ruta de impresora...", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Else
            Respuesta = MessageBox.Show("¿ Desea modificar ruta de impresora " & Chr(13) & _
                             strRutImp & Chr(13) & "en las " & _
                             intPos.ToString & " terminales POS ? " & Chr(13) & Chr(13) & _
                             "Este proceso: " & Chr(13) & _
                             "Modifica la ruta de la impresora de " & Chr(13) & _
                             "notas en las terminales POS." & Chr(13) & Chr(13) & "Confirmar...", _
                             "Modificar ruta de impresora...", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End If
        ' MessageBox.Show returns a DialogResult, and DialogResult.Yes and MsgBoxResult.Yes share
        ' the value 6, so the comparison holds. Button2 is the default, so pressing Enter answers
        ' No and nothing is written.
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            strPdv = "UPDATE PdvPos SET PdvPos_Url = " & PreparaStr(strRutImp)
            ' The statement is placed both in dapPdv.UpdateCommand and in strDatos before
            ' Actualiza_datos runs, which takes no arguments. Both are reset here so a statement
            ' from an earlier handler is not run again.
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos()
            ' Registra_seguridad takes no arguments, so strTipo and strActividad must be set
            ' first; the log text carries the new path.
            strTipo = "p"
            strActividad = "Se modificó ruta de impresora en todas las terminales POS a " & strRutImp
            Registra_seguridad()
            Beep()
            MessageBox.Show("Ruta de impresora modificada en todas las terminales POS...", "Fin de proceso...", _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        Else

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the POS button, but the count comes from vwImp into intRem, and the UPDATE
    ''' without a WHERE clause sets PdvImp_Url on every row of PdvImp.
    ''' </summary>
    Private Sub btnRem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRem.Click
        Beep()
        Try
            strRutImp = CStr(txtRutImp.Text.Trim)
        Catch exc As Exception
            strRutImp = ""
        End Try
        '▐ 1era cuenta
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCve) FROM vwImp "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim objCuenta As Object
        Try
            ' Zero on DBNull or on any error, so the prompt still appears when the count query
            ' fails.
            objCuenta = cmdSum.ExecuteScalar
            If IsDBNull(objCuenta) Then
                intRem = 0
            Else
                intRem = objCuenta
            End If
        Catch exc As Exception
            intRem = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        If strRutImp = "" Then
            Respuesta = MessageBox.Show("¿ Desea borrar ruta de impresora " & Chr(13) & _
                             strRutImp & Chr(13) & "en las  " & _
                             intRem.ToString & " impresoras de comandas ? " & Chr(13) & _
                             "Este proceso: " & Chr(13) & _
                             "Modifica la ruta de la impresora de " & Chr(13) & _
                             "comandas en todas las impresoras." & Chr(13) & Chr(13) & "Confirmar...", _
                             "Borrar ruta de impresora...", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Else
            Respuesta = MessageBox.Show("¿ Desea modificar ruta de impresora " & Chr(13) & _
                             strRutImp & Chr(13) & "en las  " & _
                             intRem.ToString & " impresoras de comandas ? " & Chr(13) & Chr(13) & _
                             "Este proceso: " & Chr(13) & _
                             "Modifica la ruta de la impresora de " & Chr(13) & _
                             "comandas en las impresoras de comandas." & Chr(13) & Chr(13) & "Confirmar...", _
                             "Modificar ruta de impresora...", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End If
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            ' The path goes through PreparaStr before being appended, the same way as for PdvPos.
            strPdv = "UPDATE PdvImp SET PdvImp_Url = " & PreparaStr(strRutImp)
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos()
            strTipo = "p"
            strActividad = "Se modificó ruta de impresora en todas las impresoras de comandas a " & strRutImp
            Registra_seguridad()
            Beep()
            MessageBox.Show("Ruta de impresora modificada en todas las impresoras de comandas...", "Fin de proceso...", _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
        Else

        End If
    End Sub

    Private Sub chkExhNotCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExhNotCom.CheckedChanged
        Asignar_ModImp()
    End Sub

    ''' <summary>
    ''' Enabling fraModImp also enables or disables every control inside the frame, so the frame is
    ''' enabled only while chkExhNotCom is checked.
    ''' </summary>
    Private Sub Asignar_ModImp()
        If chkExhNotCom.Checked = True Then
            fraModImp.Enabled = True
        Else
            fraModImp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' On Yes, ten statements in a fixed order move the dates of PdvCta, PdvCdx and PdvPag and set
    ''' PdvCta_Dia, all through the cnnBDPdv that this handler opens and closes itself around
    ''' Actualiza_datos2.
    ''' </summary>
    Private Sub btnAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click
        Beep()
        Respuesta = MessageBox.Show("Este proceso:" & Chr(13) & Chr(13) & _
                             "Modifica la fecha de la Base de Datos a " & dtpFec.Value.Date.ToShortDateString & Chr(13) & _
                             "Sólo para personal autorizado." & Chr(13) & _
                             "Nota:  Este proceso es muy delicado." & Chr(13) & _
                             "           Se recomienda tener un respaldo." & Chr(13) & Chr(13) & "Confirmar...", _
                             "Modificar fecha Base de Datos...", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            ' Day, month and year are read once from dtpFec, so every statement uses the same
            ' target even if the picker changes while they run.
            intDia = dtpFec.Value.Day
            intMes = dtpFec.Value.Month
            intAno = dtpFec.Value.Year
            '▐Carga parámetros de progressbar
            intMax = 10
            Parametros_ProgressBar()
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            pbar1.PerformStep()
            ' Year, month, then day in each table: the day moves inside the month already set, so
            ' the 31st chosen for a row of February or April does not run into the next month.
            '1a transacción
            strPdv = "UPDATE PdvCta SET PdvCta_Fec = DATEADD(YEAR,(" & (intAno).ToString & "-YEAR(PdvCta_Fec)),PdvCta_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '2a transacción
            strPdv = "UPDATE PdvCta SET PdvCta_Fec = DATEADD(MONTH,(" & (intMes).ToString & "-MONTH(PdvCta_Fec)),PdvCta_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '3a transacción
            strPdv = "UPDATE PdvCta SET PdvCta_Fec = DATEADD(DAY,(" & (intDia).ToString & "-DAY(PdvCta_Fec)),PdvCta_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '4a transacción
            strPdv = "UPDATE PdvCta SET PdvCta_Dia = " & intDia
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '5a transacción
            strPdv = "UPDATE PdvCdx SET PdvCdx_Fec = DATEADD(YEAR,(" & (intAno).ToString & "-YEAR(PdvCdx_Fec)),PdvCdx_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '6a transacción
            strPdv = "UPDATE PdvCdx SET PdvCdx_Fec = DATEADD(MONTH,(" & (intMes).ToString & "-MONTH(PdvCdx_Fec)),PdvCdx_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '7a transacción
            strPdv = "UPDATE PdvCdx SET PdvCdx_Fec = DATEADD(DAY,(" & (intDia).ToString & "-DAY(PdvCdx_Fec)),PdvCdx_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '8a transacción
            strPdv = "UPDATE PdvPag SET PdvPag_Fec = DATEADD(YEAR,(" & (intAno).ToString & "-YEAR(PdvPag_Fec)),PdvPag_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '9a transacción
            strPdv = "UPDATE PdvPag SET PdvPag_Fec = DATEADD(MONTH,(" & (intMes).ToString & "-MONTH(PdvPag_Fec)),PdvPag_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            pbar1.PerformStep()
            '10a transacción
            strPdv = "UPDATE PdvPag SET PdvPag_Fec = DATEADD(DAY,(" & (intDia).ToString & "-DAY(PdvPag_Fec)),PdvPag_Fec)"
            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos2()
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            pbar1.Visible = False
            Cursor.Current = Cursors.Default
            Beep()
            MessageBox.Show("Fecha modificada...", "Fin de proceso...", _
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub chkIvaNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIvaNo.CheckedChanged
        If chkIvaNo.Checked = True Then

        Else

        End If
    End Sub

    ''' <summary>
    ''' Runs the statement already held in strVersion as a non-query on a freshly opened cnnBDPdv.
    ''' It reports through bolError instead of raising: False on success, True on any failure.
    ''' strVersion must be set before the call.
    ''' </summary>
    Private Sub Actualiza_BDPdv()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDPdv)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDPdv)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch exc As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            ' If Open fails, the New SqlCommand line is never reached, so cmdVersion may still be
            ' Nothing; the Finally block checks before disposing.
            If Not cmdVersion Is Nothing Then cmdVersion.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A form opened with ShowDialog is not disposed when it closes, so it is disposed here once
    ''' the dialog returns.
    ''' </summary>
    Private Sub picTmr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTmr.Click
        '▐Resp. hora entrada
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_ProgBakEsp
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unchecking hides the timer picture. Checking is kept only if the licence string allows it;
    ''' otherwise the box is unchecked again and an error icon is shown beside it.
    ''' </summary>
    Private Sub chkBakEsp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBakEsp.CheckedChanged
        '▐Borra posible error
        ErrorProv.SetError(chkBakEsp, "")
        '▐Variable a verificar
        Select Case chkBakEsp.Checked
            Case False
                picTmr.Visible = False
            Case True
                ' ▐Verifica licencia
                If Mid(mAutPdv, 7, 1) = "1" Then
                    picTmr.Visible = True
                Else
                    Beep()
                    ' Setting Checked here raises CheckedChanged again. That inner call clears the
                    ' error and hides the picture, and the licence message set two lines below
                    ' comes after it, so it stays visible.
                    chkBakEsp.Checked = False
                    picTmr.Visible = False
                    ErrorProv.SetError(chkBakEsp, "Esta opción requiere licencia")
                End If
        End Select
    End Sub

    Private Sub txtSvrBak_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSvrBak.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(txtSvrBak, "")
            If txtSvrBak.Text <> "" Then
                ' The server entry is a base folder. The check is made on the "\BrareLin\Pdv"
                ' folder beneath it, and only on Enter or Down. An empty box is not checked, and
                ' any other key clears the error.
                strPath = txtSvrBak.Text & "\BrareLin\Pdv"
                ' Directory.Exists also returns False when the folder exists but cannot be
                ' reached, so that case shows the same "No existe la ruta" error.
                If Not IO.Directory.Exists(strPath) Then
                    ErrorProv.SetError(txtSvrBak, "No existe la ruta")
                End If
            End If
        Else
            ErrorProv.SetError(txtSvrBak, "")
        End If
    End Sub

    Private Sub chkPrgImp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrgImp.CheckedChanged
        Verificar_ProgImp()
    End Sub

    ''' <summary>
    ''' The menu item for programming command printers is enabled exactly when chkPrgImp is checked.
    ''' </summary>
    Private Sub Verificar_ProgImp()
        Select Case chkPrgImp.Checked
            Case False
                ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Enabled = False
            Case True
                ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' When checked, the two printer labels show three-character codes taken from mVecPdv at
    ''' positions 111–113 and 114–116 (Mid is 1-based). If mVecPdv is shorter, Mid returns a shorter
    ''' or empty string and does not fail.
    ''' </summary>
    Private Sub chkEnr2da_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnr2da.CheckedChanged
        Select Case chkEnr2da.Checked
            Case False
                lblImp1.Visible = False
                lblImp2.Visible = False
            Case True
                lblImp1.Visible = True
                lblImp2.Visible = True
                lblImp1.Text = Mid(mVecPdv, 111, 3)
                lblImp2.Text = Mid(mVecPdv, 114, 3)
        End Select
    End Sub

    ''' <summary>
    ''' The chosen code comes back through mCveImp after the modal lookup closes. An empty value
    ''' means nothing was picked, so lblImp1 keeps its text and gets the focus.
    ''' </summary>
    Private Sub ConsultarImpresorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarImpresorasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_ConsultarImp
        frm.ShowDialog()
        frm.Dispose()
        If mCveImp = "" Then
            lblImp1.Focus()
        Else
            bolExiste = True
            lblImp1.Text = mCveImp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same lookup for the second printer, which must differ from lblImp1. The check compares label
    ''' texts, so it tests against whatever lblImp1 currently shows.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_ConsultarImp
        frm.ShowDialog()
        frm.Dispose()
        If mCveImp = "" Then
            lblImp2.Focus()
        Else
            bolExiste = True
            lblImp2.Text = mCveImp
            ' On a match, the duplicate code stays in lblImp2 with an error icon, and Exit Sub
            ' returns before the cursor line at the end.
            If lblImp1.Text = lblImp2.Text Then
                Beep()
                ErrorProv.SetError(lblImp2, "Debe ser un impresor diferente.")
                Exit Sub
            Else
                ErrorProv.SetError(lblImp2, "")
            End If

        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Although the key comes from cmbPunImp, the value is read from txtPun3. Text that is not a
    ''' number becomes 0, and CInt rounds half to even, so "12.6" becomes 13 and "12.5" becomes 12.
    ''' Focus then moves to txtImp.
    ''' </summary>
    Private Sub cmbPunImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPunImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                intPun3 = CInt(txtPun3.Text)
            Catch exc As Exception
                intPun3 = 0
            End Try
            txtPun3.Text = Format(intPun3, "##0").ToString
            txtImp.Enabled = True
            txtImp.Focus()
        End If
    End Sub

    Private Sub cmbPunImp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPunImp.KeyPress
        ' Enter, Tab and Escape are swallowed here so they do not reach the box as characters;
        ' Enter is still handled in KeyDown. Digits and other control keys such as Backspace pass,
        ' and every other key is blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPor3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPor3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Enter or Down on the percentage box saves the level through Grabar_PunPor, which
            ' reads the values already in the boxes.
            Grabar_PunPor()
        End If
    End Sub

    Private Sub txtPor3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPor3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' The point and the minus sign are allowed so decimal and negative percentages can be
            ' typed. How many times they appear is not limited, so text like "1.2.3" can still
            ' reach CDec.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = ".") Or (e.KeyChar = "-") Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row, and then nothing is loaded.
    ''' Otherwise the row's key, points and percentage are copied into the edit controls, and
    ''' bolPunPor is set to True to mark that they came from an existing level.
    ''' </summary>
    Private Sub grdPunPor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunPor.Click
        Dim currentrow As Integer
        currentrow = grdPunPor.CurrentRowIndex
        If currentrow = -1 Then
        Else
            grdPunPor.Select(currentrow)
            Me.cmbPunPor.SelectedItem = davPunPor(currentrow).Item("aCve")
            txtPun3.Text = davPunPor(currentrow).Item("aPun").ToString.Trim
            txtPor3.Text = davPunPor(currentrow).Item("aPor").ToString.Trim
            ' The percentage is shown with four decimals, so "2.5" becomes "2.5000".
            txtPor3.Text = Format(CDec(txtPor3.Text), "##0.0000").ToString
            bolPunPor = True
            '▐Valor a modificar
            txtPor.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Asks to delete the level under the current row, found by its key aCve. Whether or not the
    ''' answer is Yes, the grid is redrawn through Exhibe_PunPor and the edit boxes and bolPunPor
    ''' are reset.
    ''' </summary>
    Private Sub grdPunPor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunPor.DoubleClick
        Dim currentrow As Integer
        Beep()
        currentrow = grdPunPor.CurrentRowIndex
        If currentrow = -1 Then
        Else
            grdPunPor.Select(currentrow)
            Me.cmbPunPor.SelectedItem = davPunPor(currentrow).Item("aCve")
            Try
                ' If aPor is DBNull or cannot be converted, the value falls back to 0, so the
                ' prompt and the log still work.
                decPor3 = davPunPor(currentrow).Item("aPor")
            Catch EXC As Exception
                decPor3 = 0
            End Try
            txtPor3.Text = Format(decPor3, "##0.0000").ToString
            Respuesta = MessageBox.Show("¿ Desea borrar nivel   " & cmbPunPor.SelectedItem & " ?" & Chr(13) & _
                                       Chr(13) & "Confirmar...", "Borrar nivel...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                strPunPor = "DELETE PdvPunPor WHERE PdvPunPor_Cve = " & PreparaStr(cmbPunPor.SelectedItem)
                dapPunPor.DeleteCommand = New SqlCommand(strPunPor, cnnBDPdv)
                strDatos = strPunPor
                Actualiza_datos()
                strTipo = "B"
                ' The log shows two decimals, so a level of 2.5 is recorded as "2.50", while the
                ' box shows "2.5000".
                strActividad = "Borrar nivel recompensas:  " & cmbPunPor.SelectedItem & " " & Format(decPor3, "##0.00").ToString
                Registra_seguridad()
                Beep()
            End If
            Exhibe_PunPor()
            cmbPunPor.Enabled = True
            txtPor.Enabled = True
            bolPunPor = False
            txtPun3.Text = ""
            txtPor3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unchecking chkBdCxc also unchecks chkSalVen before disabling it, so chkSalVen never stays
    ''' checked while it cannot be changed.
    ''' </summary>
    Private Sub chkBdCxc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBdCxc.CheckedChanged
        Select Case chkBdCxc.Checked
            Case False
                chkSalVen.Checked = False
                chkSalVen.Enabled = False
            Case True
                chkSalVen.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Points text that is not a number becomes 0, and a typed "-3" stays -3 and prints as "-3"
    ''' under "##0". The percentage box is then enabled and focused, so points are entered before
    ''' percentage.
    ''' </summary>
    Private Sub txtPun3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPun3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                intPun3 = CInt(txtPun3.Text)
            Catch exc As Exception
                intPun3 = 0
            End Try
            txtPun3.Text = Format(intPun3, "##0").ToString
            txtPor3.Enabled = True
            txtPor3.Focus()
        End If
    End Sub

    Private Sub txtPun3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPun3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Same filter as the percentage box: digits, control keys, point and minus sign pass,
            ' and Enter, Tab and Escape are swallowed.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = ".") Or (e.KeyChar = "-") Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

End Class
