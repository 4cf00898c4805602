Public Class frmPos_MsgEvo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' DoEvents paints the text before the caller goes on.
    ''' </summary>
    Public Shadows Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        Application.DoEvents()
    End Sub

End Class
