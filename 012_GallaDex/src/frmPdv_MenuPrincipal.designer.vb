Partial Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblBDCer = New System.Windows.Forms.Label
        Me.lblBDVip = New System.Windows.Forms.Label
        Me.lblBDRfc = New System.Windows.Forms.Label
        Me.lblBDOpe = New System.Windows.Forms.Label
        Me.lblBdNom = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDisp = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblBdCxc = New System.Windows.Forms.Label
        Me.lblNvaVer = New System.Windows.Forms.Label
        Me.lblBdAnv = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblBDAvt = New System.Windows.Forms.Label
        Me.lblBdWeb = New System.Windows.Forms.Label
        Me.lblBdCxp = New System.Windows.Forms.Label
        Me.lblBdCnt = New System.Windows.Forms.Label
        Me.txtInstLoc = New System.Windows.Forms.TextBox
        Me.btnInstLoc = New System.Windows.Forms.Button
        Me.lblVer = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.picNet = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.picLogoM = New System.Windows.Forms.PictureBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeplusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltamúltipleDePlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDePreciostemporalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.AltaDeupcskusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ModificaciónDePreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BajaMúltipleDePlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ActualizarTablaDePreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.TablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AsignarplusEnTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TerminalesPosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TerminalesPOSToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.EstrategiaDePreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrutamientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrutamientoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.TablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MensajesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MotivosDeCancelaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.EmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlusToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.UpcSkusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.TableosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LocalizacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TerminalesPosToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrutamientoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.EmpleadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ClientesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.PuntoDeventaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatosGeneralesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LiberarConcurrenciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.CorreoElectrónicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsultarCorreosEnviadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdministradorDeMesasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificarSeccionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AsignarMesasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.SucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ALtaDeSucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActualizarCatálogosDeSucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsultarVentasDeSucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsulToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.CierreManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExhibirVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManuelasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeMantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeActualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "GRAPH03.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "Books 9.ico")
        Me.imlToolBar.Images.SetKeyName(17, "REFBAR.ICO")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(441, 458)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 138
        Me.Button1.Text = "Musica"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Instancia de Servidor POS"
        Me.sbpServidorAutorizado.Width = 200
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 539)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 122
        Me.sbaPrincipal.Visible = False
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 561)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(640, 14)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 139
        Me.pbar1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblBDCer
        '
        Me.lblBDCer.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDCer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBDCer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDCer.ForeColor = System.Drawing.Color.Black
        Me.lblBDCer.Location = New System.Drawing.Point(506, 543)
        Me.lblBDCer.Name = "lblBDCer"
        Me.lblBDCer.Size = New System.Drawing.Size(65, 16)
        Me.lblBDCer.TabIndex = 142
        Me.lblBDCer.Text = "BDCer = 1"
        Me.lblBDCer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDCer, "Base de datos certificados")
        Me.lblBDCer.Visible = False
        '
        'lblBDVip
        '
        Me.lblBDVip.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDVip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBDVip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDVip.ForeColor = System.Drawing.Color.Black
        Me.lblBDVip.Location = New System.Drawing.Point(571, 543)
        Me.lblBDVip.Name = "lblBDVip"
        Me.lblBDVip.Size = New System.Drawing.Size(65, 16)
        Me.lblBDVip.TabIndex = 141
        Me.lblBDVip.Text = "BDVip = 1"
        Me.lblBDVip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDVip, "Base de datos recompensas o cliente frecuente")
        Me.lblBDVip.Visible = False
        '
        'lblBDRfc
        '
        Me.lblBDRfc.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDRfc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBDRfc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDRfc.ForeColor = System.Drawing.Color.Black
        Me.lblBDRfc.Location = New System.Drawing.Point(636, 543)
        Me.lblBDRfc.Name = "lblBDRfc"
        Me.lblBDRfc.Size = New System.Drawing.Size(65, 16)
        Me.lblBDRfc.TabIndex = 143
        Me.lblBDRfc.Text = "BDRfc = 1"
        Me.lblBDRfc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDRfc, "Base de datos facturación Rfc")
        Me.lblBDRfc.Visible = False
        '
        'lblBDOpe
        '
        Me.lblBDOpe.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDOpe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBDOpe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDOpe.ForeColor = System.Drawing.Color.Black
        Me.lblBDOpe.Location = New System.Drawing.Point(701, 543)
        Me.lblBDOpe.Name = "lblBDOpe"
        Me.lblBDOpe.Size = New System.Drawing.Size(65, 16)
        Me.lblBDOpe.TabIndex = 144
        Me.lblBDOpe.Text = "BDOpe = 1"
        Me.lblBDOpe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDOpe, "Base de datos operación")
        Me.lblBDOpe.Visible = False
        '
        'lblBdNom
        '
        Me.lblBdNom.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdNom.ForeColor = System.Drawing.Color.Black
        Me.lblBdNom.Location = New System.Drawing.Point(766, 543)
        Me.lblBdNom.Name = "lblBdNom"
        Me.lblBdNom.Size = New System.Drawing.Size(65, 16)
        Me.lblBdNom.TabIndex = 145
        Me.lblBdNom.Text = "BDNom = 1"
        Me.lblBdNom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdNom, "Base de datos nómina")
        Me.lblBdNom.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDisp)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(335, 414)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 41)
        Me.GroupBox1.TabIndex = 147
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'lblDisp
        '
        Me.lblDisp.ForeColor = System.Drawing.Color.Red
        Me.lblDisp.Location = New System.Drawing.Point(99, 24)
        Me.lblDisp.Name = "lblDisp"
        Me.lblDisp.Size = New System.Drawing.Size(70, 13)
        Me.lblDisp.TabIndex = 3
        Me.lblDisp.Text = "147.00 GB"
        Me.lblDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDisp, "Espacio disponible en el disco duro")
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(102, 10)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(67, 13)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "463.00 GB"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotal, "Espacio total en el disco duro")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(5, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Espacio disponible"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Espacio total"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBdCxc
        '
        Me.lblBdCxc.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdCxc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdCxc.ForeColor = System.Drawing.Color.Black
        Me.lblBdCxc.Location = New System.Drawing.Point(831, 543)
        Me.lblBdCxc.Name = "lblBdCxc"
        Me.lblBdCxc.Size = New System.Drawing.Size(65, 16)
        Me.lblBdCxc.TabIndex = 148
        Me.lblBdCxc.Text = "BDCxc = 1"
        Me.lblBdCxc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdCxc, "Base de datos cuentas por cobrar")
        Me.lblBdCxc.Visible = False
        '
        'lblNvaVer
        '
        Me.lblNvaVer.AutoSize = True
        Me.lblNvaVer.BackColor = System.Drawing.Color.Red
        Me.lblNvaVer.ForeColor = System.Drawing.Color.White
        Me.lblNvaVer.Location = New System.Drawing.Point(33, 543)
        Me.lblNvaVer.Name = "lblNvaVer"
        Me.lblNvaVer.Size = New System.Drawing.Size(203, 13)
        Me.lblNvaVer.TabIndex = 149
        Me.lblNvaVer.Text = "Nueva versión  1.4.5.10523  20/04/2020"
        '
        'lblBdAnv
        '
        Me.lblBdAnv.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdAnv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdAnv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdAnv.ForeColor = System.Drawing.Color.Black
        Me.lblBdAnv.Location = New System.Drawing.Point(896, 543)
        Me.lblBdAnv.Name = "lblBdAnv"
        Me.lblBdAnv.Size = New System.Drawing.Size(65, 16)
        Me.lblBdAnv.TabIndex = 150
        Me.lblBdAnv.Text = "BDAnv = 1"
        Me.lblBdAnv.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdAnv, "Base de datos estadística de ventas")
        Me.lblBdAnv.Visible = False
        '
        'lblBDAvt
        '
        Me.lblBDAvt.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDAvt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBDAvt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDAvt.ForeColor = System.Drawing.Color.Black
        Me.lblBDAvt.Location = New System.Drawing.Point(961, 543)
        Me.lblBDAvt.Name = "lblBDAvt"
        Me.lblBDAvt.Size = New System.Drawing.Size(65, 16)
        Me.lblBDAvt.TabIndex = 151
        Me.lblBDAvt.Text = "BDAvt = 1"
        Me.lblBDAvt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDAvt, "Base de datos auditoria de ventas")
        Me.lblBDAvt.Visible = False
        '
        'lblBdWeb
        '
        Me.lblBdWeb.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdWeb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdWeb.ForeColor = System.Drawing.Color.Black
        Me.lblBdWeb.Location = New System.Drawing.Point(441, 543)
        Me.lblBdWeb.Name = "lblBdWeb"
        Me.lblBdWeb.Size = New System.Drawing.Size(65, 16)
        Me.lblBdWeb.TabIndex = 152
        Me.lblBdWeb.Text = "BDWeb = 1"
        Me.lblBdWeb.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdWeb, "Base de datos facturación Web")
        Me.lblBdWeb.Visible = False
        '
        'lblBdCxp
        '
        Me.lblBdCxp.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdCxp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdCxp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdCxp.ForeColor = System.Drawing.Color.Black
        Me.lblBdCxp.Location = New System.Drawing.Point(376, 543)
        Me.lblBdCxp.Name = "lblBdCxp"
        Me.lblBdCxp.Size = New System.Drawing.Size(65, 16)
        Me.lblBdCxp.TabIndex = 155
        Me.lblBdCxp.Text = "BDCxp = 1"
        Me.lblBdCxp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdCxp, "Base de datos cuentas por pagar")
        Me.lblBdCxp.Visible = False
        '
        'lblBdCnt
        '
        Me.lblBdCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBdCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdCnt.ForeColor = System.Drawing.Color.Black
        Me.lblBdCnt.Location = New System.Drawing.Point(311, 543)
        Me.lblBdCnt.Name = "lblBdCnt"
        Me.lblBdCnt.Size = New System.Drawing.Size(65, 16)
        Me.lblBdCnt.TabIndex = 156
        Me.lblBdCnt.Text = "BDCnt = 1"
        Me.lblBdCnt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBdCnt, "Base de datos contabilidad")
        Me.lblBdCnt.Visible = False
        '
        'txtInstLoc
        '
        Me.txtInstLoc.Location = New System.Drawing.Point(52, 490)
        Me.txtInstLoc.Name = "txtInstLoc"
        Me.txtInstLoc.Size = New System.Drawing.Size(245, 20)
        Me.txtInstLoc.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.txtInstLoc, "Instancia local Svr\instancia")
        Me.txtInstLoc.Visible = False
        '
        'btnInstLoc
        '
        Me.btnInstLoc.BackgroundImage = CType(resources.GetObject("btnInstLoc.BackgroundImage"), System.Drawing.Image)
        Me.btnInstLoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInstLoc.Location = New System.Drawing.Point(295, 485)
        Me.btnInstLoc.Name = "btnInstLoc"
        Me.btnInstLoc.Size = New System.Drawing.Size(30, 30)
        Me.btnInstLoc.TabIndex = 158
        Me.btnInstLoc.Text = "Button2"
        Me.ToolTip1.SetToolTip(Me.btnInstLoc, "Grabar instancia local")
        Me.btnInstLoc.UseVisualStyleBackColor = True
        Me.btnInstLoc.Visible = False
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(33, 516)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 163
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1.png")
        Me.ImageList1.Images.SetKeyName(1, "2.png")
        Me.ImageList1.Images.SetKeyName(2, "3.png")
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(257, 544)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(20, 17)
        Me.ListBox1.TabIndex = 153
        Me.ListBox1.Visible = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(448, 516)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 124
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(534, 483)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 136
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(339, 458)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 123
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label3.ImageList = Me.imlToolBar
        Me.Label3.Location = New System.Drawing.Point(18, 177)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(358, 48)
        Me.Label3.TabIndex = 160
        Me.Label3.Text = "PUNTO DE VENTA"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(83, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 161
        Me.picLogoM.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.AcercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 25)
        Me.MenuStrip1.TabIndex = 162
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlusToolStripMenuItem, Me.ToolStripMenuItem1, Me.TablerosToolStripMenuItem, Me.TerminalesPosToolStripMenuItem, Me.EnrutamientoToolStripMenuItem, Me.ToolStripMenuItem2, Me.TablasDeIvaToolStripMenuItem, Me.MensajesToolStripMenuItem, Me.MotivosDeCancelaciónToolStripMenuItem, Me.ToolStripMenuItem3, Me.EmpleadosToolStripMenuItem, Me.ClientesToolStripMenuItem})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(64, 21)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        '
        'PlusToolStripMenuItem
        '
        Me.PlusToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeplusToolStripMenuItem, Me.AltamúltipleDePlusToolStripMenuItem, Me.AltaDePreciostemporalesToolStripMenuItem, Me.ToolStripMenuItem4, Me.AltaDeupcskusToolStripMenuItem, Me.ToolStripMenuItem5, Me.ModificaciónDePreciosToolStripMenuItem, Me.BajaMúltipleDePlusToolStripMenuItem, Me.ToolStripMenuItem6, Me.ActualizarTablaDePreciosToolStripMenuItem})
        Me.PlusToolStripMenuItem.Image = CType(resources.GetObject("PlusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PlusToolStripMenuItem.Name = "PlusToolStripMenuItem"
        Me.PlusToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.PlusToolStripMenuItem.Text = "&Plus"
        '
        'AltaDeplusToolStripMenuItem
        '
        Me.AltaDeplusToolStripMenuItem.Image = CType(resources.GetObject("AltaDeplusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeplusToolStripMenuItem.Name = "AltaDeplusToolStripMenuItem"
        Me.AltaDeplusToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AltaDeplusToolStripMenuItem.Text = "&Alta de &plus"
        '
        'AltamúltipleDePlusToolStripMenuItem
        '
        Me.AltamúltipleDePlusToolStripMenuItem.Image = CType(resources.GetObject("AltamúltipleDePlusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltamúltipleDePlusToolStripMenuItem.Name = "AltamúltipleDePlusToolStripMenuItem"
        Me.AltamúltipleDePlusToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AltamúltipleDePlusToolStripMenuItem.Text = "Alta &múltiple de plus"
        '
        'AltaDePreciostemporalesToolStripMenuItem
        '
        Me.AltaDePreciostemporalesToolStripMenuItem.Image = CType(resources.GetObject("AltaDePreciostemporalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDePreciostemporalesToolStripMenuItem.Name = "AltaDePreciostemporalesToolStripMenuItem"
        Me.AltaDePreciostemporalesToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AltaDePreciostemporalesToolStripMenuItem.Text = "Alta de precios &temporales"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(231, 6)
        '
        'AltaDeupcskusToolStripMenuItem
        '
        Me.AltaDeupcskusToolStripMenuItem.Image = CType(resources.GetObject("AltaDeupcskusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeupcskusToolStripMenuItem.Name = "AltaDeupcskusToolStripMenuItem"
        Me.AltaDeupcskusToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AltaDeupcskusToolStripMenuItem.Text = "&Alta de &upc/skus"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(231, 6)
        '
        'ModificaciónDePreciosToolStripMenuItem
        '
        Me.ModificaciónDePreciosToolStripMenuItem.Image = CType(resources.GetObject("ModificaciónDePreciosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaciónDePreciosToolStripMenuItem.Name = "ModificaciónDePreciosToolStripMenuItem"
        Me.ModificaciónDePreciosToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ModificaciónDePreciosToolStripMenuItem.Text = "&Modificación de precios"
        '
        'BajaMúltipleDePlusToolStripMenuItem
        '
        Me.BajaMúltipleDePlusToolStripMenuItem.Image = CType(resources.GetObject("BajaMúltipleDePlusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BajaMúltipleDePlusToolStripMenuItem.Name = "BajaMúltipleDePlusToolStripMenuItem"
        Me.BajaMúltipleDePlusToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.BajaMúltipleDePlusToolStripMenuItem.Text = "&Baja múltiple de plus"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(231, 6)
        '
        'ActualizarTablaDePreciosToolStripMenuItem
        '
        Me.ActualizarTablaDePreciosToolStripMenuItem.Image = CType(resources.GetObject("ActualizarTablaDePreciosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarTablaDePreciosToolStripMenuItem.Name = "ActualizarTablaDePreciosToolStripMenuItem"
        Me.ActualizarTablaDePreciosToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ActualizarTablaDePreciosToolStripMenuItem.Text = "&Actualizar tabla de precios"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(212, 6)
        '
        'TablerosToolStripMenuItem
        '
        Me.TablerosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeTablerosToolStripMenuItem, Me.AsignarplusEnTablerosToolStripMenuItem})
        Me.TablerosToolStripMenuItem.Image = CType(resources.GetObject("TablerosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TablerosToolStripMenuItem.Name = "TablerosToolStripMenuItem"
        Me.TablerosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.TablerosToolStripMenuItem.Text = "&Tableros"
        '
        'AltaDeTablerosToolStripMenuItem
        '
        Me.AltaDeTablerosToolStripMenuItem.Image = CType(resources.GetObject("AltaDeTablerosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeTablerosToolStripMenuItem.Name = "AltaDeTablerosToolStripMenuItem"
        Me.AltaDeTablerosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.AltaDeTablerosToolStripMenuItem.Text = "&Alta de tableros"
        '
        'AsignarplusEnTablerosToolStripMenuItem
        '
        Me.AsignarplusEnTablerosToolStripMenuItem.Image = CType(resources.GetObject("AsignarplusEnTablerosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AsignarplusEnTablerosToolStripMenuItem.Name = "AsignarplusEnTablerosToolStripMenuItem"
        Me.AsignarplusEnTablerosToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.AsignarplusEnTablerosToolStripMenuItem.Text = "Asignar &plus en tableros"
        '
        'TerminalesPosToolStripMenuItem
        '
        Me.TerminalesPosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LocalizacionesToolStripMenuItem, Me.TerminalesPOSToolStripMenuItem1, Me.ToolStripMenuItem9, Me.EstrategiaDePreciosToolStripMenuItem})
        Me.TerminalesPosToolStripMenuItem.Image = CType(resources.GetObject("TerminalesPosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TerminalesPosToolStripMenuItem.Name = "TerminalesPosToolStripMenuItem"
        Me.TerminalesPosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.TerminalesPosToolStripMenuItem.Text = "T&erminales pos"
        '
        'LocalizacionesToolStripMenuItem
        '
        Me.LocalizacionesToolStripMenuItem.Image = CType(resources.GetObject("LocalizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LocalizacionesToolStripMenuItem.Name = "LocalizacionesToolStripMenuItem"
        Me.LocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.LocalizacionesToolStripMenuItem.Text = "&Localizaciones"
        '
        'TerminalesPOSToolStripMenuItem1
        '
        Me.TerminalesPOSToolStripMenuItem1.Image = CType(resources.GetObject("TerminalesPOSToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.TerminalesPOSToolStripMenuItem1.Name = "TerminalesPOSToolStripMenuItem1"
        Me.TerminalesPOSToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.TerminalesPOSToolStripMenuItem1.Text = "&Terminales pos"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(197, 6)
        '
        'EstrategiaDePreciosToolStripMenuItem
        '
        Me.EstrategiaDePreciosToolStripMenuItem.Image = CType(resources.GetObject("EstrategiaDePreciosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EstrategiaDePreciosToolStripMenuItem.Name = "EstrategiaDePreciosToolStripMenuItem"
        Me.EstrategiaDePreciosToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.EstrategiaDePreciosToolStripMenuItem.Text = "&Estrategia de precios"
        '
        'EnrutamientoToolStripMenuItem
        '
        Me.EnrutamientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeImpresorasToolStripMenuItem, Me.EnrutamientoToolStripMenuItem1})
        Me.EnrutamientoToolStripMenuItem.Image = CType(resources.GetObject("EnrutamientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EnrutamientoToolStripMenuItem.Name = "EnrutamientoToolStripMenuItem"
        Me.EnrutamientoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EnrutamientoToolStripMenuItem.Text = "&Enrutamiento"
        '
        'AltaDeImpresorasToolStripMenuItem
        '
        Me.AltaDeImpresorasToolStripMenuItem.Image = CType(resources.GetObject("AltaDeImpresorasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeImpresorasToolStripMenuItem.Name = "AltaDeImpresorasToolStripMenuItem"
        Me.AltaDeImpresorasToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AltaDeImpresorasToolStripMenuItem.Text = "&Alta de impresoras"
        '
        'EnrutamientoToolStripMenuItem1
        '
        Me.EnrutamientoToolStripMenuItem1.Image = CType(resources.GetObject("EnrutamientoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EnrutamientoToolStripMenuItem1.Name = "EnrutamientoToolStripMenuItem1"
        Me.EnrutamientoToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.EnrutamientoToolStripMenuItem1.Text = "&Enrutamiento"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(212, 6)
        '
        'TablasDeIvaToolStripMenuItem
        '
        Me.TablasDeIvaToolStripMenuItem.Image = CType(resources.GetObject("TablasDeIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TablasDeIvaToolStripMenuItem.Name = "TablasDeIvaToolStripMenuItem"
        Me.TablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.TablasDeIvaToolStripMenuItem.Text = "T&ablas de &iva"
        '
        'MensajesToolStripMenuItem
        '
        Me.MensajesToolStripMenuItem.Image = CType(resources.GetObject("MensajesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MensajesToolStripMenuItem.Name = "MensajesToolStripMenuItem"
        Me.MensajesToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.MensajesToolStripMenuItem.Text = "&Mensajes"
        '
        'MotivosDeCancelaciónToolStripMenuItem
        '
        Me.MotivosDeCancelaciónToolStripMenuItem.Image = CType(resources.GetObject("MotivosDeCancelaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MotivosDeCancelaciónToolStripMenuItem.Name = "MotivosDeCancelaciónToolStripMenuItem"
        Me.MotivosDeCancelaciónToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.MotivosDeCancelaciónToolStripMenuItem.Text = "Motivos de Ca&ncelación"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(212, 6)
        '
        'EmpleadosToolStripMenuItem
        '
        Me.EmpleadosToolStripMenuItem.Image = CType(resources.GetObject("EmpleadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmpleadosToolStripMenuItem.Name = "EmpleadosToolStripMenuItem"
        Me.EmpleadosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EmpleadosToolStripMenuItem.Text = "E&mpleados"
        '
        'ClientesToolStripMenuItem
        '
        Me.ClientesToolStripMenuItem.Image = CType(resources.GetObject("ClientesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClientesToolStripMenuItem.Name = "ClientesToolStripMenuItem"
        Me.ClientesToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ClientesToolStripMenuItem.Text = "&Clientes"
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlusToolStripMenuItem1, Me.UpcSkusToolStripMenuItem, Me.ToolStripMenuItem7, Me.TableosToolStripMenuItem, Me.LocalizacionesToolStripMenuItem1, Me.TerminalesPosToolStripMenuItem2, Me.ToolStripMenuItem8, Me.ImpresorasToolStripMenuItem, Me.EnrutamientoToolStripMenuItem2, Me.ToolStripMenuItem10, Me.EmpleadosToolStripMenuItem1, Me.ClientesToolStripMenuItem1, Me.ToolStripMenuItem11, Me.PuntoDeventaToolStripMenuItem})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(89, 21)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        '
        'PlusToolStripMenuItem1
        '
        Me.PlusToolStripMenuItem1.Image = CType(resources.GetObject("PlusToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PlusToolStripMenuItem1.Name = "PlusToolStripMenuItem1"
        Me.PlusToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.PlusToolStripMenuItem1.Text = "&Plus"
        '
        'UpcSkusToolStripMenuItem
        '
        Me.UpcSkusToolStripMenuItem.Image = CType(resources.GetObject("UpcSkusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpcSkusToolStripMenuItem.Name = "UpcSkusToolStripMenuItem"
        Me.UpcSkusToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UpcSkusToolStripMenuItem.Text = "&Upc/Skus"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(161, 6)
        '
        'TableosToolStripMenuItem
        '
        Me.TableosToolStripMenuItem.Image = CType(resources.GetObject("TableosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TableosToolStripMenuItem.Name = "TableosToolStripMenuItem"
        Me.TableosToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TableosToolStripMenuItem.Text = "&Tableros"
        '
        'LocalizacionesToolStripMenuItem1
        '
        Me.LocalizacionesToolStripMenuItem1.Image = CType(resources.GetObject("LocalizacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.LocalizacionesToolStripMenuItem1.Name = "LocalizacionesToolStripMenuItem1"
        Me.LocalizacionesToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.LocalizacionesToolStripMenuItem1.Text = "&Localizaciones"
        '
        'TerminalesPosToolStripMenuItem2
        '
        Me.TerminalesPosToolStripMenuItem2.Image = CType(resources.GetObject("TerminalesPosToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.TerminalesPosToolStripMenuItem2.Name = "TerminalesPosToolStripMenuItem2"
        Me.TerminalesPosToolStripMenuItem2.Size = New System.Drawing.Size(164, 22)
        Me.TerminalesPosToolStripMenuItem2.Text = "&Terminales pos"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(161, 6)
        '
        'ImpresorasToolStripMenuItem
        '
        Me.ImpresorasToolStripMenuItem.Image = CType(resources.GetObject("ImpresorasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImpresorasToolStripMenuItem.Name = "ImpresorasToolStripMenuItem"
        Me.ImpresorasToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ImpresorasToolStripMenuItem.Text = "&Impresoras"
        '
        'EnrutamientoToolStripMenuItem2
        '
        Me.EnrutamientoToolStripMenuItem2.Image = CType(resources.GetObject("EnrutamientoToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.EnrutamientoToolStripMenuItem2.Name = "EnrutamientoToolStripMenuItem2"
        Me.EnrutamientoToolStripMenuItem2.Size = New System.Drawing.Size(164, 22)
        Me.EnrutamientoToolStripMenuItem2.Text = "&Enrutamiento"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(161, 6)
        '
        'EmpleadosToolStripMenuItem1
        '
        Me.EmpleadosToolStripMenuItem1.Image = CType(resources.GetObject("EmpleadosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EmpleadosToolStripMenuItem1.Name = "EmpleadosToolStripMenuItem1"
        Me.EmpleadosToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.EmpleadosToolStripMenuItem1.Text = "E&mpleados"
        '
        'ClientesToolStripMenuItem1
        '
        Me.ClientesToolStripMenuItem1.Image = CType(resources.GetObject("ClientesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ClientesToolStripMenuItem1.Name = "ClientesToolStripMenuItem1"
        Me.ClientesToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ClientesToolStripMenuItem1.Text = "&Clientes"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(161, 6)
        '
        'PuntoDeventaToolStripMenuItem
        '
        Me.PuntoDeventaToolStripMenuItem.Image = CType(resources.GetObject("PuntoDeventaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PuntoDeventaToolStripMenuItem.Name = "PuntoDeventaToolStripMenuItem"
        Me.PuntoDeventaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PuntoDeventaToolStripMenuItem.Text = "Punto de &venta"
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParámetrosToolStripMenuItem, Me.DatosGeneralesToolStripMenuItem, Me.LiberarConcurrenciaToolStripMenuItem, Me.ToolStripMenuItem12, Me.CorreoElectrónicoToolStripMenuItem, Me.AdministradorDeMesasToolStripMenuItem, Me.ToolStripMenuItem13, Me.SucursalesToolStripMenuItem, Me.ToolStripMenuItem14, Me.ConsulToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.CierreManualToolStripMenuItem})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(123, 21)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.ParámetrosToolStripMenuItem.Text = "&Parámetros"
        '
        'DatosGeneralesToolStripMenuItem
        '
        Me.DatosGeneralesToolStripMenuItem.Image = CType(resources.GetObject("DatosGeneralesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatosGeneralesToolStripMenuItem.Name = "DatosGeneralesToolStripMenuItem"
        Me.DatosGeneralesToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.DatosGeneralesToolStripMenuItem.Text = "&Datos generales"
        '
        'LiberarConcurrenciaToolStripMenuItem
        '
        Me.LiberarConcurrenciaToolStripMenuItem.Image = CType(resources.GetObject("LiberarConcurrenciaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LiberarConcurrenciaToolStripMenuItem.Name = "LiberarConcurrenciaToolStripMenuItem"
        Me.LiberarConcurrenciaToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.LiberarConcurrenciaToolStripMenuItem.Text = "&Liberar concurrencia"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(216, 6)
        '
        'CorreoElectrónicoToolStripMenuItem
        '
        Me.CorreoElectrónicoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem, Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem, Me.ConsultarCorreosEnviadosToolStripMenuItem})
        Me.CorreoElectrónicoToolStripMenuItem.Image = CType(resources.GetObject("CorreoElectrónicoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CorreoElectrónicoToolStripMenuItem.Name = "CorreoElectrónicoToolStripMenuItem"
        Me.CorreoElectrónicoToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.CorreoElectrónicoToolStripMenuItem.Text = "&Correo electrónico"
        '
        'AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem
        '
        Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Image = CType(resources.GetObject("AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Name = "AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem"
        Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.AltaDeServidroSmtpEmisorYMensajeToolStripMenuItem.Text = "&Alta de servidor Smtp, emisor y mensaje"
        '
        'ReenviarReportesDeÚltimoCierreToolStripMenuItem
        '
        Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem.Image = CType(resources.GetObject("ReenviarReportesDeÚltimoCierreToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem.Name = "ReenviarReportesDeÚltimoCierreToolStripMenuItem"
        Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ReenviarReportesDeÚltimoCierreToolStripMenuItem.Text = "&Re-enviar reportes de último cierre"
        '
        'ConsultarCorreosEnviadosToolStripMenuItem
        '
        Me.ConsultarCorreosEnviadosToolStripMenuItem.Image = CType(resources.GetObject("ConsultarCorreosEnviadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarCorreosEnviadosToolStripMenuItem.Name = "ConsultarCorreosEnviadosToolStripMenuItem"
        Me.ConsultarCorreosEnviadosToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ConsultarCorreosEnviadosToolStripMenuItem.Text = "&Consultar correos enviados"
        '
        'AdministradorDeMesasToolStripMenuItem
        '
        Me.AdministradorDeMesasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarSeccionesToolStripMenuItem, Me.AsignarMesasToolStripMenuItem})
        Me.AdministradorDeMesasToolStripMenuItem.Image = CType(resources.GetObject("AdministradorDeMesasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AdministradorDeMesasToolStripMenuItem.Name = "AdministradorDeMesasToolStripMenuItem"
        Me.AdministradorDeMesasToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.AdministradorDeMesasToolStripMenuItem.Text = "&Administrador de mesas"
        '
        'ModificarSeccionesToolStripMenuItem
        '
        Me.ModificarSeccionesToolStripMenuItem.Image = CType(resources.GetObject("ModificarSeccionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificarSeccionesToolStripMenuItem.Name = "ModificarSeccionesToolStripMenuItem"
        Me.ModificarSeccionesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ModificarSeccionesToolStripMenuItem.Text = "&Modificar secciones"
        '
        'AsignarMesasToolStripMenuItem
        '
        Me.AsignarMesasToolStripMenuItem.Image = CType(resources.GetObject("AsignarMesasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AsignarMesasToolStripMenuItem.Name = "AsignarMesasToolStripMenuItem"
        Me.AsignarMesasToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AsignarMesasToolStripMenuItem.Text = "&Asignar mesas"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(216, 6)
        '
        'SucursalesToolStripMenuItem
        '
        Me.SucursalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALtaDeSucursalesToolStripMenuItem, Me.ActualizarCatálogosDeSucursalesToolStripMenuItem, Me.ConsultarVentasDeSucursalesToolStripMenuItem})
        Me.SucursalesToolStripMenuItem.Image = CType(resources.GetObject("SucursalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SucursalesToolStripMenuItem.Name = "SucursalesToolStripMenuItem"
        Me.SucursalesToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.SucursalesToolStripMenuItem.Text = "&Sucursales"
        '
        'ALtaDeSucursalesToolStripMenuItem
        '
        Me.ALtaDeSucursalesToolStripMenuItem.Image = CType(resources.GetObject("ALtaDeSucursalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ALtaDeSucursalesToolStripMenuItem.Name = "ALtaDeSucursalesToolStripMenuItem"
        Me.ALtaDeSucursalesToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ALtaDeSucursalesToolStripMenuItem.Text = "&Alta de sucursales"
        '
        'ActualizarCatálogosDeSucursalesToolStripMenuItem
        '
        Me.ActualizarCatálogosDeSucursalesToolStripMenuItem.Image = CType(resources.GetObject("ActualizarCatálogosDeSucursalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ActualizarCatálogosDeSucursalesToolStripMenuItem.Name = "ActualizarCatálogosDeSucursalesToolStripMenuItem"
        Me.ActualizarCatálogosDeSucursalesToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ActualizarCatálogosDeSucursalesToolStripMenuItem.Text = "A&ctualizar catálogos de sucursales"
        '
        'ConsultarVentasDeSucursalesToolStripMenuItem
        '
        Me.ConsultarVentasDeSucursalesToolStripMenuItem.Image = CType(resources.GetObject("ConsultarVentasDeSucursalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarVentasDeSucursalesToolStripMenuItem.Name = "ConsultarVentasDeSucursalesToolStripMenuItem"
        Me.ConsultarVentasDeSucursalesToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ConsultarVentasDeSucursalesToolStripMenuItem.Text = "&Consultar ventas de sucursales"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(216, 6)
        '
        'ConsulToolStripMenuItem
        '
        Me.ConsulToolStripMenuItem.Image = CType(resources.GetObject("ConsulToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsulToolStripMenuItem.Name = "ConsulToolStripMenuItem"
        Me.ConsulToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.ConsulToolStripMenuItem.Text = "Consultar &seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.BorrarSeguridadToolStripMenuItem.Text = "&Borrar seguridad"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(216, 6)
        '
        'CierreManualToolStripMenuItem
        '
        Me.CierreManualToolStripMenuItem.Name = "CierreManualToolStripMenuItem"
        Me.CierreManualToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.CierreManualToolStripMenuItem.Text = "Ci&erre manual"
        Me.CierreManualToolStripMenuItem.Visible = False
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Image = CType(resources.GetObject("AcercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(155, 21)
        Me.AcercaDeToolStripMenuItem.Text = "&Acerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculadoraToolStripMenuItem, Me.ExhibirVentasToolStripMenuItem, Me.ManuelasToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(122, 21)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'CalculadoraToolStripMenuItem
        '
        Me.CalculadoraToolStripMenuItem.Image = CType(resources.GetObject("CalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculadoraToolStripMenuItem.Name = "CalculadoraToolStripMenuItem"
        Me.CalculadoraToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.CalculadoraToolStripMenuItem.Text = "&Calculadora"
        '
        'ExhibirVentasToolStripMenuItem
        '
        Me.ExhibirVentasToolStripMenuItem.Image = CType(resources.GetObject("ExhibirVentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExhibirVentasToolStripMenuItem.Name = "ExhibirVentasToolStripMenuItem"
        Me.ExhibirVentasToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ExhibirVentasToolStripMenuItem.Text = "&Exhibir ventas"
        '
        'ManuelasToolStripMenuItem
        '
        Me.ManuelasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeMantenimientoToolStripMenuItem, Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeActualizacionesToolStripMenuItem})
        Me.ManuelasToolStripMenuItem.Image = CType(resources.GetObject("ManuelasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManuelasToolStripMenuItem.Name = "ManuelasToolStripMenuItem"
        Me.ManuelasToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ManuelasToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDeMantenimientoToolStripMenuItem
        '
        Me.ManualDeMantenimientoToolStripMenuItem.Image = CType(resources.GetObject("ManualDeMantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeMantenimientoToolStripMenuItem.Name = "ManualDeMantenimientoToolStripMenuItem"
        Me.ManualDeMantenimientoToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ManualDeMantenimientoToolStripMenuItem.Text = "&Manual de mantenimiento"
        '
        'ManualDeoperaciónToolStripMenuItem
        '
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual de &operación"
        '
        'ManualDeActualizacionesToolStripMenuItem
        '
        Me.ManualDeActualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeActualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeActualizacionesToolStripMenuItem.Name = "ManualDeActualizacionesToolStripMenuItem"
        Me.ManualDeActualizacionesToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ManualDeActualizacionesToolStripMenuItem.Text = "Manual de actualizaciones"
        '
        'frmPdv_MenuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 575)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnInstLoc)
        Me.Controls.Add(Me.txtInstLoc)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.lblBdCnt)
        Me.Controls.Add(Me.lblBdCxp)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.lblBdWeb)
        Me.Controls.Add(Me.lblBDAvt)
        Me.Controls.Add(Me.lblBdAnv)
        Me.Controls.Add(Me.lblNvaVer)
        Me.Controls.Add(Me.lblBdCxc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblBdNom)
        Me.Controls.Add(Me.lblBDOpe)
        Me.Controls.Add(Me.lblBDRfc)
        Me.Controls.Add(Me.lblBDCer)
        Me.Controls.Add(Me.lblBDVip)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPdv_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SISTEMA  PUNTO  DE  VENTA  VALTERRA"
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
