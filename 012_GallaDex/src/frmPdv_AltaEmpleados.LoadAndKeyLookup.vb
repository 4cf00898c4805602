' Sets up the employee maintenance form and looks up an employee by the key typed into txtCve. On
' load it resolves the Program Files path, runs the setup routines, clears bLoad so that key
' changes start triggering lookups, then applies permissions and optional resizing. Typing digits,
' padding the key with Enter or Down, or clicking a grid row all end in txtCve_TextChanged, which
' reads the employee once the key is full and enables controls by strAut. Exhibe_grid fills the
' grid from vwEmp, and ValidaBaja uses the count from Leer_Ventas to refuse removing an employee
' who has sales.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_AltaEmpleados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the architecture is AMD64 the 32-bit Program Files folder is used; otherwise the
        ' plain one, and strPF keeps the result.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        Cargar_ChkOpc()
        Cargar_VecEmpPos()
        Inicializar_Campos()
        ' TextChanged only looks up an employee while bLoad is False, so clearing it here lets key
        ' entry trigger lookups after the setup calls above.
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        ' Resizing happens only when mRes is 1; mGrd must point at grdEmp before ResizeGrid, which
        ' takes no arguments.
        If mRes = 1 Then
            Dim Redimensiona As New claseResizeForm
            Redimensiona.ResizeForm(Me, mWidht, mHeight)

            mGrd = grdEmp
            Redimensiona.ResizeGrid()

            'Centrado del formulario
            Me.CenterToScreen()
        End If

        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' Errors while assigning the logo or the icon are swallowed, so the form still opens
        ' without them.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        ''introducir el icono a la form
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

        chkEsp.Visible = False

        Me.ActiveControl = txtCve
        txtCve.Focus()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Not bLoad Then
            ' The lookup fires only when the key reaches MaxLength, for example after Enter pads
            ' "7" to "0007" and MaxLength is 4.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                strCveEmp = txtCve.Text
                Leer_Empleado()

                If bolExisteEmp = True Then
                    CortarToolStripButton.Enabled = True
                    chkReEnv.Visible = False

                    ' Levels "7" and "9" unlock the statistics button and the alert checkboxes;
                    ' other levels disable them.
                    If strAut = "7" Or strAut = "9" Then
                        EstadisticaToolStripButton.Enabled = True
                        chk16Alert.Enabled = True
                        chk17Alert.Enabled = True

                        chk47Alert.Enabled = True
                        chk49Alert.Enabled = True

                        chkRepEje.Enabled = True

                        If strAut = "9" Then
                            ' For level 9 the re-send box appears only when characters 48 and 117
                            ' of mVecPdv are both "1"; otherwise it is hidden and unchecked.
                            If Mid(mVecPdv, 48, 1) = "1" And Mid(mVecPdv, 117, 1) = "1" Then
                                chkReEnv.Visible = True
                            Else
                                chkReEnv.Visible = False
                                chkReEnv.Checked = False
                            End If
                        End If
                    Else
                        EstadisticaToolStripButton.Enabled = False
                        chk16Alert.Enabled = False
                        chk17Alert.Enabled = False
                        chk47Alert.Enabled = False
                        chk49Alert.Enabled = False
                    End If

                    chkDup.Visible = True
                Else
                    CortarToolStripButton.Enabled = False
                    chkDup.Visible = False

                    Inhabilitar_Todo()
                End If

                GuardarToolStripButton.Enabled = True
                ' The key box is locked after a lookup, so no other key can be typed until
                ' something re-enables it.
                txtCve.Enabled = False

                ActivarInactivar_Campos(True)

                lblEmpx.Text = txtCve.Text + "  " + txtNomL.Text
                lblEmpy.Text = txtCve.Text + "  " + txtNomL.Text
                lblEmpz.Text = txtCve.Text + "  " + txtNomL.Text
                txtNomL.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' Left-pads with zeros to four characters, so "12" becomes "0012"; the changed
                ' text then goes through TextChanged.
                Me.txtCve.Text = StrDup(4 - Len(txtCve.Text), "0") + txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape characters are discarded here, while Enter is still acted on in
        ' KeyDown; only digits and control keys such as Backspace get through.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.Click
        If grdEmp.CurrentRowIndex <> -1 Then
            chkRep07.Text = "07  Venta de Plus por Pos"

            grdEmp.Select(grdEmp.CurrentRowIndex)
            ' Because the grid is bound to davEmp, the row index selects the same view row, and
            ' setting the key text reuses the lookup path in TextChanged.
            txtCve.Text = davEmp.Item(grdEmp.CurrentRowIndex).Item("aCve").ToString.Trim
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()

            strEmp = "SELECT * FROM vwEmp "
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDEmp)

            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")

            datEmp = dasEmp.Tables("tabEmp")
            If Not (dasEmp Is Nothing) Then
                'params
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView

                'grid
                grdEmp.DataSource = davEmp
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released whether or not the fill succeeded.
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try

        lblReg.Text = davEmp.Count.ToString
    End Sub

    Private Function ValidaBaja() As Boolean
        Leer_Ventas()
        ' Any positive count blocks the removal; since Leer_Ventas sets intSum to 0 on error, a
        ' failed query lets ValidaBaja return True.
        If intSum > 0 Then
            Beep()
            MessageBox.Show("El empleado ya registró ventas.",
                          "No autorizado...",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Leer_Ventas()
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()
            ' Counts vwCdx rows where the employee appears as either aAbr or aOrd, using strEmpX
            ' rather than strCveEmp, so strEmpX must be set first.
            strSum = "SELECT COUNT(aCon) FROM vwCdx WHERE aAbr = @emp OR aOrd = @emp"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@emp", strEmpX)
            intSum = cmdSum.ExecuteScalar
        Catch ex As Exception
            intSum = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

End Class
