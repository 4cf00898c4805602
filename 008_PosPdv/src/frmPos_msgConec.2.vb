''' <summary>
''' Shows the form modelessly with a status message, repainted before returning.
''' </summary>
Public Class frmPos_msgConec
    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        Me.Show()
        ' Processes pending window messages so the new label text paints immediately.
        Application.DoEvents()
    End Sub
End Class
