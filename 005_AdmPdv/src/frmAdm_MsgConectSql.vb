' 005's copy of 012's frmPdv_MsgConectSql (the "Conectando a servidor SQL" box) under the name
' Form1 uses: 005 cannot reference 012.
Public Class frmAdm_MsgConectSql

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        If mRes = 1 Then
            Dim mCltRes As New claseResizeForm()
            Call mCltRes.ResizeForm(Me, mWidht, mHeight)
            ' Recenter, since the resize changed the window size.
            Me.CenterToScreen()
        End If
        ' Processes pending messages so the status text appears before the caller continues.
        Application.DoEvents()
    End Sub

End Class
