''' <summary>
''' 012's own text box column for a DataGrid whose cells never enter edit mode (008 and 013 each hold
''' theirs the same way); the designers name it as GallaDex.DataGridTextBoxColumnNoActiveCell.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        ' Do nothing to prevent editing
    End Sub

End Class
