''' <summary>
''' Baja múltiple de plus (menu Altas and AltaMulPlu's "Cortar"): the PLUs from txtIni to txtFin are listed
''' (vwPlu) and, once confirmed, removed from PdvPlu as AltaPlu's Proceso_Borrar removes one. Written from its
''' callers (they set nothing before and read nothing after) and its sibling screens.
''' </summary>
Public Class frmPdv_BajaMultPlus
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtIni As New TextBox With {.MaxLength = 5}
    Friend WithEvents txtFin As New TextBox With {.MaxLength = 5}
    Friend WithEvents grdPlu As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False}
    Friend WithEvents btnBorrar As New Button With {.Text = "Borrar"}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}
    Friend lblReg As New Label
    Private davPlu As New DataView

    Public Sub New()
        Text = "Baja múltiple de plus"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(620, 470)
        Controls.Add(New Label With {.Text = "Del plu", .Left = 10, .Top = 15, .Width = 60})
        txtIni.SetBounds(75, 12, 70, 22)
        Controls.Add(New Label With {.Text = "al plu", .Left = 160, .Top = 15, .Width = 50})
        txtFin.SetBounds(215, 12, 70, 22)
        lblReg.SetBounds(300, 15, 300, 22)
        grdPlu.SetBounds(10, 45, 600, 360)
        btnBorrar.SetBounds(400, 415, 100, 45) : btnCerrar.SetBounds(510, 415, 100, 45)
        Controls.AddRange({txtIni, txtFin, lblReg, grdPlu, btnBorrar, btnCerrar})
        ' Esc presses btnCerrar, whose handler closes the form.
        CancelButton = btnCerrar
    End Sub

    ''' <summary>
    ''' Every keystroke in either box reruns the query, so the grid and the Borrar button always
    ''' follow the current range.
    ''' </summary>
    Private Sub Rango_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtIni.TextChanged, txtFin.TextChanged
        Exhibe_Plus()
    End Sub

    ''' <summary>The PLUs of the range in the grid (none while either end is empty).</summary>
    Friend Sub Exhibe_Plus()
        ' Stays empty while either end is blank. The count then reads 0 and Borrar is disabled.
        Dim dat As New DataTable
        If txtIni.Text.Trim <> "" AndAlso txtFin.Text.Trim <> "" Then
            Using cnnBD As New SqlConnection(modstrcnnBDPdv)
                Try
                    Using dap As New SqlDataAdapter("SELECT aCve, aNomL, aNomC, aPre1 FROM vwPlu WHERE aCve >= @Ini AND aCve <= @Fin ORDER BY aCve", cnnBD)
                        dap.SelectCommand.Parameters.AddWithValue("@Ini", txtIni.Text.Trim)
                        dap.SelectCommand.Parameters.AddWithValue("@Fin", txtFin.Text.Trim)
                        dap.Fill(dat)
                    End Using
                Catch ex As Exception
                    ' The error is only shown. The method still rebinds the grid to whatever the
                    ' table holds.
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End If
        ' davPlu keeps this listing, and Borrar_Plus deletes exactly these rows without querying
        ' the range again.
        davPlu = dat.DefaultView
        grdPlu.DataSource = davPlu
        lblReg.Text = davPlu.Count.ToString & " plus"
        btnBorrar.Enabled = davPlu.Count > 0
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBorrar.Click
        Beep()
        ' No is the default button, so Enter alone never deletes.
        If MessageBox.Show("¿ Desea borrar los " & davPlu.Count.ToString & " plus del " & txtIni.Text.Trim & " al " & txtFin.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...",
                           "Baja múltiple de plus...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Borrar_Plus()
        End If
    End Sub

    ''' <summary>Removes the listed PLUs from PdvPlu and logs the removal.</summary>
    Friend Sub Borrar_Plus()
        Dim intBor As Integer
        Using cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                ' The deletes touch only the database, not the DataTable behind davPlu, so the
                ' loop walks a list that does not change under it.
                For Each drv As DataRowView In davPlu
                    Using cmd As New SqlCommand("DELETE PdvPlu WHERE PdvPlu_Cve = @Cve", cnnBD)
                        cmd.Parameters.AddWithValue("@Cve", drv("aCve").ToString.Trim)
                        ' ExecuteNonQuery returns the rows removed, so a code already gone adds 0.
                        ' For example, 10 listed with 2 deleted elsewhere gives intBor = 8.
                        intBor += cmd.ExecuteNonQuery()
                    End Using
                Next
            Catch ex As Exception
                ' An error stops the loop, and there is no transaction. Rows deleted before it
                ' stay deleted and are counted in intBor.
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
        ' The log entry is written even after an error, with the partial count.
        strTipo = "B"
        strActividad = "Baja múltiple de plus:  " & intBor.ToString & " del " & txtIni.Text.Trim & " al " & txtFin.Text.Trim
        Registra_seguridad()
        ' Relists the same range, which now shows only the PLUs that were not removed.
        Exhibe_Plus()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
