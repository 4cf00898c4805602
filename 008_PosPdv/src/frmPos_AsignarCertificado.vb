' Written for 008: opened from frmPos_Certificado's "btnPer" button: lists the gift
' certificates (CerCer) to look one up; a click leaves its key in mNumCert, "Salir" closes.
Public Class frmPos_AsignarCertificado
    Inherits Form

    ''' <summary>
    ''' Read-only, with no new-row line and no row headers, so every row in the grid is a real
    ''' CerCer record whose key the click handler can read.
    ''' </summary>
    Friend WithEvents grdCer As New DataGridView
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Certificados"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(620, 460)
        grdCer.SetBounds(10, 10, 600, 380)
        grdCer.ReadOnly = True : grdCer.AllowUserToAddRows = False : grdCer.RowHeadersVisible = False
        grdCer.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        btnSalir.SetBounds(510, 400, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({grdCer, btnSalir})
    End Sub

    Private Sub frmPos_AsignarCertificado_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Every CerCer column is shown, in key order. CerCer_Cve must be among them because
            ' the click handler reads it by name. A failed query is swallowed and leaves the grid
            ' empty.
            Using dapCer As New SqlDataAdapter("SELECT * FROM CerCer ORDER BY CerCer_Cve", modstrcnnBDPdv)
                Dim datCer As New DataTable
                dapCer.Fill(datCer)
                grdCer.DataSource = datCer
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdCer_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdCer.CellClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' mNumCert is the only result passed back. Closing with Salir leaves it as it was.
        mNumCert = grdCer.Rows(e.RowIndex).Cells("CerCer_Cve").Value.ToString.Trim
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        Close()
    End Sub

End Class
