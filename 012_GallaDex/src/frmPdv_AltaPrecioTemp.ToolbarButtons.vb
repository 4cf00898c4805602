' Handles the form's save, delete and print toolbar buttons, each working on the davPlu view shown
' in grdPlu. Saving calls Proceso_grabar and refreshes the grid with Exhibe_Plu, then puts the
' cursor back on the same row. If chkAut is checked, it then moves to the next row and loads that
' row's key. Deleting calls Proceso_Borrar, refreshes the grid and clears the fields. Printing
' copies the temporary prices into the regular price columns, opens the report dialog through
' shared fields and logs the action.
Partial Public Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        'Guarda el pres y acrualiza la grid
        Cursor.Current = Cursors.WaitCursor
        Proceso_grabar()
        Try
            ' The row position is read before Exhibe_Plu so it can be restored afterwards; if
            ' reading it fails, the first row is used.
            intCRI = grdPlu.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try

        Exhibe_Plu()
        ' A value of -1 means there is no current row, so the first row is used instead.
        If intCRI = -1 Then
            intCRI = 0
        End If
        Try
            grdPlu.UnSelect(grdPlu.CurrentRowIndex)
            grdPlu.CurrentRowIndex = intCRI
            grdPlu.Select(grdPlu.CurrentRowIndex)
        Catch ex As Exception
        End Try

        If chkAut.Checked = True Then
            ' The cursor only advances below the last row. For example, with 5 rows and intCRI =
            ' 4, this equals Count - 1, so the end-of-list message is shown instead.
            If intCRI <> davPlu.Count - 1 Then
                Try
                    grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                    grdPlu.CurrentRowIndex = intCRI + 1
                    grdPlu.Select(grdPlu.CurrentRowIndex)
                    ' Keys shorter than 5 characters also run Proceso_Cve; longer keys are only
                    ' copied into txtCve.
                    If Len(davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim) < 5 Then
                        txtCve.Text = davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                        Proceso_Cve()
                    Else
                        txtCve.Text = davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                    End If
                Catch ex As Exception
                End Try
                txtCve.Focus()
            Else
                Beep()
                MessageBox.Show("Fin de lista...", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        If bolCamSeg = True Then Asignar_VecSeg()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        'Borra el plu capturado y actualiza la grid
        Cursor.Current = Cursors.WaitCursor
        Proceso_Borrar()
        Exhibe_Plu()
        Inicializar_Campos()
        txtCve.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Imprime el modulo de plus
        Dim FrmImprimir As frmPdv_ImpReportes
        Try
            mintRep = 1
            mintTemp = 0
            modRep = 3
            mFiltro = "Precios temporales"
            ' In every row of the view, aPre1 to aPre9 are overwritten with aPrk1 to aPrk9, so the
            ' report shows the temporary prices in the regular price columns.
            For intI = 0 To davPlu.Count - 1
                davPlu(intI).Item("aPre1") = davPlu(intI).Item("aPrk1")
                davPlu(intI).Item("aPre2") = davPlu(intI).Item("aPrk2")
                davPlu(intI).Item("aPre3") = davPlu(intI).Item("aPrk3")
                davPlu(intI).Item("aPre4") = davPlu(intI).Item("aPrk4")
                davPlu(intI).Item("aPre5") = davPlu(intI).Item("aPrk5")
                davPlu(intI).Item("aPre6") = davPlu(intI).Item("aPrk6")
                davPlu(intI).Item("aPre7") = davPlu(intI).Item("aPrk7")
                davPlu(intI).Item("aPre8") = davPlu(intI).Item("aPrk8")
                davPlu(intI).Item("aPre9") = davPlu(intI).Item("aPrk9")
            Next intI
            ' All report settings are placed in these fields before the dialog opens; the dialog
            ' is created without arguments.
            modDataView = davPlu
            FrmImprimir = New frmPdv_ImpReportes()
            FrmImprimir.ShowDialog()
            FrmImprimir.Dispose()
            ' Registra_seguridad takes no arguments, so the log type and text must be set just
            ' before calling it.
            strTipo = "R"
            strActividad = "Reporte de plus - Precios temporales " & lblReg.Text
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
