<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaTabPre
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaTabPre))
        Me.cmsConMotCan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarMotivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCms = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSonNvo = New System.Windows.Forms.TextBox()
        Me.cmsSonNvo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtImp = New System.Windows.Forms.TextBox()
        Me.cmsConImp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbTamLet = New System.Windows.Forms.ComboBox()
        Me.txtImg = New System.Windows.Forms.TextBox()
        Me.cmsConsultarLogos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTabPre = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCve = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnImg = New System.Windows.Forms.Button()
        Me.btnSonido = New System.Windows.Forms.Button()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdTpo = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Cms = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Imagen = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Letra = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Imp = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.TabPre = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.CmdNvo = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.cmsConMotCan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsSonNvo.SuspendLayout()
        Me.cmsConImp.SuspendLayout()
        Me.cmsConsultarLogos.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdTpo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsConMotCan
        '
        Me.cmsConMotCan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarMotivosToolStripMenuItem})
        Me.cmsConMotCan.Name = "cmsConTab"
        Me.cmsConMotCan.Size = New System.Drawing.Size(256, 26)
        '
        'ConsultarMotivosToolStripMenuItem
        '
        Me.ConsultarMotivosToolStripMenuItem.Name = "ConsultarMotivosToolStripMenuItem"
        Me.ConsultarMotivosToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ConsultarMotivosToolStripMenuItem.Text = "&Consultar Motivos de Cancelación"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCms)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtSonNvo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtImp)
        Me.GroupBox1.Controls.Add(Me.cmbTamLet)
        Me.GroupBox1.Controls.Add(Me.txtImg)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTabPre)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(870, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtCms
        '
        Me.txtCms.Location = New System.Drawing.Point(816, 30)
        Me.txtCms.MaxLength = 6
        Me.txtCms.Name = "txtCms"
        Me.txtCms.Size = New System.Drawing.Size(48, 20)
        Me.txtCms.TabIndex = 72
        Me.txtCms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms, "Porcentaje comisión a plataforma")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(827, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "%Cms"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Porcentaje de comisión")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(539, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 13)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Ruta de sonido en comanda nueva"
        '
        'txtSonNvo
        '
        Me.txtSonNvo.ContextMenuStrip = Me.cmsSonNvo
        Me.txtSonNvo.Location = New System.Drawing.Point(540, 30)
        Me.txtSonNvo.MaxLength = 80
        Me.txtSonNvo.Name = "txtSonNvo"
        Me.txtSonNvo.Size = New System.Drawing.Size(270, 20)
        Me.txtSonNvo.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.txtSonNvo, "Clic derecho para consultar.  Ruta de sonido en comanda nueva")
        '
        'cmsSonNvo
        '
        Me.cmsSonNvo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsSonNvo.Name = "cmsConImp"
        Me.cmsSonNvo.Size = New System.Drawing.Size(170, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(169, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar sonidos"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(486, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Imp"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(446, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Letra"
        '
        'txtImp
        '
        Me.txtImp.ContextMenuStrip = Me.cmsConImp
        Me.txtImp.Location = New System.Drawing.Point(487, 30)
        Me.txtImp.MaxLength = 3
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(29, 20)
        Me.txtImp.TabIndex = 66
        Me.txtImp.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtImp, "Impresor.  Clic derecho para consultar.")
        '
        'cmsConImp
        '
        Me.cmsConImp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarImpresorasToolStripMenuItem})
        Me.cmsConImp.Name = "cmsConImp"
        Me.cmsConImp.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarImpresorasToolStripMenuItem
        '
        Me.ConsultarImpresorasToolStripMenuItem.Name = "ConsultarImpresorasToolStripMenuItem"
        Me.ConsultarImpresorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarImpresorasToolStripMenuItem.Text = "&Consultar Impresoras"
        '
        'cmbTamLet
        '
        Me.cmbTamLet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTamLet.FormattingEnabled = True
        Me.cmbTamLet.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbTamLet.Location = New System.Drawing.Point(446, 30)
        Me.cmbTamLet.Name = "cmbTamLet"
        Me.cmbTamLet.Size = New System.Drawing.Size(40, 21)
        Me.cmbTamLet.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbTamLet, "Seleccionar tamaño de letra")
        '
        'txtImg
        '
        Me.txtImg.ContextMenuStrip = Me.cmsConsultarLogos
        Me.txtImg.Location = New System.Drawing.Point(191, 30)
        Me.txtImg.MaxLength = 80
        Me.txtImg.Name = "txtImg"
        Me.txtImg.Size = New System.Drawing.Size(255, 20)
        Me.txtImg.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtImg, "Clic derecho para consultar.  Ruta de logos.")
        '
        'cmsConsultarLogos
        '
        Me.cmsConsultarLogos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsConsultarLogos.Name = "cmsConImp"
        Me.cmsConsultarLogos.Size = New System.Drawing.Size(158, 26)
        Me.ToolTip1.SetToolTip(Me.cmsConsultarLogos, "Clic derecho para consultar logos.")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar logos"
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(67, 30)
        Me.txtDes.MaxLength = 20
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(124, 20)
        Me.txtDes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del tipo")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(191, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(255, 16)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Ruta de imágen"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(67, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 16)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Descripción de tipo"
        '
        'txtTabPre
        '
        Me.txtTabPre.Location = New System.Drawing.Point(516, 30)
        Me.txtTabPre.MaxLength = 1
        Me.txtTabPre.Name = "txtTabPre"
        Me.txtTabPre.Size = New System.Drawing.Size(23, 20)
        Me.txtTabPre.TabIndex = 2
        Me.txtTabPre.Text = "1"
        Me.txtTabPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabPre, "Tabla de precios. de 1 a 9.  Enter para actualizar.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(516, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 16)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "TP"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Tabla de precios")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(47, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 16)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "N"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCve
        '
        Me.lblCve.Location = New System.Drawing.Point(47, 30)
        Me.lblCve.Name = "lblCve"
        Me.lblCve.Size = New System.Drawing.Size(20, 21)
        Me.lblCve.TabIndex = 43
        Me.lblCve.Text = "1"
        Me.lblCve.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCve, "Clave")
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
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(838, 309)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'btnImg
        '
        Me.btnImg.BackColor = System.Drawing.SystemColors.Control
        Me.btnImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImg.Location = New System.Drawing.Point(378, 309)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(120, 60)
        Me.btnImg.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.btnImg, "Imágen de botón")
        Me.btnImg.UseVisualStyleBackColor = False
        '
        'btnSonido
        '
        Me.btnSonido.BackgroundImage = CType(resources.GetObject("btnSonido.BackgroundImage"), System.Drawing.Image)
        Me.btnSonido.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSonido.Location = New System.Drawing.Point(711, 309)
        Me.btnSonido.Name = "btnSonido"
        Me.btnSonido.Size = New System.Drawing.Size(80, 40)
        Me.btnSonido.TabIndex = 110
        Me.btnSonido.Text = "Sonido"
        Me.ToolTip1.SetToolTip(Me.btnSonido, "Clic para escuchar sonido de recordatorio seleccionado")
        Me.btnSonido.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdTpo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 109)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(870, 195)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdTpo
        '
        Me.grdTpo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdTpo.CaptionVisible = False
        Me.grdTpo.DataMember = ""
        Me.grdTpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTpo.Location = New System.Drawing.Point(8, 11)
        Me.grdTpo.Name = "grdTpo"
        Me.grdTpo.ReadOnly = True
        Me.grdTpo.Size = New System.Drawing.Size(856, 177)
        Me.grdTpo.TabIndex = 57
        Me.grdTpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdTpo
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc, Me.Imagen, Me.Letra, Me.Imp, Me.TabPre, Me.CmdNvo, Me.Cms})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabTpo"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Cms
        '
        Me.Cms.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cms.Format = "#0.00"
        Me.Cms.FormatInfo = Nothing
        Me.Cms.HeaderText = "%Cms  ,"
        Me.Cms.MappingName = "aCms"
        Me.Cms.NullText = ""
        Me.Cms.ReadOnly = True
        Me.Cms.Width = 75
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(20, 384)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(894, 44)
        Me.ToolStrip1.TabIndex = 131
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "N"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 30
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción de tipo"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.Width = 150
        '
        'Imagen
        '
        Me.Imagen.Format = ""
        Me.Imagen.FormatInfo = Nothing
        Me.Imagen.HeaderText = "Ruta de imágen"
        Me.Imagen.MappingName = "aImg"
        Me.Imagen.NullText = ""
        Me.Imagen.Width = 250
        '
        'Letra
        '
        Me.Letra.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Letra.Format = ""
        Me.Letra.FormatInfo = Nothing
        Me.Letra.HeaderText = "Letra"
        Me.Letra.MappingName = "aTam"
        Me.Letra.NullText = ""
        Me.Letra.Width = 45
        '
        'Imp
        '
        Me.Imp.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp.Format = ""
        Me.Imp.FormatInfo = Nothing
        Me.Imp.HeaderText = "Imp"
        Me.Imp.MappingName = "aImp"
        Me.Imp.NullText = ""
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 37
        '
        'TabPre
        '
        Me.TabPre.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabPre.Format = ""
        Me.TabPre.FormatInfo = Nothing
        Me.TabPre.HeaderText = "Tab"
        Me.TabPre.MappingName = "aTab"
        Me.TabPre.NullText = ""
        Me.TabPre.ReadOnly = True
        Me.TabPre.Width = 45
        '
        'CmdNvo
        '
        Me.CmdNvo.Format = ""
        Me.CmdNvo.FormatInfo = Nothing
        Me.CmdNvo.HeaderText = "Sonido en comanda nueva"
        Me.CmdNvo.MappingName = "aNva"
        Me.CmdNvo.NullText = ""
        Me.CmdNvo.ReadOnly = True
        Me.CmdNvo.Width = 214
        '
        'frmPdv_AltaTabPre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 418)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnImg)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnSonido)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaTabPre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Asignar tabla de precios a tipo"
        Me.cmsConMotCan.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsSonNvo.ResumeLayout(False)
        Me.cmsConImp.ResumeLayout(False)
        Me.cmsConsultarLogos.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdTpo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCve As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConMotCan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarMotivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdTpo As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTabPre As System.Windows.Forms.TextBox
    Friend WithEvents TabPre As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtImg As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTamLet As System.Windows.Forms.ComboBox
    Friend WithEvents Imagen As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Letra As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnImg As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents Imp As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmsConImp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarImpresorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSonNvo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmsSonNvo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdNvo As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnSonido As System.Windows.Forms.Button
    Friend WithEvents cmsConsultarLogos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCms As System.Windows.Forms.TextBox
    Friend WithEvents Cms As System.Windows.Forms.DataGridTextBoxColumn
End Class
