''' <summary>
''' 012's message box (in no part; written from 008's frmPos_Mensaje with only what 012 uses):
''' shows mMsg1 under the title mMsg1Aut, red for an authorisation message (mintMsgAut 0) and
''' green for a success (1), until "Continuar".
''' </summary>
Public Class frmPdv_Mensaje
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As New Label
    Friend WithEvents btnContinuar As New Button

    Public Sub New()
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 220)
        lblMsg.SetBounds(10, 10, 440, 130) : lblMsg.TextAlign = ContentAlignment.MiddleCenter
        lblMsg.Font = New Font("Arial", 12, FontStyle.Bold)
        btnContinuar.SetBounds(170, 155, 120, 50) : btnContinuar.Text = "Continuar"
        Controls.AddRange({lblMsg, btnContinuar})
        AcceptButton = btnContinuar
    End Sub

    Private Sub frmPdv_Mensaje_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblMsg.Text = mMsg1
        Me.Text = mMsg1Aut
        Beep()
        Select Case mintMsgAut
            Case 0
                lblMsg.BackColor = Color.Red : lblMsg.ForeColor = Color.White
            Case 1
                lblMsg.BackColor = Color.Green : lblMsg.ForeColor = Color.White
        End Select
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContinuar.Click
        Close()
    End Sub
End Class
