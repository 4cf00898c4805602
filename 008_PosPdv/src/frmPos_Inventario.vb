' Written for 008: "inventory line" from frmPos_Cuenta: shows each PLU with its stock
' (PdvPlu_Inv), filtered by name, until "Salir".
Public Class frmPos_Inventario
    Inherits Form

    Friend WithEvents txtNombre As New TextBox
    Friend WithEvents grdInv As New DataGridView
    Friend WithEvents btnSalir As New Button
    ''' <summary>
    ''' Begins as an empty view so that a filter set after a failed load still has a view to act on.
    ''' The Load handler replaces it with the loaded table's view.
    ''' </summary>
    Private davInv As New DataView

    Public Sub New()
        Text = "Inventario"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(620, 500)
        txtNombre.SetBounds(10, 10, 490, 30)
        grdInv.SetBounds(10, 50, 600, 380)
        grdInv.ReadOnly = True : grdInv.AllowUserToAddRows = False : grdInv.RowHeadersVisible = False
        grdInv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnSalir.SetBounds(510, 440, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({txtNombre, grdInv, btnSalir})
    End Sub

    Private Sub frmPos_Inventario_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The aliases become the grid's column names. The name filter matches against aDes.
            ' Any error is swallowed and leaves the grid empty.
            Using dapInv As New SqlDataAdapter("SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes, PdvPlu_Inv AS aInv FROM PdvPlu ORDER BY PdvPlu_NomL", modstrcnnBDPdv)
                Dim datInv As New DataTable
                dapInv.Fill(datInv)
                davInv = datInv.DefaultView
                grdInv.DataSource = davInv
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        Try
            ' Single quotes are doubled and [, % and * are removed so that typed text stays inside
            ' the LIKE pattern. For example, O'Re gives aDes LIKE '%O''Re%'. An empty box gives
            ' '%%', which matches every non-null name.
            davInv.RowFilter = "aDes LIKE '%" & txtNombre.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        Close()
    End Sub

End Class
