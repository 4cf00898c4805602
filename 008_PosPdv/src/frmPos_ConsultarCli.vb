' Written for 008 (012 has frmPdv_ConsultarCli): the customer look-up. mTipCli 1 lists the
' phone customers (10-digit keys), 2 the credit customers (5-digit keys), as frmPos_ConsultarMasPedido
' does; a click leaves the key in mCli and mCveCli and the name in mNomCli; "Salir" leaves them empty.
Public Class frmPos_ConsultarCli
    Inherits Form

    Friend WithEvents txtNombre As New TextBox
    Friend WithEvents grdCli As New DataGridView
    Friend WithEvents btnSalir As New Button
    ''' <summary>
    ''' Starts as an empty view so that typing before the load completes cannot fail. The load
    ''' replaces it with the view bound to the grid.
    ''' </summary>
    Private davCli As New DataView

    Public Sub New()
        Text = "Consulta de clientes"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(620, 500)
        txtNombre.SetBounds(10, 10, 490, 30)
        grdCli.SetBounds(10, 50, 600, 380)
        grdCli.ReadOnly = True : grdCli.AllowUserToAddRows = False : grdCli.RowHeadersVisible = False
        grdCli.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCli.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnSalir.SetBounds(510, 440, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({txtNombre, grdCli, btnSalir})
    End Sub

    Private Sub frmPos_ConsultarCli_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without a pick hands back empty values.
        mCli = "" : mCveCli = "" : mNomCli = ""
        Dim strCli As String = "SELECT PdvCli_Cve AS aCve, PdvCli_Nom AS aNom FROM PdvCli"
        ' mTipCli 1 lists 10-character keys and 2 lists 5-character keys. Any other value adds no
        ' WHERE clause, so every customer is listed.
        Select Case mTipCli
            Case 1 : strCli &= " WHERE LEN(PdvCli_Cve) = 10"
            Case 2 : strCli &= " WHERE LEN(PdvCli_Cve) = 5"
        End Select
        Try
            ' A load failure is swallowed and leaves the grid empty.
            Using dapCli As New SqlDataAdapter(strCli & " ORDER BY PdvCli_Nom", modstrcnnBDPdv)
                Dim datCli As New DataTable
                dapCli.Fill(datCli)
                davCli = datCli.DefaultView
                grdCli.DataSource = davCli
            End Using
        Catch ex As Exception
        End Try
        ActiveControl = txtNombre
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        Try
            ' A substring match on the name. Single quotes are doubled and [, % and * are dropped
            ' because they are special in DataView LIKE. For example, "O'Ro" becomes aNom LIKE
            ' '%O''Ro%'.
            davCli.RowFilter = "aNom LIKE '%" & txtNombre.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdCli_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdCli.CellClick
        ' A click on the header row (index -1) is ignored.
        If e.RowIndex < 0 Then Exit Sub
        mCli = grdCli.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim
        ' The key is handed back in both mCli and mCveCli, so either caller convention finds it.
        mCveCli = mCli
        mNomCli = grdCli.Rows(e.RowIndex).Cells("aNom").Value.ToString.Trim
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mCli = "" : mCveCli = "" : mNomCli = ""
        Close()
    End Sub

End Class
