' Written for 008: the points-card look-up of frmPos_Puntos: lists the cards (VipCli), a click
' leaves the card key in mTarjPun; "Salir" leaves it empty.
Public Class frmPos_ConsultarTarPun
    Inherits Form

    Friend WithEvents txtCve As New TextBox
    Friend WithEvents grdTar As New DataGridView
    Friend WithEvents btnSalir As New Button
    ''' <summary>
    ''' Starts empty so that the filter cannot fail before the load. The load replaces it with the
    ''' view bound to the grid.
    ''' </summary>
    Private davTar As New DataView

    Public Sub New()
        Text = "Consulta de tarjetas de puntos"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(620, 500)
        txtCve.SetBounds(10, 10, 490, 30)
        grdTar.SetBounds(10, 50, 600, 380)
        grdTar.ReadOnly = True : grdTar.AllowUserToAddRows = False : grdTar.RowHeadersVisible = False
        grdTar.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        btnSalir.SetBounds(510, 440, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({txtCve, grdTar, btnSalir})
    End Sub

    Private Sub frmPos_ConsultarTarPun_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without a pick returns no card.
        mTarjPun = ""
        Try
            ' Every VipCli column is shown. The filter and the pick rely only on the VipCli_Cve
            ' column, ordered by it. A load failure leaves the grid empty.
            Using dapTar As New SqlDataAdapter("SELECT * FROM VipCli ORDER BY VipCli_Cve", modstrcnnBDPdv)
                Dim datTar As New DataTable
                dapTar.Fill(datTar)
                davTar = datTar.DefaultView
                grdTar.DataSource = davTar
            End Using
        Catch ex As Exception
        End Try
        ActiveControl = txtCve
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCve.TextChanged
        Try
            ' A substring match on the card key, with quotes doubled and [, % and * dropped. For
            ' example, typing "12" keeps every key containing 12 anywhere.
            davTar.RowFilter = "VipCli_Cve LIKE '%" & txtCve.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdTar_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdTar.CellClick
        ' A click on the header row is ignored.
        If e.RowIndex < 0 Then Exit Sub
        mTarjPun = grdTar.Rows(e.RowIndex).Cells("VipCli_Cve").Value.ToString.Trim
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        ' Salir returns no card.
        mTarjPun = ""
        Close()
    End Sub

End Class
