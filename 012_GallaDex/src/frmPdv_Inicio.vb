''' <summary>
''' The start and exit screens the main menu declares and no part defines, each in its plainest
''' working form: the splash shown while the menu loads, the login asked when User.dat holds no
''' user of today, and the closing screen.
''' </summary>
Public Class frmPdv_Splash
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitulo As New Label
    Friend WithEvents lblMsg As New Label

    ''' <summary>
    ''' Borderless, centered window with a title and a fixed loading message; nothing in the class
    ''' closes it, so the code that shows it must also close it.
    ''' </summary>
    Public Sub New()
        Text = "GallaDex"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(420, 160)
        BackColor = Color.White
        lblTitulo.SetBounds(10, 30, 400, 40) : lblTitulo.Text = "GallaDex" : lblTitulo.TextAlign = ContentAlignment.MiddleCenter
        lblTitulo.Font = New Font("Arial", 20, FontStyle.Bold)
        lblMsg.SetBounds(10, 90, 400, 30) : lblMsg.Text = "Cargando..." : lblMsg.TextAlign = ContentAlignment.MiddleCenter
        Controls.AddRange({lblTitulo, lblMsg})
    End Sub
End Class

''' <summary>
''' Login: the employee key and password are checked against PdvEmp (vwEmp), as the till's
''' frmPos_Usuario/frmPos_Password do; on success the user's key and name go to
''' modClaveUsuarioAcceso/modNombreUsuarioAcceso and the dialog returns OK.
''' </summary>
Public Class frmPdv_Acceso
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblUsr As New Label
    Friend WithEvents lblPsw As New Label
    Friend WithEvents txtUsr As New TextBox
    Friend WithEvents txtPsw As New TextBox
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnCancelar As New Button
    ''' <summary>
    ''' Failed logins for this dialog instance; database errors are not counted and nothing resets
    ''' it.
    ''' </summary>
    Private intIntentos As Integer

    Public Sub New()
        Text = "Acceso al sistema"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(320, 150)
        lblUsr.SetBounds(10, 15, 90, 22) : lblUsr.Text = "Usuario"
        txtUsr.SetBounds(110, 12, 190, 22) : txtUsr.MaxLength = 4
        lblPsw.SetBounds(10, 50, 90, 22) : lblPsw.Text = "Contraseña"
        txtPsw.SetBounds(110, 47, 190, 22) : txtPsw.UseSystemPasswordChar = True
        btnAceptar.SetBounds(110, 90, 90, 40) : btnAceptar.Text = "Aceptar"
        btnCancelar.SetBounds(210, 90, 90, 40) : btnCancelar.Text = "Cancelar"
        Controls.AddRange({lblUsr, txtUsr, lblPsw, txtPsw, btnAceptar, btnCancelar})
        AcceptButton = btnAceptar : CancelButton = btnCancelar
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        ' Left-pads the trimmed key with zeros to four characters, e.g. "7" becomes "0007" and "
        ' 12 " becomes "0012", so a key typed without leading zeros is sent in four-character
        ' form.
        Dim strCve As String = txtUsr.Text.Trim.PadLeft(4, "0"c)
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            ' Column 0 is the key, 1 the name and 2 the password; the reads below rely on those
            ' ordinals.
            Dim cmd As New SqlCommand("SELECT aCve, aNomL, aPsw FROM vwEmp WHERE aCve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", strCve)
            Using dar As SqlDataReader = cmd.ExecuteReader
                ' Succeeds only when a row exists, its password is not null and it equals the
                ' typed password, both trimmed; every other case falls through to the failure path
                ' after Finally.
                If dar.Read AndAlso Not dar.IsDBNull(2) AndAlso dar.GetString(2).Trim = txtPsw.Text.Trim Then
                    modClaveUsuarioAcceso = strCve
                    modNombreUsuarioAcceso = If(dar.IsDBNull(1), "", dar.GetString(1).Trim)
                    ' Setting DialogResult closes a dialog shown with ShowDialog and returns OK;
                    ' Exit Sub still runs the Using disposal and the Finally block first.
                    DialogResult = DialogResult.OK
                    Exit Sub
                End If
            End Using
        Catch ex As Exception
            ' A connection or query error is reported and the handler leaves without beeping or
            ' counting an attempt.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
        Beep()
        MessageBox.Show("Usuario o contraseña inválidos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        intIntentos += 1
        ' On the third failure the dialog closes with Cancel, e.g. attempts one and two leave it
        ' open with the password cleared.
        If intIntentos >= 3 Then DialogResult = DialogResult.Cancel
        txtPsw.Text = "" : txtUsr.Focus()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class

''' <summary>Closing screen shown briefly as the back office ends.</summary>
Public Class frmPdv_Fin
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As New Label
    Friend WithEvents Timer1 As New Timer

    Public Sub New()
        Text = "GallaDex"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 100)
        lblMsg.SetBounds(10, 30, 340, 40) : lblMsg.Text = "Cerrando GallaDex..." : lblMsg.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblMsg)
        ' One tick of 1000 ms, so the screen stays about one second before closing.
        Timer1.Interval = 1000
    End Sub

    Private Sub frmPdv_Fin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The timer starts at Load rather than in the constructor, so the second is counted from
        ' when the form loads.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Close()
    End Sub
End Class

''' <summary>
''' "Enviando..." box the mail routines show through its default instance while they send
''' (frmPdv_Enviando.Show(text) ... Hide()).
''' </summary>
Public Class frmPdv_Enviando
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As New Label

    Public Sub New()
        Text = "GallaDex"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 80)
        lblMsg.SetBounds(10, 20, 300, 40) : lblMsg.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblMsg)
    End Sub

    ''' <summary>
    ''' Shadows Form.Show with a text argument: it sets the label, shows the box modelessly and
    ''' returns to the caller, which hides it when done.
    ''' </summary>
    Public Overloads Sub Show(ByVal strTexto As String)
        lblMsg.Text = strTexto
        MyBase.Show()
        ' Lets pending messages run so the box and its text are painted before the caller starts
        ' work that may keep the UI thread busy.
        Application.DoEvents()
    End Sub
End Class
