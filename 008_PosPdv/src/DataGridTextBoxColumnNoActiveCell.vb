''' <summary>
''' Text box column for a DataGrid whose cells never enter edit mode.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Skipping the base call keeps the hosted TextBox hidden, so typed instantText is discarded.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        ' Do nothing to prevent editing
    End Sub

End Class
