''' <summary>
''' Shows a brief confirmation form that resizes and centres itself when mRes is 1, and shows a paid
''' message only when mPluK is neither empty nor "00000". It then closes itself after Timer1 has
''' ticked one more time than Timer1.Interval.
''' </summary>
Public Class frmPos_Confirmado

    Dim intI As Integer = 0

    Private Sub frmPos_Confirmado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If mRes = 1 Then
            Dim RF As New claseResizeForm
            RF.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        If mPluK = "" Or mPluK = "00000" Then

        Else
            lblStatus.Text = "Tu orden ha sido pagada."

        End If


        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intI += 1

        If intI > Timer1.Interval Then
            Timer1.Enabled = False
            Me.Close()
        End If

    End Sub

End Class
