''' <summary>
''' Utilerías > Consultar seguridad (in no part): the audit log PdvSeguridad (what claseRegistraSeguridad
''' writes: user, name, date, hour, type, activity), newest first, optionally of one user.
''' </summary>
Public Class frmPdv_ConsultarSeguridad
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdSeg As New DataGridView
    Friend WithEvents txtUsr As New TextBox
    Friend WithEvents btnCon As New Button
    Friend WithEvents btnCerrar As New Button
    Friend WithEvents lblReg As New Label

    Public Sub New()
        Text = "Consulta de seguridad"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(900, 560)
        Dim lbl As New Label With {.Text = "Usuario (vacío: todos)"}
        lbl.SetBounds(10, 14, 150, 20)
        ' User numbers are at most 4 characters.
        txtUsr.SetBounds(165, 10, 80, 22) : txtUsr.MaxLength = 4
        btnCon.SetBounds(255, 6, 100, 30) : btnCon.Text = "Consultar"
        lblReg.SetBounds(370, 14, 200, 20)
        btnCerrar.SetBounds(790, 6, 100, 30) : btnCerrar.Text = "Cerrar"
        grdSeg.SetBounds(10, 45, 880, 505)
        grdSeg.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        grdSeg.ReadOnly = True : grdSeg.AllowUserToAddRows = False
        Controls.AddRange({lbl, txtUsr, btnCon, lblReg, btnCerrar, grdSeg})
        ' Escape closes and Enter runs the query.
        CancelButton = btnCerrar
        AcceptButton = btnCon
    End Sub

    Private Sub frmPdv_ConsultarSeguridad_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The first query runs with the box empty, so it lists every user's records.
        Exhibe_Seguridad()
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    Private Sub Exhibe_Seguridad()
        Dim dat As New DataTable
        Try
            ' Uses modstrcnnBDSeg unless it is Nothing, then the POS database. "@Num = ''" makes
            ' an empty box match all rows; otherwise only that user. Rows come highest
            ' PdvSeguridad_Con first.
            Using cnn As New SqlConnection(If(modstrcnnBDSeg, modstrcnnBDPdv)), dap As New SqlDataAdapter("SELECT PdvSeguridad_Num AS Usuario, PdvSeguridad_Nom AS Nombre, PdvSeguridad_Fecha AS Fecha, PdvSeguridad_Hor AS Hora, PdvSeguridad_Tip AS Tipo, PdvSeguridad_Act AS Actividad FROM PdvSeguridad WHERE @Num = '' OR PdvSeguridad_Num = @Num ORDER BY PdvSeguridad_Con DESC", cnn)
                dap.SelectCommand.Parameters.AddWithValue("@Num", txtUsr.Text.Trim)
                dap.Fill(dat)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' After an error dat is empty, so the grid clears and the label reads "0 registros".
        grdSeg.DataSource = dat
        lblReg.Text = dat.Rows.Count.ToString & " registros"
    End Sub

    Private Sub btnCon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCon.Click
        Exhibe_Seguridad()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
