' Shows the form with a status message, resizing and centering it only when mRes is 1, and giving
' it its icon.
Imports System.Windows.Forms

Public Class frmPdv_MsgConec

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        If mRes = 1 Then
            Dim mCltRes As New claseResizeForm()
            Call mCltRes.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        Dim mIcon As New claseLogoSierra
        mIcon.clase_ExhibeLogo()
        Try
            Me.Icon = mIcon.clase_icon
        Catch ex As Exception
        End Try
        ' Lets the form paint before the caller resumes its work.
        Application.DoEvents()
    End Sub

End Class
