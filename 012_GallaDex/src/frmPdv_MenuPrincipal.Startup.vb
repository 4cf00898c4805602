''' <summary>
''' The start of the back office (its Load is in no part): it reads the arguments the till and 003
''' pass ("licence server [mode user]") into the globals, builds the connection strings as the other
''' parts do, and runs the main menu's own routines in the order their data flow needs: folders,
''' licence file, database and its version, parameters, branch, printers, connections, user and
''' options. Modes 4, 5 and 6 open their screen and end with it.
''' </summary>
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>The working objects the routines of this form reuse (declared without New).</summary>
    Private Sub Crear_Objetos()
        If cnnBDPdv IsNot Nothing Then Exit Sub
        cnnBDPdv = New SqlConnection
        cnnBDMsg = New SqlConnection
        cnnBDPdvC = New SqlConnection
        cnnBDTpo = New SqlConnection
        cnnBDPdv2 = New SqlConnection
        cnnBDImp = New SqlConnection
        cnnBDOpe = New SqlConnection
        cnnBDSeg = New SqlConnection
        cnnBDSum = New SqlConnection
        cnnBDEmp = New SqlConnection
        cnnBDCdx = New SqlConnection
        cnnBDCdx2 = New SqlConnection
        cnnBDPlu = New SqlConnection
        cnnBDPag = New SqlConnection
        cnnBDCer = New SqlConnection
        cnnBDVip = New SqlConnection
        cnnBDRfc = New SqlConnection
        cnnBDNom = New SqlConnection
        cnnBDCxc = New SqlConnection
        cnnBDAnv = New SqlConnection
        cnnBDAvt = New SqlConnection
        cnnBDCta = New SqlConnection
        cnnBDPos = New SqlConnection
        cnnBDWeb = New SqlConnection
        cnnBDCxp = New SqlConnection
        cnnBDCnt = New SqlConnection
        cnnBDPdvCnx = New SqlConnection
        cnnBDBotBas = New SqlConnection
        cnnBDAut = New SqlConnection
        cmdSum = New SqlCommand
        dapPdv = New SqlDataAdapter
        cmdPdv = New SqlCommand
        dasPdv = New DataSet
        dapTpo = New SqlDataAdapter
        cmdTpo = New SqlCommand
        dasTpo = New DataSet
        davTpo = New DataView
        dapPag = New SqlDataAdapter
        cmdPag = New SqlCommand
        dasPag = New DataSet
        davPag = New DataView
        datPag = New DataTable
        dapCta = New SqlDataAdapter
        cmdCta = New SqlCommand
        dasCta = New DataSet
        davCta = New DataView
        datCta = New DataTable
        dapImp = New SqlDataAdapter
        cmdImp = New SqlCommand
        dasImp = New DataSet
        davImp = New DataView
        datImp = New DataTable
        dapPdv2 = New SqlDataAdapter
        cmdPdv2 = New SqlCommand
        dasPdv2 = New DataSet
        davPdv2 = New DataView
        datPdv2 = New DataTable
        dapEmp = New SqlDataAdapter
        cmdEmp = New SqlCommand
        dasEmp = New DataSet
        davEmp = New DataView
        datEmp = New DataTable
        dapPos = New SqlDataAdapter
        cmdPos = New SqlCommand
        dasPos = New DataSet
        davPos = New DataView
        datPos = New DataTable
        dapCdx = New SqlDataAdapter
        cmdCdx = New SqlCommand
        dasCdx = New DataSet
        davCdx = New DataView
        datCdx = New DataTable
        dapCdx2 = New SqlDataAdapter
        cmdCdx2 = New SqlCommand
        dasCdx2 = New DataSet
        davCdx2 = New DataView
        datCdx2 = New DataTable
        dapMsg = New SqlDataAdapter
        cmdMsg = New SqlCommand
        dasMsg = New DataSet
        davMsg = New DataView
        datMsg = New DataTable
        dapPlu = New SqlDataAdapter
        cmdPlu = New SqlCommand
        dasPlu = New DataSet
        davPlu = New DataView
        datPlu = New DataTable
        dapVersion = New SqlDataAdapter
        dasVersion = New DataSet
        cmdVersion = New SqlCommand
        dapDatos = New SqlDataAdapter
        cmdDatos = New SqlCommand
        dapLic = New SqlDataAdapter
        cmdLic = New SqlCommand
        cnnBD = New SqlConnection
        dapAnos = New SqlDataAdapter
        dapTabla = New SqlDataAdapter
        datTabla = New DataTable
        FuncCls = New EncDecMD5
        claManUsu = New claseManualUsuario
        ZipForge = New ComponentAce.Compression.ZipForge.ZipForge
        CieDia = New dllCierreDiario.claCierreDiario
    End Sub

    Private Sub frmPdv_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Crear_Objetos()
        frmSplash = New frmPdv_Splash
        frmSplash.Show() : Application.DoEvents()
        Leer_Argumentos()
        Verifica_CarpetasPdv()
        Verificar_CarpBakAno()

        ' The licence file SS<key>.key: without it the back office does not start.
        Leer_Licencia_SSkey()
        If Not mExisteLicSS Then
            frmSplash.Close()
            Me.Close()
            Exit Sub
        End If

        If Not Iniciar_Menu() Then
            frmSplash.Close()
            MessageBox.Show("No hay conexión a la base de datos " & modstrBDPdv & " en " & modSvrSql, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        ' The user: the one of today in User.dat, else the login.
        Verifica_Usr()
        If intUsr = 0 Then
            frmSplash.Hide()
            frmAcceso = New frmPdv_Acceso
            If frmAcceso.ShowDialog() <> DialogResult.OK Then
                frmAcceso.Dispose()
                Me.Close()
                Exit Sub
            End If
            frmAcceso.Dispose()
            modClaveUsuario = modClaveUsuarioAcceso
            modNombreUsuario = modNombreUsuarioAcceso
            Actualiza_Usr()
        End If
        Iniciar_Usuario()
        frmSplash.Close()
        Timer2.Enabled = True
        Abrir_Modo()
    End Sub

    ''' <summary>Arguments into the globals: 1 licence key, 2 SQL server (3 mode and 4 user through Leer_mMet); paths and connection strings.</summary>
    Private Sub Leer_Argumentos()
        ' Arguments: 1 licence key, 2 SQL server; 3 mode and 4 user are read by Leer_mMet.
        Dim strArgs() As String = Environment.GetCommandLineArgs
        If strArgs.Length > 1 Then strClaveLicencia = strArgs(1).Trim Else strClaveLicencia = ""
        If strArgs.Length > 2 Then modSvrSql = strArgs(2).Trim Else modSvrSql = ""
        modClaveLicencia = strClaveLicencia
        Leer_mMet()
        modAno = Today.Year.ToString

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strDirZalvirio = "\Ejemplo Software"
        mPathLic = Mid(CurDir(), 1, 2) & "\SierraDocs"
        modPathBD = Mid(CurDir(), 1, 2) & "\SierraBD"
        mPathPdf = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\"
        strPathReps = mPathPdf
        mPathPdfAud = mPathPdf & "Reps\"

        modstrBDPdv = "BDPdv"
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        modstrcnnBDPdvOri = modstrcnnBDPdv
        ' The user options (SegOpciones) and the audit log live beside the catalogue.
        modstrcnnBDSeg = modstrcnnBDPdv
        claseRegistraSeguridad.CadenaConexion = modstrcnnBDPdv
    End Sub

    ''' <summary>
    ''' What the start runs once the licence is read (mExisteLicSS): the database and its version, the
    ''' parameters, branch, printers, connections and disk. False when BDPdv does not answer.
    ''' </summary>
    Friend Function Iniciar_Menu() As Boolean
        Crear_Objetos()
        sbpLicenciaPc.Text = "Lic. Pc: " & mLicPc
        sbpServidorAutorizado.Text = modSvrSql
        If PruebaConexion_BDPdv() <> "" Then Return False
        Conexion.Text = "Conectado"
        Leer_TablaVersion()
        Verifica_Version()
        Leer_Parametros()
        Try
            Verificar_VersionSft()
        Catch ex As Exception
        End Try
        Leer_Suc()
        Leer_imp()
        Exhibe_ConexionBD()
        Exhibir_EspacioEnDisco()
        Instancia_Local()
        Return True
    End Function

    ''' <summary>With the user known (modClaveUsuarioAcceso/modNombreUsuarioAcceso): the employee's globals, the options it is allowed, the status bar and the entry in the audit log.</summary>
    Friend Sub Iniciar_Usuario()
        strUsuarioSistema = modClaveUsuarioAcceso
        mEmp = modClaveUsuarioAcceso
        Leer_Emp()
        Leer_Opciones()
        Autoriza_Opciones()
        sbpNumeroEmpresa.Text = mSuc
        sbpNombreEmpresa.Text = modNombreEmpresa
        sbpNumeroUsuario.Text = modClaveUsuarioAcceso
        sbpNombreUsuario.Text = modNombreUsuarioAcceso
        strTipo = "E"
        strActividad = "Entrada a GallaDex"
        Registra_seguridad()
    End Sub

    ''' <summary>The employee mEmp's long name and authorisation (PdvEmp), which the reports read, as the till's login (Leer_Emp) sets them.</summary>
    Private Sub Leer_Emp()
        mNomEmpL = ""
        mAut = "0"
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("SELECT PdvEmp_NomL, PdvEmp_Aut FROM PdvEmp WHERE PdvEmp_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", mEmp)
            Using dar As SqlDataReader = cmd.ExecuteReader
                If dar.Read Then
                    mNomEmpL = If(dar.IsDBNull(0), "", dar.GetString(0).Trim)
                    mAut = If(dar.IsDBNull(1), "", dar.GetString(1).Trim)
                End If
            End Using
        Catch ex As Exception
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>Modes 4, 5 and 6 (the till's "Alta de Upc/Sku", "Alta clientes", "Alta de plus") open their screen and end with it.</summary>
    Friend Sub Abrir_Modo()
        Select Case mMet
            Case 4
                Dim objFrm As New frmPdv_AltaSku
                objFrm.ShowDialog() : objFrm.Dispose()
                Me.Close()
            Case 5
                Dim objFrm As New frmPdv_AltaClientes
                objFrm.ShowDialog() : objFrm.Dispose()
                Me.Close()
            Case 6
                Dim objFrm As New frmPdv_AltaPlu
                objFrm.ShowDialog() : objFrm.Dispose()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Puts the local SQL instance back in view after a screen closes: reads the instance file
    ''' (as the till's Leer_InstLoc does) into mInstLoc and txtInstLoc, and restores the live
    ''' database's connection and name in case a screen pointed them at another day's database.
    ''' </summary>
    Private Sub Instancia_Local()
        Try
            objStreamReader = New StreamReader(Mid(CurDir(), 1, 2) & "\SierraDocs\" & "InstLoc.txt")
            strLinea = objStreamReader.ReadLine()
            Try
                mInstLoc = strLinea.Trim
            Catch ex As Exception
                mInstLoc = ""
            End Try
            objStreamReader.Close()
        Catch ex As Exception
        End Try
        txtInstLoc.Text = mInstLoc
        If modstrcnnBDPdvOri <> "" Then modstrcnnBDPdv = modstrcnnBDPdvOri
        modstrBDPdv = "BDPdv"
    End Sub

    ''' <summary>The queries print through the report engine: True when it can be created.</summary>
    Private Function Validar_crystal() As Boolean
        Try
            Dim cyr As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            cyr.Close()
            Return True
        Catch ex As Exception
            Beep()
            MessageBox.Show("No está instalado Crystal Reports." & Chr(13) & ex.Message, "Crystal Reports", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Fills davCdx from strCdx, as Exhibe_Ctas2 fills davCdx2 from strCdx2.</summary>
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>Writes txtInstLoc to the instance file, as the till's btnInstLoc_Click does.</summary>
    Private Sub btnInstLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstLoc.Click
        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\" & "InstLoc.txt")
        Catch ex As Exception
        End Try
        Try
            mInstLoc = txtInstLoc.Text.Trim
        Catch ex As Exception
            mInstLoc = ""
        End Try
        Try
            Dim F As System.IO.StreamWriter
            F = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\" & "InstLoc.txt", True)
            F.WriteLine(mInstLoc, True)
            F.Close()
        Catch ex As Exception
        End Try
        txtInstLoc.Visible = False
        btnInstLoc.Visible = False
        strTipo = "M"
        strActividad = "Modificación: Se modifica instancia local a " & mInstLoc
        Registra_seguridad()
    End Sub

    ''' <summary>The disk-space labels: a click reads the drive again.</summary>
    Private Sub lblDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDisp.Click, lblTotal.Click
        Exhibir_EspacioEnDisco()
    End Sub

    Private Sub frmPdv_MenuPrincipal_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Mono puts the MainMenu on the window after Load returns; a Close inside Load (refused start, no database,
        ' login cancelled) has destroyed that window by then. Without the menu those starts end cleanly, as 008's do.
        Me.Menu = Nothing
        If modClaveUsuarioAcceso <> "" Then
            frmfin = New frmPdv_Fin
            frmfin.ShowDialog()
            frmfin.Dispose()
        End If
    End Sub
End Class

Partial Public Class frmPdv_MenuPrincipal
    ''' <summary>
    ''' The Anv, Iar and Pru report sets of "Enviar a gerente" (Enviar_ReportesPos): as Enviar_Email_Avt,
    ''' each attaches the set's PDFs of this location (mPathPdfAud, "loc Anv*.pdf" ...) whose position
    ''' in mMetVec is "1", and sends them to strEmail1; bolInter tells whether the mail went out.
    ''' </summary>
    Private Sub Enviar_Email_Anv()
        Enviar_Email_Set("Anv")
    End Sub

    Private Sub Enviar_Email_Iar()
        Enviar_Email_Set("Iar")
    End Sub

    Private Sub Enviar_Email_Pru()
        Enviar_Email_Set("Pru")
    End Sub

    Private Sub Enviar_Email_Set(ByVal strSet As String)
        bolInter = False
        Try
            Dim strPdfs() As String = Directory.GetFiles(mPathPdfAud, modNumLoc & " " & strSet & "*.pdf")
            Array.Sort(strPdfs)
            Dim MyMail As New System.Net.Mail.MailMessage
            MyMail.From = New System.Net.Mail.MailAddress(mDeEmi)
            MyMail.To.Add(strEmail1)
            MyMail.Subject = "Ventas del " & strFechaVta & "  " & mAsuEmi
            MyMail.Body = "Ventas del " & strFechaVta & "  " & vbCrLf & mMsgEmi
            For intRep = 1 To strPdfs.Length
                If Mid(mMetVec, intRep, 1) = "1" Then MyMail.Attachments.Add(New System.Net.Mail.Attachment(strPdfs(intRep - 1)))
            Next
            If MyMail.Attachments.Count = 0 Then Exit Sub
            Dim SmtpMail As New System.Net.Mail.SmtpClient(mSvrSmtp, CInt(Val(mPtoSmtp)))
            SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
            SmtpMail.EnableSsl = (Val(mSegSmtp) <> 1)
            Try
                SmtpMail.Send(MyMail)
                bolInter = True
                MyMail.Attachments.Dispose()
            Catch ex As Exception
                MyMail.Attachments.Dispose()
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
