' Written for 008: the customer display window the main menu opens modeless when the
' terminal flag Mid(mVecPos, 133, 1) is set: the current note's lines (mdavCdx, which the screens keep
' up to date) on the second screen if there is one, refreshed every second.
Public Class frmPos_CustDisp
    Inherits Form

    Friend WithEvents grdNot As New DataGridView
    Friend WithEvents tmrNot As New Timer

    Public Sub New()
        Text = "Cliente"
        FormBorderStyle = FormBorderStyle.None
        grdNot.Dock = DockStyle.Fill
        grdNot.ReadOnly = True : grdNot.AllowUserToAddRows = False : grdNot.RowHeadersVisible = False
        grdNot.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Controls.Add(grdNot)
        tmrNot.Interval = 1000
    End Sub

    Private Sub frmPos_CustDisp_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim scrDis As Screen = If(Screen.AllScreens.Length > 1, Screen.AllScreens(1), Screen.PrimaryScreen)
        StartPosition = FormStartPosition.Manual
        Bounds = scrDis.Bounds
        grdNot.DataSource = mdavCdx
        tmrNot.Enabled = True
    End Sub

    Private Sub tmrNot_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrNot.Tick
        If grdNot.DataSource IsNot mdavCdx Then grdNot.DataSource = mdavCdx
        grdNot.Refresh()
    End Sub

End Class
