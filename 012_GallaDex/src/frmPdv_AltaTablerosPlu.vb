''' <summary>
''' Asignar plus en tableros (menu Altas and AltaPlu's "Plus", which reloads its list afterwards): the buttons
''' of board txtTab (PdvTbc, the 100 rows AltaTableros creates) are listed; a PLU put on button txtBtn takes
''' the button (PdvTbc_Plu) with its short name as text, an empty PLU frees it. Written from its callers and
''' its sibling screens.
''' </summary>
Public Class frmPdv_AltaTablerosPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Board and button take three characters and the PLU five. txtTab_TextChanged waits for the
    ''' full three, and Asignar_Plu pads the button to three.
    ''' </summary>
    Friend WithEvents txtTab As New TextBox With {.MaxLength = 3}
    Friend WithEvents txtBtn As New TextBox With {.MaxLength = 3}
    Friend WithEvents txtPlu As New TextBox With {.MaxLength = 5}
    Friend WithEvents grdTbc As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Friend WithEvents btnAsignar As New Button With {.Text = "Asignar"}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}
    Friend ErrorProv As New ErrorProvider
    ''' <summary>
    ''' The view is replaced on every load by Exhibe_Botones. The grid is bound to it, and
    ''' grdTbc_Click reads the selected row back as a DataRowView.
    ''' </summary>
    Private davTbc As New DataView

    Public Sub New()
        Text = "Asignar plus en tableros"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(620, 480)
        Dim x = 10
        ' Each label and box pair sits 135 px right of the previous one: Tablero at x 10, Botón at
        ' 145, Plu at 280. Each box starts 58 px right of its label.
        For Each par In {New KeyValuePair(Of String, TextBox)("Tablero", txtTab), New KeyValuePair(Of String, TextBox)("Botón", txtBtn), New KeyValuePair(Of String, TextBox)("Plu", txtPlu)}
            Controls.Add(New Label With {.Text = par.Key, .Left = x, .Top = 15, .Width = 55})
            par.Value.SetBounds(x + 58, 12, 60, 22)
            Controls.Add(par.Value)
            x += 135
        Next
        btnAsignar.SetBounds(420, 8, 90, 30)
        grdTbc.SetBounds(10, 45, 600, 370)
        btnCerrar.SetBounds(510, 425, 100, 45)
        Controls.AddRange({btnAsignar, grdTbc, btnCerrar})
        CancelButton = btnCerrar
    End Sub

    Private Sub txtTab_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTab.TextChanged
        ' The listing loads only when the third character is typed: "1" and "12" do nothing, "012"
        ' loads. Shorter board numbers must be keyed with leading zeros.
        If Len(txtTab.Text) = txtTab.MaxLength Then Exhibe_Botones()
    End Sub

    ''' <summary>The buttons of the board with their PLUs (vwTbc).</summary>
    Friend Sub Exhibe_Botones()
        ' The grid is rebound to dat even after a failed query, so an error leaves it showing
        ' whatever rows were filled, usually none.
        Dim dat As New DataTable
        Using cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                Using dap As New SqlDataAdapter("SELECT aBtn, aPlu, aTxt, aNomL FROM vwTbc WHERE aTab = @Tab ORDER BY aBtn", cnnBD)
                    dap.SelectCommand.Parameters.AddWithValue("@Tab", txtTab.Text.Trim)
                    dap.Fill(dat)
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
        davTbc = dat.DefaultView
        grdTbc.DataSource = davTbc
    End Sub

    Private Sub grdTbc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grdTbc.Click
        ' A click copies the row's button and current PLU into the boxes, so the user only edits
        ' the PLU and presses Asignar.
        If grdTbc.CurrentRow Is Nothing Then Exit Sub
        Dim drv = CType(grdTbc.CurrentRow.DataBoundItem, DataRowView)
        txtBtn.Text = drv("aBtn").ToString.Trim
        txtPlu.Text = drv("aPlu").ToString.Trim
    End Sub

    Private Sub btnAsignar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAsignar.Click
        Asignar_Plu()
    End Sub

    ''' <summary>Puts txtPlu on button txtBtn of board txtTab; refuses a button or PLU that does not exist.</summary>
    Friend Sub Asignar_Plu()
        ' The button number is padded to three digits to match PdvTbc_Btn: "7" becomes "007", "12"
        ' becomes "012".
        Dim strBtn = StrDup(Math.Max(0, 3 - Len(txtBtn.Text.Trim)), "0") & txtBtn.Text.Trim
        Dim strPlu = txtPlu.Text.Trim
        ErrorProv.SetError(txtBtn, "") : ErrorProv.SetError(txtPlu, "")
        Using cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                ' With an empty PLU this stays DBNull, so both PdvTbc_Plu and PdvTbc_Txt are
                ' written as NULL and the button is freed.
                Dim strTxt As Object = DBNull.Value
                If strPlu <> "" Then
                    Using cmd As New SqlCommand("SELECT PdvPlu_NomC FROM PdvPlu WHERE PdvPlu_Cve = @Plu", cnnBD)
                        cmd.Parameters.AddWithValue("@Plu", strPlu)
                        ' ExecuteScalar gives Nothing when no PLU row matches. A PLU whose short
                        ' name is NULL gives DBNull, which passes and leaves the text NULL.
                        strTxt = cmd.ExecuteScalar
                    End Using
                    ' Exit Sub here, and after the zero-rows check, skips the reload at the end,
                    ' so the grid keeps its previous contents while the error mark is shown.
                    If strTxt Is Nothing Then
                        Beep() : ErrorProv.SetError(txtPlu, "No existe el plu") : Exit Sub
                    End If
                End If
                Using cmd As New SqlCommand("UPDATE PdvTbc SET PdvTbc_Plu = @Plu, PdvTbc_Txt = @Txt WHERE PdvTbc_Tab = @Tab AND PdvTbc_Btn = @Btn", cnnBD)
                    cmd.Parameters.AddWithValue("@Plu", If(strPlu = "", CObj(DBNull.Value), strPlu))
                    cmd.Parameters.AddWithValue("@Txt", If(strTxt Is DBNull.Value, strTxt, CStr(strTxt).Trim))
                    cmd.Parameters.AddWithValue("@Tab", txtTab.Text.Trim)
                    cmd.Parameters.AddWithValue("@Btn", strBtn)
                    ' Zero rows affected means the board has no such button; nothing was changed.
                    If cmd.ExecuteNonQuery() = 0 Then
                        Beep() : ErrorProv.SetError(txtBtn, "No existe el botón en el tablero") : Exit Sub
                    End If
                End Using
                ' The log entry is written only after the UPDATE touched a row.
                strTipo = "M"
                strActividad = "Asignar plu en tablero:  " & txtTab.Text.Trim & " " & strBtn & " " & strPlu
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
        ' The list is reloaded after a successful assignment or after an exception, so the grid
        ' shows the board as stored.
        Exhibe_Botones()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
