' A text box column for the older DataGrid whose Edit override is empty, so selecting its cells
' never opens an editing box.
Imports System.Windows.Forms
Imports System.Drawing

Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overrides Sub Edit(ByVal source As _
       CurrencyManager, ByVal rowNum As Integer, _
       ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, _
       ByVal instantText As String, ByVal cellIsVisible As Boolean)

    End Sub
End Class
