' Edits the rows of the PdvTpo table, where each price-table type carries a key, description,
' button image, font size, printer key, sound file and a decimal amount. Exhibe_grid loads every
' row into grdTpo through davTpo, and a grid click copies the chosen row into the edit fields,
' enables them and previews the button with Exhibir_Imagen. Saving first checks any printer key
' against PdvImp through Leer_Impresora. Proceso_grabar then sends a parameterized UPDATE through
' Actualiza_datos, writes an audit entry and calls Inicializar_Campos, which clears the fields and
' reloads the grid. The bLoad flag silences the printer check while Load runs its first
' Inicializar_Campos.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO        'Para trabajar con archivos
Public Class frmPdv_AltaTabPre
    Inherits System.Windows.Forms.Form

    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDTpo As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDImp As New SqlClient.SqlConnection

    Dim dapPdv As New SqlClient.SqlDataAdapter
    Dim cmdPdv As New SqlClient.SqlCommand
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As New DataSet
    ''' <summary>
    ''' Bound to grdTpo and indexed by grdTpo.CurrentRowIndex in grdTpo_Click, so a grid row
    ''' position has to match the same position in this view.
    ''' </summary>
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim dapImp As New SqlClient.SqlDataAdapter
    Dim cmdImp As New SqlClient.SqlCommand
    Dim darImp As SqlClient.SqlDataReader
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable
    Dim strImp2 As String

    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String


    Dim dapTpo As New SqlClient.SqlDataAdapter
    Dim cmdTpo As New SqlClient.SqlCommand
    Dim darTpo As SqlClient.SqlDataReader

    Dim dasTpo As New DataSet
    Dim davTpo As New DataView
    Dim datTpo As New DataTable
    Dim strTpo As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    Dim Respuesta

    ''' <summary>
    ''' Set by Leer_Impresora, and set to True directly when a printer is picked from the lookup
    ''' dialog.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strTpoX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strAdj As String
    Dim strImp As String
    Dim strSonCmdNva As String

    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer

    ''' <summary>
    ''' Stays True until Load's first Inicializar_Campos has finished, so txtImp_TextChanged does no
    ''' lookup while the form is being filled.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intTabPre As Integer
    Dim intTam As Integer

    Dim strDes, strImg As String

    Dim strSonido As String
    Dim strColor As Color


    Dim opfExplorador As New OpenFileDialog          'Para archivos
    Dim stmRuta As System.IO.Stream
    Dim strTxt As String
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive, so a current directory of C:\Apps gives
    ''' C:\SierraDocs\Pdv\Sonidos.
    ''' </summary>
    Dim strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Sonidos"
    Dim strPathLogos = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo"

    Dim decCms As Decimal


    Private Sub frmPdv_AltaTabPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs while bLoad is still True, so clearing txtImp here raises TextChanged without a
        ' printer lookup.
        Inicializar_Campos()
        bLoad = False

        ' ResizeGrid takes no argument, so the grid is handed over through mGrd before it is
        ' called.
        If mRes = 1 Then
            Dim frm As New claseResizeForm
            frm.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdTpo
            frm.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim frmLogo As New claseLogoSierra
        frmLogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so that the form still opens.
        Try
            PicLogo.Image = frmLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmLogo.clase_icon
        Catch ex As Exception
        End Try

        txtImp.Focus()
    End Sub



    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' With text present, the key is padded to three digits and focus stays here, so "7"
            ' becomes "007". The padding raises TextChanged, which looks up the printer if the new
            ' length equals MaxLength. An empty field moves on to txtTabPre.
            If Len(txtImp.Text) <> 0 Then
                txtImp.Text = StrDup(3 - Len(txtImp.Text), "0") & txtImp.Text
                Exit Sub
            End If
            txtTabPre.Focus()
        End If
    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        ' Enter, Tab and Escape are marked handled so the text box ignores them, since KeyDown
        ' already acted on Enter. After that only digits and control keys such as Backspace get
        ' through.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub txtImp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.TextChanged
        If bLoad Then Exit Sub
        ' The database is queried only once the key reaches full length, so partly typed keys
        ' cause no lookup.
        If Len(txtImp.Text) = txtImp.MaxLength Then
            Leer_Impresora()
            If Not bolExiste Then
                Beep()
                ErrorProv.SetError(txtImp, "No existe la impresora...")
                txtImp.Focus()
            Else
                ErrorProv.SetError(txtImp, "")
            End If
        End If
    End Sub

    Private Sub txtTabPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabPre.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' lblCve is filled only by grdTpo_Click, so an empty key means no row has been picked
            ' since the last clear.
            If lblCve.Text = "" Then
                Beep()
                MessageBox.Show("Debe seleccionar una tabla de precios", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtTabPre.Focus()
            ElseIf txtTabPre.Text < "1" Or txtTabPre.Text > "9" Then
                Beep()
                MessageBox.Show("Valor permitido sólo de 1 a 9", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtTabPre.Focus()
            Else
                ' Enter here goes through the Save button, with its printer lookup first.
                GuardarToolStripButton_Click(sender, e)
            End If
        End If
    End Sub
    Private Sub txtTabPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabPre.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub grdTpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTpo.Click
        ' CurrentRowIndex is -1 when the grid has no current row, and then nothing is loaded.
        If grdTpo.CurrentRowIndex <> -1 Then
            grdTpo.Select(grdTpo.CurrentRowIndex)
            Try
                ' Each column is read in its own Try, so a bad value only resets its own field.
                ' The defaults are blank text, font size "10", table "1" and amount 0.
                lblCve.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aCve").ToString.Trim
            Catch ex As Exception
                lblCve.Text = ""
            End Try
            ' Keys above 5 allow editing the amount; keys 1 to 5 lock it.
            If lblCve.Text > 5 Then
                txtCms.Enabled = True
            Else
                txtCms.Enabled = False
            End If

            Try
                txtDes.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aDes").ToString.Trim
            Catch ex As Exception
                txtDes.Text = ""
            End Try
            Try
                txtImg.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aImg").ToString.Trim
            Catch ex As Exception
                txtImg.Text = ""
            End Try
            Try
                cmbTamLet.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aTam")
            Catch ex As Exception
                cmbTamLet.Text = "10"
            End Try
            Try
                txtTabPre.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aTab").ToString.Trim
            Catch ex As Exception
                txtTabPre.Text = "1"
            End Try
            Try
                txtImp.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aImp").ToString.Trim
            Catch ex As Exception
                txtImp.Text = ""
            End Try
            Try
                txtSonNvo.Text = davTpo.Item(grdTpo.CurrentRowIndex)("aNva").ToString.Trim
            Catch ex As Exception
                txtSonNvo.Text = ""
            End Try

            Try
                ' DBNull.ToString gives "", which fails the implicit conversion to Decimal and
                ' lands on 0. A stored 12.5 shows as "12.50".
                decCms = davTpo.Item(grdTpo.CurrentRowIndex)("aCms").ToString.Trim
            Catch ex As Exception
                decCms = 0
            End Try
            Try
                txtCms.Text = Format(decCms, "#0.00").ToString
            Catch ex As Exception
                txtCms.Text = ""
            End Try


            GroupBox1.Enabled = True
            btnSonido.Enabled = True
            GuardarToolStripButton.Enabled = True
            ' Habilitar_Campos runs before Exhibir_Imagen because both branch on the lblCve just
            ' set, and the preview reads txtDes, txtImg and cmbTamLet filled above.
            Habilitar_Campos()
            Exhibir_Imagen()
            txtTabPre.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens its own connection, looks up the key in PdvImp and sets bolExiste when a row is read.
    ''' The Exit Sub inside Try still runs Finally, so the reader and connection are closed on the
    ''' found path too. Any error is shown in a message and leaves bolExiste False.
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            ' Reset first so that an error or a missing row both read as not found.
            bolExiste = False
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()
            strImp2 = "SELECT * FROM PdvImp WHERE PdvImp_Cve = @Cve"
            cmdImp = New SqlClient.SqlCommand(strImp2, cnnBDImp)
            cmdImp.Parameters.Add(New SqlClient.SqlParameter("@Cve", PreparaStr(txtImp.Text)))
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
            darImp = cmdImp.ExecuteReader
            If darImp.HasRows Then
                If darImp.Read Then
                    bolExiste = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Keys 1 to 5 use a fixed base image with caption text, so the image path is locked and the
    ''' font size is editable. Other keys show the image from txtImg with no caption, so the font
    ''' size is locked.
    ''' </summary>
    Private Sub Habilitar_Campos()
        Select Case lblCve.Text
            Case "1", "2", "3", "4", "5"
                txtImg.Enabled = False
                cmbTamLet.Enabled = True
                btnImg.Visible = True
            Case Else
                txtImg.Enabled = True
                cmbTamLet.Enabled = False
                btnImg.Visible = True
        End Select
    End Sub

    Private Sub Exhibir_Imagen()
        ' Keys 1 to 5 each map to a colored base image on the current drive and show the
        ' description as caption. Key 4 alone uses black text. Any other key uses the path in
        ' txtImg with an empty caption.
        Select Case lblCve.Text
            Case "1"
                strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Azul2.png"
                btnImg.ForeColor = Color.White
                btnImg.Text = txtDes.Text
            Case "2"
                strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Rojo1.png"
                btnImg.ForeColor = Color.White
                btnImg.Text = txtDes.Text
            Case "3"
                strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Verde1.png"
                btnImg.ForeColor = Color.White
                btnImg.Text = txtDes.Text
            Case "4"
                strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Amarillo5.png"
                btnImg.ForeColor = Color.Black
                btnImg.Text = txtDes.Text
            Case "5"
                strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Naranja1.png"
                btnImg.ForeColor = Color.White
                btnImg.Text = txtDes.Text
            Case Else
                btnImg.Text = ""
                strAdj = txtImg.Text
        End Select
        Try
            ' Image.FromFile keeps the file locked until the image is disposed, so the previous
            ' image is released before the next one is loaded. A missing file or empty path leaves
            ' the button with no background.
            If btnImg.BackgroundImage IsNot Nothing Then btnImg.BackgroundImage.Dispose()
            btnImg.BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
        End Try
        btnImg.Font = New Font("Arial", CInt(cmbTamLet.Text), FontStyle.Regular)
    End Sub


    ''' <summary>
    ''' Hides the preview after a clear until a row is picked again.
    ''' </summary>
    Private Sub Borrar_Boton()
        btnImg.Visible = False
        btnImg.BackgroundImage = Nothing
        btnImg.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            ' The aliases are the column names grdTpo_Click reads. aCan, aSub and aPor are
            ' constant 0.00 columns with no table behind them.
            strTpo = "SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes, 0.00 AS aCan, 0.00 AS aSub, 0.00 AS aPor, PdvTpo_Tab AS aTab, PdvTpo_Img AS aImg, PdvTpo_Let AS aTam, PdvTpo_Imp AS aImp, PdvTpo_Nva AS aNva, PdvTpo_Cms AS aCms FROM PdvTpo"
            dapTpo.SelectCommand = New SqlClient.SqlCommand(strTpo, cnnBDTpo)
            dasTpo = New DataSet
            dapTpo.Fill(dasTpo, "tabTpo")
            datTpo = dasTpo.Tables("tabTpo")
            If Not dasTpo Is Nothing Then
                davTpo = New DataView
                davTpo = dasTpo.Tables("tabTpo").DefaultView
                grdTpo.DataSource = davTpo
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTpo.Dispose()
            dasTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
        ' Runs after the Try, so if the query fails the label shows the count of the view left
        ' from the previous load.
        lblReg.Text = davTpo.Count.ToString
    End Sub

    Private Sub Proceso_grabar()
        Try
            intTabPre = txtTabPre.Text
        Catch ex As Exception
            intTabPre = 1
        End Try
        Try
            strDes = txtDes.Text.Trim
        Catch ex As Exception
            strDes = ""
        End Try
        Try
            strImg = txtImg.Text.Trim
        Catch ex As Exception
            strImg = ""
        End Try
        Try
            intTam = cmbTamLet.Text
        Catch ex As Exception
            intTam = 14
        End Try
        Try
            strImp = txtImp.Text.Trim
        Catch ex As Exception
            strImp = ""
        End Try

        Try
            strSonCmdNva = txtSonNvo.Text.Trim
        Catch ex As Exception
            strSonCmdNva = ""
        End Try

        Try
            decCms = txtCms.Text
        Catch ex As Exception
            decCms = 0
        End Try

        Try
            strTpo = "UPDATE PdvTpo SET PdvTpo_Tab = @Tab ,PdvTpo_Des = @Des ,PdvTpo_Img = @Img ,PdvTpo_Let = @Let ,PdvTpo_Imp = @Imp ,PdvTpo_Nva = @Nva ,PdvTpo_Cms = @Cms WHERE PdvTpo_Cve = @Cve"
            dapTpo.UpdateCommand = New SqlClient.SqlCommand(strTpo, cnnBDPdv)
            strDatos = strTpo
            ' Through PreparaStr, any blank field is stored as NULL rather than an empty string.
            Actualiza_datos(New SqlClient.SqlParameter("@Tab", PreparaStr(txtTabPre.Text)), _
                            New SqlClient.SqlParameter("@Des", PreparaStr(txtDes.Text)), _
                            New SqlClient.SqlParameter("@Img", PreparaStr(txtImg.Text)), _
                            New SqlClient.SqlParameter("@Let", PreparaStr(CStr(intTam))), _
                            New SqlClient.SqlParameter("@Imp", PreparaStr(strImp)), _
                            New SqlClient.SqlParameter("@Nva", PreparaStr(strSonCmdNva)), _
                            New SqlClient.SqlParameter("@Cms", PreparaStr(CStr(decCms))), _
                            New SqlClient.SqlParameter("@Cve", PreparaStr(lblCve.Text)))
            ' A key of 3, description Caja and table 2 gives "3 Caja  Tabla 2" for the audit text.
            strMsg = lblCve.Text & " " & txtDes.Text & "  Tabla " & txtTabPre.Text
            ' strTipo and strActividad are shared variables that Registra_seguridad reads, so they
            ' must be set before that call.
            strTipo = "M"
            strActividad = "Modificación tabla de precios tipo:  " & strMsg
            ' Actualiza_datos passes its errors on to the Catch below, so this audit entry is
            ' written only when the UPDATE succeeded.
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTpo.Dispose()
        End Try

        ' Placed after the Try, so the fields are cleared and the grid reloaded whether or not the
        ' update succeeded.
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDatos, so the caller must set strDatos before calling. Each call
    ''' opens a fresh connection and attaches the parameters in the order given, and Finally closes
    ''' that connection again.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parDatos() As SqlClient.SqlParameter)
        Try
            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDTpo)
            cmdDatos.Parameters.AddRange(parDatos)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state: key and fields emptied, error marks removed, grid
    ''' reloaded, and Save and the edit group disabled until a row is clicked.
    ''' </summary>
    Private Sub Inicializar_Campos()
        lblCve.Text = ""
        txtDes.Text = ""
        txtTabPre.Text = ""
        txtImg.Text = ""
        txtImp.Text = ""
        ErrorProv.SetError(txtTabPre, "")
        ErrorProv.SetError(txtImp, "")
        Exhibe_grid()
        GuardarToolStripButton.Enabled = False
        GroupBox1.Enabled = False
        btnSonido.Enabled = False
        Borrar_Boton()
        txtTabPre.Focus()
    End Sub

    ''' <summary>
    ''' Whitespace-only or empty text becomes DBNull.Value; anything else is trimmed, so "  007 "
    ''' becomes "007".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            PreparaStr = DBNull.Value
            Exit Function
        End If
        PreparaStr = strValor.Trim
    End Function

    ''' <summary>
    ''' Copies the signed-in user and the shared strTipo and strActividad into claRegSeg, then lets
    ''' it record the entry.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub ConsultarImpresorasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarImpresorasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_ConsultarImp
        frm.ShowDialog()
        frm.Dispose()
        ' The dialog returns its choice through mCveImp, and an empty value means nothing was
        ' chosen. Writing the key into txtImp raises TextChanged, which can look the printer up
        ' again.
        If mCveImp = "" Then
            txtImp.Focus()
        Else
            bolExiste = True
            txtImp.Text = mCveImp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPath
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        ' The file is opened only to confirm it can be opened, then closed at once, and only its
        ' path is kept.
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If stmRuta IsNot Nothing Then
                strTxt = opfExplorador.FileName.Trim
                txtSonNvo.Text = strTxt
                stmRuta.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Plays the chosen sound file and waits until it ends. A missing or unplayable file is
    ''' ignored.
    ''' </summary>
    Private Sub btnSonido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSonido.Click
        Try
            strSonido = txtSonNvo.Text.Trim
        Catch ex As Exception
            strSonido = ""
        End Try
        Try
            My.Computer.Audio.Play(strSonido, AudioPlayMode.WaitToComplete)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathLogos
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        ' Works like the sound picker, but starts in the logos folder and fills the image path.
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If Not stmRuta Is Nothing Then
                strTxt = opfExplorador.FileName.Trim
                txtImg.Text = strTxt
                stmRuta.Close()
            End If
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The printer check runs only when a key is typed, so a blank printer is allowed and saved as
    ''' NULL. An unknown key stops the save before anything is written.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If txtImp.Text <> "" Then
            Leer_Impresora()
            If Not bolExiste Then
                Beep()
                ErrorProv.SetError(txtImp, "No existe la impresora...")
                txtImp.Focus()
                Exit Sub
            End If
        End If
        ErrorProv.SetError(txtImp, "")
        Proceso_grabar()
        ' Reloads the grid a second time, since Proceso_grabar already reloaded it through
        ' Inicializar_Campos.
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtCms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCms.KeyDown
        ' Rewrites the amount with two decimals, so "3.456" becomes "3.46". Text that will not
        ' convert, such as a lone "-" or "1.2.3", becomes "0.00".
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCms = txtCms.Text
            Catch ex As Exception
                decCms = 0
            End Try
            txtCms.Text = Format(decCms, "#0.00")
        End If
    End Sub

    Private Sub txtCms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        ' Digits, control keys, "." and "-" are let through in any order or count. KeyDown and
        ' Proceso_grabar later turn text that will not convert into 0.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Exit Sub
        End If
        e.Handled = True
    End Sub
End Class
