' Written for 008: the PLU look-up the order screen, the cashier screen and "more
' options" open. It lists the PLUs (PdvPlu: code, long name, price), filtered by the text keyed; a click
' leaves the code in mPlu (mBtnSalir = 0); "Salir" leaves mPlu empty and mBtnSalir = 1.
Public Class frmPos_ConsultarPlu
    Inherits Form

    Friend WithEvents txtNombre As New TextBox
    Friend WithEvents grdPlu As New DataGridView
    Friend WithEvents btnSalir As New Button
    Protected davPlu As New DataView

    Public Sub New()
        Text = "Consulta de PLUs"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(620, 500)
        txtNombre.SetBounds(10, 10, 490, 30)
        grdPlu.SetBounds(10, 50, 600, 380)
        grdPlu.ReadOnly = True : grdPlu.AllowUserToAddRows = False : grdPlu.RowHeadersVisible = False
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnSalir.SetBounds(510, 440, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({txtNombre, grdPlu, btnSalir})
    End Sub

    ''' <summary>The list's query: aCve and aDes are the code and the name the filter and the pick use.</summary>
    Protected Overridable Function Consulta() As String
        Return "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes, PdvPlu_Pre1 AS aPre FROM PdvPlu ORDER BY PdvPlu_NomL"
    End Function

    Private Sub frmPos_ConsultarPlu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mBtnSalir = 1
        Try
            Using dapPlu As New SqlDataAdapter(Consulta(), modstrcnnBDPdv)
                Dim datPlu As New DataTable
                dapPlu.Fill(datPlu)
                davPlu = datPlu.DefaultView
                grdPlu.DataSource = davPlu
            End Using
        Catch ex As Exception
        End Try
        ActiveControl = txtNombre
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        Try
            davPlu.RowFilter = "aDes LIKE '%" & txtNombre.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "%'"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPlu.CellClick
        If e.RowIndex < 0 Then Exit Sub
        mPlu = grdPlu.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim
        mBtnSalir = 0
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mPlu = ""
        mBtnSalir = 1
        Close()
    End Sub

End Class
