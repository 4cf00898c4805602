' Handles the load and customer-key entry of a point-of-sale customer form. On load it sets up
' combos and fields, picks a Program Files path by processor architecture, applies permissions and
' optional resizing, and shows the logo and icon. Entering a key in txtCve, either by filling it
' to MaxLength or by pressing Enter/Down, runs Proceso_Cliente. That routine checks the key length
' for the chosen key type and looks the customer up in the PDV data. For 5-digit keys it also
' checks, and where missing creates, matching records in the RFC and receivables stores, gated by
' flags in mVecPdv and by connection settings. The credit-limit and days boxes filter keystrokes
' and rewrite their text as formatted numbers. ValidaBaja refuses a removal when vwCta already has
' rows for strCliX.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

#End Region

    Private Sub frmPdv_AltaClientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo index decides the length check in Proceso_Cliente: 1 requires 10 digits, 2
        ' requires 5, and index 0 skips the check.
        cmbCli.SelectedIndex = 0
        Carga_Combos()
        Inicializar_Campos()
        ' txtCve_TextChanged ignores edits while bLoad is True, so clearing it here turns on the
        ' automatic lookup only after the fields are initialized.
        bLoad = False
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' A 64-bit process gets the x86 Program Files folder; any other architecture keeps the
        ' process's own programfiles value.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        ' Resizing happens only when mRes is 1; grdCli is placed in mGrd just before ResizeGrid,
        ' which takes no argument.
        If mRes = 1 Then
            Dim oResize As New claseResizeForm
            oResize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdCli
            oResize.ResizeGrid()
            Me.CenterToScreen()
        End If
        Revisar_BtnCedis()

        'Logo e Icono
        Dim ologoImagen As New claseLogoSierra
        ologoImagen.clase_ExhibeLogo()
        ' A failure reading the logo or the icon is swallowed, so the form still opens with its
        ' default picture and icon.
        Try
            PicLogo.Image = ologoImagen.clase_picLogo1c   'Logo
        Catch ex As Exception
        End Try
        Try
            Me.Icon = ologoImagen.clase_icon   'Icono en barra de titulo.
        Catch ex As Exception
        End Try

        'Aqui hay problemas con el foco:
        txtCve.Focus()

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = False Then
            ' The lookup fires by itself when the last allowed character is typed, e.g. the fifth
            ' digit when MaxLength is 5, with no Enter needed.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Proceso_Cliente()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty key does nothing but keep focus in the box.
            If Len(txtCve.Text) <> 0 Then
                Proceso_Cliente()
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; otherwise only numeric and
        ' control characters such as Backspace get through.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtLimCreDia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLimCreDia.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' With Option Strict Off the text converts to Decimal implicitly; empty or
                ' malformed text such as "-" or "1.2.3" throws and becomes 0. "12.5" is shown back
                ' as "12.50".
                decLimCreDia = txtLimCreDia.Text
            Catch ex As Exception
                decLimCreDia = 0
            End Try
            txtLimCreDia.Text = Format(decLimCreDia, "##0.00")

            txtLimCreMes.Focus()
        End If
    End Sub

    Private Sub txtLimCreDia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimCreDia.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' Dot and minus may be typed anywhere, so the text can be malformed; the conversion in
            ' KeyDown and LostFocus turns such text into 0.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else 'Solamente se permite los numéros, return ,tab, escape,y punto.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the KeyDown normalization so leaving the box by mouse or Tab gives the same
    ''' formatted value.
    ''' </summary>
    Private Sub txtLimCreDia_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimCreDia.LostFocus
        Try
            decLimCreDia = txtLimCreDia.Text
        Catch ex As Exception
            decLimCreDia = 0
        End Try
        txtLimCreDia.Text = Format(decLimCreDia, "##0.00")
    End Sub

    Private Sub txtLimCreMes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLimCreMes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Same conversion as the daily limit: failure gives 0, and "1500" is shown as
                ' "1500.00".
                decLimCreMes = txtLimCreMes.Text
            Catch ex As Exception
                decLimCreMes = 0
            End Try
            txtLimCreMes.Text = Format(decLimCreMes, "##0.00")
            txtDias.Focus()
        End If
    End Sub

    Private Sub txtLimCreMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimCreMes.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else 'Solamente se permite los numéros, return ,tab, escape,y punto.
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtLimCreMes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimCreMes.LostFocus
        Try
            decLimCreMes = txtLimCreMes.Text
        Catch ex As Exception
            decLimCreMes = 0
        End Try
        txtLimCreMes.Text = Format(decLimCreMes, "##0.00")

    End Sub

    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Only digits can be typed, so the text normally converts; empty text gives 0, and
                ' "007" is shown as "7" by the "##0" format.
                intDias = txtDias.Text
            Catch ex As Exception
                intDias = 0
            End Try
            txtDias.Text = Format(intDias, "##0")

            chkHabCre.Focus()
        End If
    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                'Solamente se permite los numéros, return ,tab, escape,y punto.
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDias.LostFocus

    End Sub


    Private Sub Proceso_Cliente()
        'Revisar si es Telefono. En el telefono no aparece RFC ni CONTRATO.
        Try
            ' The trimmed key goes into both strCve and strCveX; a failure leaves both empty.
            strCve = txtCve.Text.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        strCveX = strCve

        ' Example: "55123" with index 1 fails the 10-digit rule, shows the warning and stops
        ' before any lookup.
        Select Case cmbCli.SelectedIndex
            Case 1
                If Len(strCve) <> 10 Then
                    Beep()
                    MessageBox.Show("El teléfono debe ser de 10 dígitos", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Case 2
                If Len(strCve) <> 5 Then
                    Beep()
                    MessageBox.Show("El cliente debe ser de 5 dígitos", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
        End Select

        Leer_CliPdv()
        ValidaNom()

        ' For a customer not found in PDV, only 5-digit keys reach the RFC and receivables checks;
        ' other lengths create nothing in this routine.
        If bolExiCliPdv = False Then 'Si NO existe cliente en Pdv...
            '-----
            If Len(strCve) = 5 Then 'Proceso solo para cliente RFC y cliente Contrato.

                ' Character 26 of mVecPdv (1-based, as Mid counts) gates the RFC store, and
                ' character 41 gates receivables.
                If Mid(mVecPdv, 26, 1) = "1" Then
                    If mCnxBdRfc = "1" Then
                        Leer_CliRfc()
                        If bolExiCliRfc = True Then
                            ' An existing RFC record blocks the key unless its name is
                            ' "RESERVADO", which lets a reserved number be taken.
                            If strNom <> "RESERVADO" Then 'Si el nombre del cliente es reservado segui adelante.
                                Beep()
                                MessageBox.Show("Número ya asignado en Facturación RFC", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                '--------------------
                If Mid(mVecPdv, 41, 1) = "1" Then
                    If mCnxBdOpe = "1" Then
                        Leer_CliOpe2()
                        If bolExiCliOpe = True Then
                            ' The receivables record blocks the key only when mTipCon is 0 and the
                            ' name is not "RESERVADO".
                            If mTipCon = 0 Then
                                If strNom <> "RESERVADO" Then 'Si el nombre del cliente es reservado segui adelante.
                                    Beep()
                                    MessageBox.Show("Número ya asignado en Cuentas por cobrar", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

                '--------------------
                If bolExiCliRfc = False Then
                    '------------
                    Iniciar_VarRfc()
                    ' bolExiCliRfc is refreshed only if Leer_CliRfc ran above; when the flag or
                    ' connection check was off, its earlier value decides whether to create.
                    Alta_CliRfc()
                End If
                '------------
                If bolExiCliOpe = False Then
                    Iniciar_VarCxc()
                    Alta_CliCxc()
                End If
            End If
        Else 'Si existe cliente en pdv. Verificar si existe en Factura RFC.
            ' For a customer already in PDV, Asignar_Campos copies its data and strCiu is blanked
            ' before each missing RFC or receivables record is created.
            If Len(strCve) = 5 Then
                If Mid(mVecPdv, 26, 1) = "1" Then
                    If mCnxBdRfc = "1" Then
                        Leer_CliRfc()
                        If bolExiCliRfc = False Then
                            Asignar_Campos()
                            strCiu = ""
                            Alta_CliRfc()
                        End If
                    End If
                End If
                '-------------
                If Mid(mVecPdv, 41, 1) = "1" Then
                    If mCnxBdOpe = "1" Then
                        Leer_CliOpe2()
                        If bolExiCliOpe = False Then
                            Asignar_Campos()
                            strCiu = ""
                            ' The new receivables record gets a 100-character vector of "0" flags.
                            strVecCli = StrDup(100, "0")
                            Alta_CliCxc()
                        End If

                    End If

                End If
            End If
        End If

        ' The Cortar button is enabled only for a customer found in PDV; ConsultarEmpleados ends
        ' up disabled on both paths.
        If bolExiCliPdv = True Then
            CortarToolStripButton.Enabled = True
            ConsultarEmpleadosToolStripMenuItem.Enabled = False
        Else   'Nunca se publica porque el cliente nunca se registra en pdv. Sino su logica va integrada en el if's anteriores.
            ConsultarEmpleadosToolStripMenuItem.Enabled = False
        End If
        GuardarToolStripButton.Enabled = True
        ' Disabling the key box stops TextChanged and KeyDown from running the lookup again while
        ' the loaded customer is edited.
        txtCve.Enabled = False

        ActivarInactivar_Campos(True)
        txtRfc.Focus()

    End Sub

    ''' <summary>
    ''' Copies the current bolExiCliOpe into bolExiCliOpePri, keeping a snapshot that later reads of
    ''' receivables won't overwrite.
    ''' </summary>
    Private Sub Asignar_BolOpePri()
        If bolExiCliOpe = True Then
            bolExiCliOpePri = True
        Else
            bolExiCliOpePri = False
        End If
    End Sub


    Private Function ValidaBaja() As Boolean
        'Checar que el cliente no tenga ventas como Consumidor final.
        Leer_Ventas()
        ' Any count above zero blocks the removal with a warning; zero, including a zero from a
        ' failed query, allows it.
        If intSum > 0 Then
            Beep()
            MessageBox.Show("Ya se registró venta con este número.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function

    'Partiendo del cliente que da de baja, se lee todas las ventas Baja, es decir el campo Ven en 1 ó en  1-1 
    Private Sub Leer_Ventas()
        ' A fresh connection is opened on each call; Open sits outside the Try, so a connection
        ' failure reaches the caller.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT COUNT(aCon) FROM vwCta WHERE aCli = @aCli"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        ' The count is for strCliX, not the typed strCve; a Nothing strCliX is sent as an empty
        ' string.
        cmdSum.Parameters.AddWithValue("@aCli", If(strCliX, ""))
        Try
            Dim objsum As Object = cmdSum.ExecuteScalar
            If IsDBNull(objsum) Then
                intSum = 0
            Else
                intSum = CInt(objsum)
            End If
        Catch ex As Exception
            ' A query error counts as no rows, and the connection is still closed and disposed
            ' below.
            intSum = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

End Class
