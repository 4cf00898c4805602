' Written for 008: a small "sending" box its callers show with Show("text") while they mail
' a report, and Hide() afterwards (as frmPos_MsgConec.Show(text) does).
Public Class frmPos_Enviando
    Inherits Form

    Friend WithEvents lblStatus As New Label

    Public Sub New()
        Text = "Status"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.Fixed3D
        ControlBox = False
        ClientSize = New Size(320, 100)
        lblStatus.SetBounds(10, 30, 300, 40)
        lblStatus.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblStatus)
    End Sub

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        Application.DoEvents()
    End Sub

End Class
