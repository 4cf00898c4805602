' Written for 008: frmPos_Transferencias' designer uses it and nothing defined it. A DataGridView whose
' rows are picked and dropped one click at a time (no Ctrl key on a touch screen): a click on a row
' toggles that row's selection and keeps the others; the transfer then moves the selected rows.
Public Class SimpleMultiselectDataGridView
    Inherits DataGridView

    Public Sub New()
        MultiSelect = True
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    Protected Overrides Sub OnCellMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
        If e.Button = MouseButtons.Left AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < Rows.Count Then
            Dim bolSel As Boolean = Rows(e.RowIndex).Selected
            Dim lstSel As New List(Of Integer)
            For Each rowSel As DataGridViewRow In SelectedRows
                lstSel.Add(rowSel.Index)
            Next
            MyBase.OnCellMouseDown(e)
            For Each intRow In lstSel
                If intRow <> e.RowIndex AndAlso intRow < Rows.Count Then Rows(intRow).Selected = True
            Next
            Rows(e.RowIndex).Selected = Not bolSel
        Else
            MyBase.OnCellMouseDown(e)
        End If
    End Sub

End Class
