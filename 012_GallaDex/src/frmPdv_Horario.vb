''' <summary>
''' Horarios (AltaEmpleados' "Horarios"; the caller sets nothing before and reads nothing after): the
''' employees' clock-in and clock-out records (vwEys: entry and exit date, time and terminal) between two
''' dates, narrowed by the employee typed (key or name). Written from its caller and the view it reads.
''' </summary>
Public Class frmPdv_Horario
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpIni As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
    Friend WithEvents dtpFin As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
    Friend WithEvents txtEmp As New TextBox
    Friend WithEvents grdEys As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}
    Friend lblReg As New Label
    ''' <summary>
    ''' Replaced on every query; Filtrar applies to whichever view is current.
    ''' </summary>
    Private davEys As New DataView

    Public Sub New()
        Text = "Horarios de empleados"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(760, 480)
        ' The default range is the last 7 days through today.
        dtpIni.Value = Today.AddDays(-7) : dtpFin.Value = Today
        Controls.Add(New Label With {.Text = "Del", .Left = 10, .Top = 15, .Width = 30})
        dtpIni.SetBounds(45, 12, 110, 22)
        Controls.Add(New Label With {.Text = "al", .Left = 165, .Top = 15, .Width = 25})
        dtpFin.SetBounds(195, 12, 110, 22)
        Controls.Add(New Label With {.Text = "Empleado", .Left = 320, .Top = 15, .Width = 70})
        txtEmp.SetBounds(395, 12, 200, 22)
        lblReg.SetBounds(610, 15, 140, 22)
        grdEys.SetBounds(10, 45, 740, 370)
        btnCerrar.SetBounds(650, 425, 100, 45)
        Controls.AddRange({dtpIni, dtpFin, txtEmp, lblReg, grdEys, btnCerrar})
        CancelButton = btnCerrar
    End Sub

    Private Sub frmPdv_Horario_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Exhibe_Horarios()
    End Sub

    Private Sub Fechas_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpIni.ValueChanged, dtpFin.ValueChanged
        ' Values set in the constructor raise ValueChanged before the form exists; Load runs the
        ' first query instead.
        If IsHandleCreated Then Exhibe_Horarios()
    End Sub

    ''' <summary>The records whose entry date lies between the two dates.</summary>
    Friend Sub Exhibe_Horarios()
        Dim dat As New DataTable
        Using cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                Using dap As New SqlDataAdapter("SELECT aCve, aNomL, aFecE, aHorE, aPosE, aFecS, aHorS, aPosS FROM vwEys WHERE aFecE >= @Ini AND aFecE < @Fin ORDER BY aCve, aFecE", cnnBD)
                    dap.SelectCommand.Parameters.AddWithValue("@Ini", dtpIni.Value.Date)
                    ' The end bound is the day after dtpFin, compared with "<", so the whole last
                    ' day counts: from the 1st to the 7th queries from the 1st at 00:00 up to, but
                    ' not including, the 8th at 00:00.
                    dap.SelectCommand.Parameters.AddWithValue("@Fin", dtpFin.Value.Date.AddDays(1))
                    dap.Fill(dat)
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
        ' After an error dat is empty, so the grid clears.
        davEys = dat.DefaultView
        ' Reapplies the typed employee filter, so changing the dates keeps it.
        Filtrar()
        grdEys.DataSource = davEys
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEmp.TextChanged
        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim strEmp = Replace(txtEmp.Text.Trim, "'", "''")
        Try
            ' Matches a key or a name containing the text. Only quotes are escaped, so a filter
            ' that fails to parse is ignored and the previous one stays.
            davEys.RowFilter = If(strEmp = "", "", "aCve LIKE '%" & strEmp & "%' OR aNomL LIKE '%" & strEmp & "%'")
        Catch ex As Exception
        End Try
        ' The count is taken after filtering.
        lblReg.Text = davEys.Count.ToString & " registros"
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
