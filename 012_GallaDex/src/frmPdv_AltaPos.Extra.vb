Imports System.Data.SqlClient
''' <summary>
''' The routines frmPdv_AltaPos calls and no piece holds: the grid of terminals, the read of one
''' terminal into the form (the columns its Proceso_grabar writes), the boards check before saving,
''' and the check boxes folded into mVecPos. Its working objects are declared without New, so they
''' are created before its Load runs.
''' </summary>
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>The terminals (vwPos) in grdPos.</summary>
    Private Sub Exhibe_grid()
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            Dim dat As New DataTable
            Dim dap As New SqlDataAdapter("SELECT * FROM vwPos ORDER BY aCve", cnnBD)
            dap.Fill(dat)
            davPos = dat.DefaultView
            grdPos.DataSource = davPos
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>Reads terminal strCvePos: bolExistePos, and its columns into the fields Proceso_grabar saves.</summary>
    Private Sub Leer_Pos()
        bolExistePos = False
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("SELECT * FROM PdvPos WHERE PdvPos_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", strCvePos)
            Using dar As SqlDataReader = cmd.ExecuteReader
                If dar.Read Then
                    bolExistePos = True
                    Dim Campo = Function(strCol As String) As Object
                                    Try : Return If(dar.IsDBNull(dar.GetOrdinal(strCol)), Nothing, dar(strCol)) : Catch ex As Exception : Return Nothing : End Try
                                End Function
                    bLoad = True
                    txtDes.Text = CStr(If(Campo("PdvPos_Des"), "")).Trim
                    txtTabIni.Text = CStr(If(Campo("PdvPos_TabIni"), "")).Trim
                    txtTabPag.Text = CStr(If(Campo("PdvPos_TabPag"), "")).Trim
                    mStaPos = CStr(If(Campo("PdvPos_Sta"), "1"))
                    chkAct.Checked = (mStaPos = "1")
                    mVecPos = CStr(If(Campo("PdvPos_Vec"), StrDup(250, "0")))
                    txtLoc.Text = CStr(If(Campo("PdvPos_Loc"), "")).Trim
                    txtNomCom.Text = CStr(If(Campo("PdvPos_NomCom"), "")).Trim
                    txtUrl.Text = CStr(If(Campo("PdvPos_Url"), "")).Trim
                    txtForNot.Text = CStr(If(Campo("PdvPos_ForNot"), "")).Trim
                    Try : nudPanPre.Value = CInt(If(Campo("PdvPos_PanPre"), 0)) : Catch ex As Exception : End Try
                    Try : nudBascula.Value = CInt(If(Campo("PdvPos_Bascula"), 0)) : Catch ex As Exception : End Try
                    Try : nudSec.Value = CInt(If(Campo("PdvPos_Sec"), 1)) : Catch ex As Exception : End Try
                    Try : cmbBascula.SelectedIndex = CInt(If(Campo("PdvPos_ModeloBascula"), 0)) : Catch ex As Exception : End Try
                    txtLimCta.Text = CStr(If(Campo("PdvPos_LimCta"), "0")).Trim
                    txtPropInc.Text = CStr(If(Campo("PdvPos_Caj2"), "")).Trim
                    Try : cmbTpo.SelectedIndex = CInt(If(Campo("PdvPos_Tpo"), 1)) - 1 : Catch ex As Exception : End Try
                    txtProp.Text = CStr(If(Campo("PdvPos_Prop"), "")).Trim
                    bLoad = False
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>The options vector keeps the positions read with the terminal (no check box maps to them on this screen).</summary>
    Private Sub Asignar_CheckBox()
        If mVecPos Is Nothing OrElse mVecPos = "" Then mVecPos = StrDup(250, "0")
        If Len(mVecPos) < 250 Then mVecPos = mVecPos.PadRight(250, "0"c)
    End Sub

    ''' <summary>The initial and payment boards must exist (PdvTbt) when given.</summary>
    Private Function ValidaTableros() As Boolean
        For Each txt As TextBox In {txtTabIni, txtTabPag}
            ErrorProv.SetError(txt, "")
            If txt.Text.Trim = "" Then Continue For
            Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                Dim cmd As New SqlCommand("SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = @Cve", cnnBD)
                cmd.Parameters.AddWithValue("@Cve", txt.Text.Trim)
                If CInt(cmd.ExecuteScalar) = 0 Then
                    Beep() : ErrorProv.SetError(txt, "No existe el tablero") : txt.Focus()
                    Return False
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                cnnBD.Close() : cnnBD.Dispose()
            End Try
        Next
        Return True
    End Function

    ''' <summary>A terminal can be removed when it exists and the user confirms.</summary>
    Private Function ValidaBaja() As Boolean
        Leer_Pos()
        If Not bolExistePos Then
            Beep() : ErrorProv.SetError(txtCve, "No existe la terminal")
            Return False
        End If
        Return MessageBox.Show("¿ Desea dar de baja la terminal " & strPosX & " ?", "Baja...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function

End Class
