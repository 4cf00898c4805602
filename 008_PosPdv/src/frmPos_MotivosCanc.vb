' Written for 008: the cancellation-reason dialog the order screens open before voiding a
' line or an account. It lists the reasons (vwMca: aCve, aDes); picking one leaves its code in mMotCanc
' (written to PdvCdx_Mca) with mBtnSalir = 0; "Salir" leaves mBtnSalir = 1 and the caller stops.
Public Class frmPos_MotivosCanc
    Inherits Form

    Friend WithEvents grdMca As New DataGridView
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Motivo de cancelación"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(520, 420)
        grdMca.SetBounds(10, 10, 500, 340)
        grdMca.ReadOnly = True : grdMca.AllowUserToAddRows = False
        grdMca.SelectionMode = DataGridViewSelectionMode.FullRowSelect : grdMca.RowHeadersVisible = False
        grdMca.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnSalir.SetBounds(410, 360, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({grdMca, btnSalir})
    End Sub

    Private Sub frmPos_MotivosCanc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mBtnSalir = 1
        Try
            Using dapMca As New SqlDataAdapter("SELECT aCve, aDes FROM vwMca ORDER BY aCve", modstrcnnBDPdv)
                Dim datMca As New DataTable
                dapMca.Fill(datMca)
                grdMca.DataSource = datMca
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdMca_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdMca.CellClick
        If e.RowIndex < 0 Then Exit Sub
        mMotCanc = grdMca.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim
        mBtnSalir = 0
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mBtnSalir = 1
        Close()
    End Sub

End Class
