' Handles the item form's toolbar, logo and day-filter events. Each combo button click opens one
' of several modal combo editors, picked by checkbox state. Other buttons open platform, routing,
' group and report dialogs, and a logo click runs a password-gated CSV import of items. The combo
' editors share data with this form through mDesCmb, mForCmb and mTip: these are set before each
' dialog opens, and mForCmb is copied back into the long name afterwards. The day filter builds a
' query in strPlu that Exhibe_Plu2 then runs, so strPlu must be set before that call.
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in a fixed order and only the first match opens a dialog, so chkCmbMacCan
    ''' wins over chkCmbMac, and both win over chkMacPaq. If nothing matches, the click does
    ''' nothing; for example, chkCmbCub and chkPromo50 checked with chkCmbCubPro unchecked fits none
    ''' of the three chkCmbCub cases.
    ''' </summary>
    Private Sub ComboToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboToolStripButton1.Click
        If chkCmbMacCan.Checked Then
            Cursor.Current = Cursors.WaitCursor
            ' The editor gets the key, two blanks and the trimmed short name. For key "1001" and
            ' short name "Cafe", mDesCmb is "1001  Cafe".
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim frmPdv_AltaCmb As New frmPdv_AltaCmbMacCan
            frmPdv_AltaCmb.ShowDialog()
            frmPdv_AltaCmb.Dispose()
            Cursor.Current = Cursors.Default
            ' Whatever mForCmb holds once the dialog closes replaces the long name. If it is
            ' unchanged, the text box just loses its leading and trailing blanks.
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        If chkCmbMac.Checked Then
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim frmPdv_AltaCmb As New frmPdv_AltaCmbMac
            frmPdv_AltaCmb.ShowDialog()
            frmPdv_AltaCmb.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        ' chkMacPaq and a key starting with "88" open the same editor, told apart only by mTip (1
        ' or 0). Because chkMacPaq is tested first, an "88" key with that box checked gets mTip 1.
        If chkMacPaq.Checked Then
            mTip = 1
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim fmrPdvAltaCmbMacPaq As New frmPdv_AltaCmbMacPaq
            fmrPdvAltaCmbMacPaq.ShowDialog()
            fmrPdvAltaCmbMacPaq.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        If Mid(txtCve.Text, 1, 2) = "88" Then
            mTip = 0
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim fmrPdvAltaCmbMacPaq As New frmPdv_AltaCmbMacPaq
            fmrPdvAltaCmbMacPaq.ShowDialog()
            fmrPdvAltaCmbMacPaq.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        If chkCmbCub.Checked And Not chkCmbCubPro.Checked And Not chkPromo50.Checked Then
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim frmPdv_AltaCmb As New frmPdv_AltaCmbCub
            frmPdv_AltaCmb.ShowDialog()
            frmPdv_AltaCmb.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        If chkCmbCub.Checked And chkCmbCubPro.Checked And Not chkPromo50.Checked Then
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim frmPdv_AltaCmb As New frmPdv_AltaCmbCubPro
            frmPdv_AltaCmb.ShowDialog()
            frmPdv_AltaCmb.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
        If chkCmbCub.Checked And chkCmbCubPro.Checked And chkPromo50.Checked Then
            Cursor.Current = Cursors.WaitCursor
            mDesCmb = txtCve.Text + "  " + txtNomC.Text.Trim
            Try
                mForCmb = txtNomL.Text.Trim
            Catch ex As Exception
                mForCmb = ""
            End Try

            Dim frmPdv_AltaCmb As New frmPdv_AltaCmbCubProDsc
            frmPdv_AltaCmb.ShowDialog()
            frmPdv_AltaCmb.Dispose()
            Cursor.Current = Cursors.Default
            txtNomL.Text = mForCmb
            Exit Sub
        End If
    End Sub

    Private Sub SustituirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SustituirToolStripButton1.Click
        ' Each click flips GroupBox10 between enabled and disabled.
        If Not GroupBox10.Enabled Then
            GroupBox10.Enabled = True
        Else
            GroupBox10.Enabled = False
        End If
    End Sub

    Private Sub PlataformaToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlataformaToolStripButton2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_Plataformas As New frmPdv_Plataformas
        frmPdv_Plataformas.ShowDialog()
        frmPdv_Plataformas.Dispose()
        ' The grid is reloaded after the dialog so any changes it made are shown.
        Exhibe_Plu()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EnrutarStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrutarStripButton3.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_PluEnrutamiento As New frmPdv_AltaEnrutamiento
        frmPdv_PluEnrutamiento.ShowDialog()
        frmPdv_PluEnrutamiento.Dispose()
        Exhibe_Plu()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicLogo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        'PASSWORD
        strPsw = InputBox("Para uso exclusivo de Norvex...", "Clave de acceso...")
        ' A wrong answer beeps, shows an error and stops before any file is picked.
        If strPsw <> ((Now.Year + Now.Month) + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs                        'Directorio default "" para abrir el cuadro de dialogo
        opfExplorador.Filter = "csv files (*.csv)|*.csv|All files (*.csv)|*.csv"  'Filtro de archivos de texto
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then  '*si se eligio un archivo
            Try
                ' The stream is opened only to prove the file can be read. A file held open
                ' elsewhere throws and ends the import here.
                stmRuta = opfExplorador.OpenFile                            '***abre el archivo en el objeto Stream
            Catch ex As Exception
                Beep()
                MessageBox.Show("El archivo " + opfExplorador.FileName.Trim + " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            If Not stmRuta Is Nothing Then                                  '***si ya se abrio el archivo en el objeto Stream
                ' Only the path is kept in strTxt. The stream is closed at once, before counting
                ' and importing.
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()
                Cursor.Current = Cursors.WaitCursor
                Calcular_registros()
                Cursor.Current = Cursors.Default
                ' The confirmation reports intKont as the total number of items in the file.
                ' Answering No leaves the database untouched.
                Respuesta = MessageBox.Show("Desea dar de alta los plus que contiene el archivo " + Chr(13) + (strTxt) + " ?" + Chr(13) + "Total: " + intKont.ToString + " Plus" + Chr(13) + Chr(13) + "PROCESO: " + Chr(13) + "     Alta de nuevos PLUS. " + Chr(13) + "     Actualización de PLUS existentes. " + Chr(13) + Chr(13) + "Confirmar...", "Alta de PLUS...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = MsgBoxResult.Yes Then
                    Registrar_Plus()
                    Exhibe_Plu()
                    ' A nonzero intErr switches the final message to the error count and opens the
                    ' error list. Otherwise the number of new items in intAlt is reported.
                    If intErr > 0 Then
                        Beep()
                        MessageBox.Show("Se detectaron " + intErr.ToString + " registros con error. " + Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exhibe_Errores()
                    Else
                        Beep()
                        MessageBox.Show("Fueron registradas " + intAlt.ToString + " altas de plus. " + Chr(13), "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub GrupoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrupoToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv_Grupos As New frmPdv_GruposPlu
        frmPdv_Grupos.ShowDialog()
        frmPdv_Grupos.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkNoHoy_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoHoy.CheckedChanged
        Verificar_ChkNoHoy()
    End Sub

    Private Sub Verificar_ChkNoHoy()
        Try
            ' strVecSem takes 7 characters of the current row's aVec from position 11. If there is
            ' no current row, it becomes "0000000".
            strVecSem = (Mid(davPlu(grdPlu.CurrentRowIndex)("aVec"), 11, 7))
        Catch ex As Exception
            strVecSem = "0000000"
        End Try
        ' DayOfWeek runs from 0 for Sunday to 6 for Saturday, and each maps to a position from 11
        ' to 17 in aVec. For a Wednesday (3), intDia becomes 14.
        intDia = CInt(Today.DayOfWeek)
        Select Case intDia
            Case 0
                intDia = 11
            Case 1
                intDia = 12
            Case 2
                intDia = 13
            Case 3
                intDia = 14
            Case 4
                intDia = 15
            Case 5
                intDia = 16
            Case 6
                intDia = 17
        End Select

        If chkNoHoy.Checked Then
            ' SQL SUBSTRING is 1-based like Mid, so on a Wednesday only rows whose 14th aVec
            ' character is "1" are listed. Unchecking the box reloads the full list through
            ' Exhibe_Plu.
            strPlu = "SELECT * FROM vwPlu WHERE SUBSTRING(aVec, " + CStr(intDia) + ", 1) = " + PreparaStr("1")

            Exhibe_Plu2()
        Else
            Exhibe_Plu()
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever query is in strPlu, so the caller must build it first. The Finally disposes
    ''' cnnBDPlu, which therefore gets its connection string set again on each call.
    ''' </summary>
    Private Sub Exhibe_Plu2()                                                             'Subrutina para exhibir los plus en el DataGrid
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)    '***asigna comando SELECT al adaptador
            dasPlu = New DataSet                                                '***instancia un nuevo objeto DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu IsNot Nothing Then                                        '***si el dataset contiene valor
                davPlu = New DataView                                           '***instancia un nuevo objeto DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView                    '***asigna la vista por default al DataView
                grdPlu.DataSource = davPlu                                        '***asigna el DataView al DataGrid
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' The label shows the number of rows in the view just bound to the grid.
        lblReg.Text = davPlu.Count.ToString
        Reasignar_NombreLargo()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The report's inputs are set before its dialog is shown. mFiltro stays empty unless
            ' chkNoHoy is checked, in which case it carries that box's caption.
            mintRep = 1
            mintTemp = 0
            modRep = "3"
            mFiltro = ""
            If chkNoHoy.Checked Then mFiltro = chkNoHoy.Text
            ' The report uses the grid's current view, so a day filter applied by Exhibe_Plu2
            ' carries into it.
            modDataView = davPlu
            Dim frmreportes As New frmPdv_ImpReportes
            frmreportes.ShowDialog()
            frmreportes.Dispose()

            ' The report is logged as type "R" with the row count and filter caption once the
            ' dialog closes. Any exception before that skips the log and shows the message.
            strTipo = "R"
            strActividad = "Reporte de plus  " + lblReg.Text + "  " + chkNoHoy.Text

            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
End Class
