''' <summary>
''' Modificar nombre de sección (Parámetros > Modificar nombre de sección; Mantenimiento > Modificar secciones):
''' the names of the table map's five sections, PdvSec rows 1 to 5, that frmPdv_AdmMesas shows on its section
''' buttons (Cargar_Secciones). No part holds the screen: written in its plainest form from its callers and
''' that reader; a blank name leaves the map its default ("Sección n").
''' </summary>
Public Class frmPdv_ManModSec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Six slots, 0 to 5; slot 0 is left empty so each index equals its section key.
    ''' </summary>
    Friend ReadOnly txtSec(5) As TextBox
    Friend WithEvents btnGrabar As New Button
    Friend WithEvents btnCerrar As New Button

    Public Sub New()
        Text = "Modificar nombre de sección"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ' Rows are 28 px apart: section 1 is at y 15 and section 5 at 15 + 4×28 = 127, above the
        ' buttons at 160.
        For intI = 1 To 5
            Dim lbl As New Label With {.Text = "Sección " & intI.ToString}
            lbl.SetBounds(10, 15 + (intI - 1) * 28, 90, 20)
            txtSec(intI) = New TextBox With {.Name = "txtSec" & intI.ToString, .MaxLength = 40}
            txtSec(intI).SetBounds(105, 12 + (intI - 1) * 28, 300, 22)
            Controls.AddRange({lbl, txtSec(intI)})
        Next
        btnGrabar.Text = "Grabar" : btnGrabar.SetBounds(190, 160, 100, 40)
        btnCerrar.Text = "Cerrar" : btnCerrar.SetBounds(305, 160, 100, 40)
        Controls.AddRange({btnGrabar, btnCerrar})
        CancelButton = btnCerrar
        ClientSize = New Size(420, 210)
    End Sub

    Private Sub frmPdv_ManModSec_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Only keys 1 to 5 are read, which keeps CInt(dr(0)) a valid index into txtSec; a
            ' missing row leaves its box blank.
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("SELECT PdvSec_Cve, PdvSec_Des FROM PdvSec WHERE PdvSec_Cve BETWEEN 1 AND 5", cnn)
                cnn.Open()
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        If Not IsDBNull(dr(1)) Then txtSec(CInt(dr(0))).Text = CStr(dr(1)).Trim
                    End While
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGrabar.Click
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv)
                cnn.Open()
                For intI = 1 To 5
                    ' The update runs first; when no row has that key, the same command is rerun
                    ' as an INSERT with both parameters.
                    Using cmd As New SqlCommand("UPDATE PdvSec SET PdvSec_Des = @des WHERE PdvSec_Cve = @cve", cnn)
                        ' A blank box is saved as an empty string, not null.
                        cmd.Parameters.AddWithValue("@des", txtSec(intI).Text.Trim)
                        cmd.Parameters.AddWithValue("@cve", intI)
                        If cmd.ExecuteNonQuery() = 0 Then
                            cmd.CommandText = "INSERT INTO PdvSec (PdvSec_Cve, PdvSec_Des) VALUES (@cve, @des)"
                            cmd.ExecuteNonQuery()
                        End If
                    End Using
                Next
            End Using
        Catch ex As Exception
            ' The loop has no transaction, so sections written before the error keep their new
            ' names; the log entry below is skipped.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' These shared values are set right before Registra_seguridad; the text lists all five
        ' names, e.g. "...: Terraza, Bar, , , " when three are blank.
        strTipo = "M"
        strActividad = "Modificación nombre de sección: " & String.Join(", ", Enumerable.Range(1, 5).Select(Function(i) txtSec(i).Text.Trim))
        ' A logging failure is ignored; the names are already saved.
        Try : Registra_seguridad() : Catch ex As Exception : End Try
        Beep()
        Close()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
