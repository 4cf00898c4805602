' A message dialog shows mMsg1, with mMsg1Aut as its title. mintMsgAut picks the look: 0 is red
' and 1 is green, each with only the continue button, while 2 is a yes/no question showing both
' buttons. Other values keep the designer look. The choice is returned through the shared
' mRespuesta, which callers read after the form closes.
Imports System.Windows.Forms.Screen

Public Class frmCmd_Mensaje

    Private Sub frmCmd_Mensaje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSalir.Visible = False
        lblMsg.Text = mMsg1
        lblMsg.BackColor = Color.Transparent
        ' A missing file leaves the designer image in place.
        Try
            btnContinuar.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Amarillo (1).png")
        Catch ex As Exception
        End Try


        Me.Text = mMsg1Aut
        Beep()
        Select Case mintMsgAut
            Case 0
                Try
                    Me.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\AV_rojo_total.PNG")
                    lblMsg.ForeColor = Color.White
                Catch ex As Exception
                End Try

            Case 1
                Try
                    Me.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Verde (2).png")
                    lblMsg.ForeColor = Color.Black
                Catch ex As Exception
                End Try

            Case 2
                ' If an image load fails, the remaining steps are skipped. Both buttons are
                ' already labelled and shown by then.
                Try
                    btnSalir.Text = "Si"
                    btnContinuar.Text = "No"
                    btnSalir.Visible = True

                    btnSalir.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Verde (2).png")
                    btnContinuar.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\AV_rojo_total.png")

                    Me.BackgroundImage = Image.FromFile(Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul (19).png")
                    lblMsg.ForeColor = Color.Black

                Catch ex As Exception
                End Try
        End Select

        ' When mRes is 1, the form is rescaled for the mWidht by mHeight screen and then
        ' recentered, since resizing moves it off center.
        If mRes = 1 Then
            Dim rf As claseResizeForm
            rf = New claseResizeForm
            rf.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Beep()
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        ' In case 2 this button reads "No", yet it still returns 1. The "Si" button returns 0.
        mRespuesta = 1
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mRespuesta = 0
        Me.Close()
    End Sub
End Class
