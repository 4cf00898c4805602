' Written for 008: the payment-form look-up of frmPos_CuentasCerradas ("change payment
' form"): the payment PLUs (codes starting with 9, the payment families), a click leaves the code in
' mPlu and the name in mNomPlu, which the change writes with the code; "Salir" leaves mPlu empty.
Public Class frmPos_ConsultarFormasPago
    Inherits frmPos_ConsultarPlu

    Protected Overrides Function Consulta() As String
        Return "SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aDes FROM PdvPlu WHERE PdvPlu_Cve LIKE '9%' ORDER BY PdvPlu_Cve"
    End Function

    Private Sub grdPlu_CellClickNom(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPlu.CellClick
        If e.RowIndex < 0 Then Exit Sub
        mNomPlu = grdPlu.Rows(e.RowIndex).Cells("aDes").Value.ToString.Trim
    End Sub

End Class
