Partial Class frmPdv_ActualizarPrecios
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ActualizarPrecios))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label()
        Me.grdLoc = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.btnAct = New System.Windows.Forms.Button()
        Me.btnActEmp = New System.Windows.Forms.Button()
        Me.btnActIns = New System.Windows.Forms.Button()
        Me.btnAltSku = New System.Windows.Forms.Button()
        Me.btnTc = New System.Windows.Forms.Button()
        Me.btnActPrv = New System.Windows.Forms.Button()
        Me.btnActCli = New System.Windows.Forms.Button()
        Me.btnActGpo = New System.Windows.Forms.Button()
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PBar = New System.Windows.Forms.ProgressBar()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.pBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkActTab = New System.Windows.Forms.CheckBox()
        Me.chkActHue = New System.Windows.Forms.CheckBox()
        Me.chkActRec = New System.Windows.Forms.CheckBox()
        Me.lblTc = New System.Windows.Forms.Label()
        Me.chkActAgr = New System.Windows.Forms.CheckBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AltaSucToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Lic = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Url = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConLoc.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(15, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(16, "Nuevo.png")
        Me.imlToolBar.Images.SetKeyName(17, "Altas3.png")
        Me.imlToolBar.Images.SetKeyName(18, "Altas.png")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(20, 361)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'grdLoc
        '
        Me.grdLoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdLoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdLoc.CaptionVisible = False
        Me.grdLoc.DataMember = ""
        Me.grdLoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLoc.Location = New System.Drawing.Point(8, 13)
        Me.grdLoc.Name = "grdLoc"
        Me.grdLoc.ReadOnly = True
        Me.grdLoc.Size = New System.Drawing.Size(620, 226)
        Me.grdLoc.TabIndex = 57
        Me.grdLoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdLoc, "Clic para eliminar sucursal de la lista")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdLoc
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Lic, Me.Desc, Me.Url})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabLoc"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'btnAct
        '
        Me.btnAct.BackgroundImage = CType(resources.GetObject("btnAct.BackgroundImage"), System.Drawing.Image)
        Me.btnAct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAct.ForeColor = System.Drawing.Color.White
        Me.btnAct.Location = New System.Drawing.Point(116, 414)
        Me.btnAct.Name = "btnAct"
        Me.btnAct.Size = New System.Drawing.Size(100, 63)
        Me.btnAct.TabIndex = 122
        Me.btnAct.Text = "Alta de plus"
        Me.ToolTip1.SetToolTip(Me.btnAct, "Alta de plus en PDV")
        Me.btnAct.UseVisualStyleBackColor = True
        '
        'btnActEmp
        '
        Me.btnActEmp.BackgroundImage = CType(resources.GetObject("btnActEmp.BackgroundImage"), System.Drawing.Image)
        Me.btnActEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActEmp.ForeColor = System.Drawing.Color.Black
        Me.btnActEmp.Location = New System.Drawing.Point(327, 414)
        Me.btnActEmp.Name = "btnActEmp"
        Me.btnActEmp.Size = New System.Drawing.Size(100, 63)
        Me.btnActEmp.TabIndex = 128
        Me.btnActEmp.Text = "Empleados"
        Me.ToolTip1.SetToolTip(Me.btnActEmp, "Alta y actualización de empleados en PDV")
        Me.btnActEmp.UseVisualStyleBackColor = True
        '
        'btnActIns
        '
        Me.btnActIns.BackgroundImage = CType(resources.GetObject("btnActIns.BackgroundImage"), System.Drawing.Image)
        Me.btnActIns.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActIns.ForeColor = System.Drawing.Color.White
        Me.btnActIns.Location = New System.Drawing.Point(222, 414)
        Me.btnActIns.Name = "btnActIns"
        Me.btnActIns.Size = New System.Drawing.Size(100, 63)
        Me.btnActIns.TabIndex = 131
        Me.btnActIns.Text = "Alta de insumos"
        Me.ToolTip1.SetToolTip(Me.btnActIns, "Alta de insumos en OPE")
        Me.btnActIns.UseVisualStyleBackColor = True
        '
        'btnAltSku
        '
        Me.btnAltSku.BackgroundImage = CType(resources.GetObject("btnAltSku.BackgroundImage"), System.Drawing.Image)
        Me.btnAltSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltSku.ForeColor = System.Drawing.Color.White
        Me.btnAltSku.Location = New System.Drawing.Point(10, 414)
        Me.btnAltSku.Name = "btnAltSku"
        Me.btnAltSku.Size = New System.Drawing.Size(100, 63)
        Me.btnAltSku.TabIndex = 134
        Me.btnAltSku.Text = "Alta SKUs/UPCs"
        Me.ToolTip1.SetToolTip(Me.btnAltSku, "Alta de SKUs / UPCs en PDV")
        Me.btnAltSku.UseVisualStyleBackColor = True
        '
        'btnTc
        '
        Me.btnTc.BackgroundImage = CType(resources.GetObject("btnTc.BackgroundImage"), System.Drawing.Image)
        Me.btnTc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTc.ForeColor = System.Drawing.Color.White
        Me.btnTc.Location = New System.Drawing.Point(540, 499)
        Me.btnTc.Name = "btnTc"
        Me.btnTc.Size = New System.Drawing.Size(100, 63)
        Me.btnTc.TabIndex = 135
        Me.btnTc.Text = "Tipo de cambio"
        Me.ToolTip1.SetToolTip(Me.btnTc, "Actualizar tipo de cambio en PDV")
        Me.btnTc.UseVisualStyleBackColor = True
        '
        'btnActPrv
        '
        Me.btnActPrv.BackgroundImage = CType(resources.GetObject("btnActPrv.BackgroundImage"), System.Drawing.Image)
        Me.btnActPrv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActPrv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActPrv.ForeColor = System.Drawing.Color.White
        Me.btnActPrv.Location = New System.Drawing.Point(434, 414)
        Me.btnActPrv.Name = "btnActPrv"
        Me.btnActPrv.Size = New System.Drawing.Size(100, 63)
        Me.btnActPrv.TabIndex = 137
        Me.btnActPrv.Text = "Proveedores"
        Me.ToolTip1.SetToolTip(Me.btnActPrv, "Alta y actualización de proveedores en OPE")
        Me.btnActPrv.UseVisualStyleBackColor = True
        '
        'btnActCli
        '
        Me.btnActCli.BackgroundImage = CType(resources.GetObject("btnActCli.BackgroundImage"), System.Drawing.Image)
        Me.btnActCli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActCli.ForeColor = System.Drawing.Color.White
        Me.btnActCli.Location = New System.Drawing.Point(434, 499)
        Me.btnActCli.Name = "btnActCli"
        Me.btnActCli.Size = New System.Drawing.Size(100, 63)
        Me.btnActCli.TabIndex = 140
        Me.btnActCli.Text = "Clientes"
        Me.ToolTip1.SetToolTip(Me.btnActCli, "Actualizar clientes en PDV")
        Me.btnActCli.UseVisualStyleBackColor = True
        '
        'btnActGpo
        '
        Me.btnActGpo.BackgroundImage = CType(resources.GetObject("btnActGpo.BackgroundImage"), System.Drawing.Image)
        Me.btnActGpo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActGpo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActGpo.ForeColor = System.Drawing.Color.Black
        Me.btnActGpo.Location = New System.Drawing.Point(540, 414)
        Me.btnActGpo.Name = "btnActGpo"
        Me.btnActGpo.Size = New System.Drawing.Size(100, 63)
        Me.btnActGpo.TabIndex = 141
        Me.btnActGpo.Text = "Grupos"
        Me.ToolTip1.SetToolTip(Me.btnActGpo, "Actualizar grupos en OPE")
        Me.btnActGpo.UseVisualStyleBackColor = True
        '
        'cmsConLoc
        '
        Me.cmsConLoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarLocalizacionesToolStripMenuItem})
        Me.cmsConLoc.Name = "cmsConLoc"
        Me.cmsConLoc.Size = New System.Drawing.Size(202, 26)
        '
        'ConsultarLocalizacionesToolStripMenuItem
        '
        Me.ConsultarLocalizacionesToolStripMenuItem.Name = "ConsultarLocalizacionesToolStripMenuItem"
        Me.ConsultarLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ConsultarLocalizacionesToolStripMenuItem.Text = "&Consultar localizaciones"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdLoc)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(638, 245)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(638, 65)
        Me.GroupBox1.TabIndex = 124
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Black", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(620, 23)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "ACTUALIZAR CATALOGOS EN SUCURSALES"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(193, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 13)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Alta y modificación de catálogos en las sucursales"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(115, 362)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 13)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Solo actualiza las sucursales que se exhiben "
        '
        'PBar
        '
        Me.PBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar.Location = New System.Drawing.Point(0, 577)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(654, 10)
        Me.PBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar.TabIndex = 125
        Me.PBar.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(123, 382)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(68, 13)
        Me.lblMsg.TabIndex = 126
        Me.lblMsg.Text = "Actualizando"
        '
        'pBar1
        '
        Me.pBar1.Location = New System.Drawing.Point(118, 398)
        Me.pBar1.Name = "pBar1"
        Me.pBar1.Size = New System.Drawing.Size(522, 10)
        Me.pBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar1.TabIndex = 127
        Me.pBar1.Visible = False
        '
        'chkActTab
        '
        Me.chkActTab.AutoSize = True
        Me.chkActTab.ForeColor = System.Drawing.Color.Red
        Me.chkActTab.Location = New System.Drawing.Point(120, 477)
        Me.chkActTab.Name = "chkActTab"
        Me.chkActTab.Size = New System.Drawing.Size(67, 17)
        Me.chkActTab.TabIndex = 129
        Me.chkActTab.Text = "Tableros"
        Me.chkActTab.UseVisualStyleBackColor = True
        '
        'chkActHue
        '
        Me.chkActHue.AutoSize = True
        Me.chkActHue.ForeColor = System.Drawing.Color.Red
        Me.chkActHue.Location = New System.Drawing.Point(331, 477)
        Me.chkActHue.Name = "chkActHue"
        Me.chkActHue.Size = New System.Drawing.Size(61, 17)
        Me.chkActHue.TabIndex = 130
        Me.chkActHue.Text = "Huellas"
        Me.chkActHue.UseVisualStyleBackColor = True
        '
        'chkActRec
        '
        Me.chkActRec.AutoSize = True
        Me.chkActRec.ForeColor = System.Drawing.Color.Red
        Me.chkActRec.Location = New System.Drawing.Point(226, 477)
        Me.chkActRec.Name = "chkActRec"
        Me.chkActRec.Size = New System.Drawing.Size(66, 17)
        Me.chkActRec.TabIndex = 132
        Me.chkActRec.Text = "Recetas"
        Me.chkActRec.UseVisualStyleBackColor = True
        '
        'lblTc
        '
        Me.lblTc.Location = New System.Drawing.Point(541, 562)
        Me.lblTc.Name = "lblTc"
        Me.lblTc.Size = New System.Drawing.Size(100, 13)
        Me.lblTc.TabIndex = 136
        Me.lblTc.Text = "17.50"
        Me.lblTc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkActAgr
        '
        Me.chkActAgr.AutoSize = True
        Me.chkActAgr.ForeColor = System.Drawing.Color.Red
        Me.chkActAgr.Location = New System.Drawing.Point(544, 477)
        Me.chkActAgr.Name = "chkActAgr"
        Me.chkActAgr.Size = New System.Drawing.Size(91, 17)
        Me.chkActAgr.TabIndex = 142
        Me.chkActAgr.Text = "Agrupaciones"
        Me.chkActAgr.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(10, 553)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 143
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.AltaSucToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(654, 44)
        Me.ToolStrip1.TabIndex = 144
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo almacén"
        '
        'AltaSucToolStripButton
        '
        Me.AltaSucToolStripButton.Image = CType(resources.GetObject("AltaSucToolStripButton.Image"), System.Drawing.Image)
        Me.AltaSucToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AltaSucToolStripButton.Name = "AltaSucToolStripButton"
        Me.AltaSucToolStripButton.Size = New System.Drawing.Size(55, 41)
        Me.AltaSucToolStripButton.Text = "&Sucursal"
        Me.AltaSucToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AltaSucToolStripButton.ToolTipText = "Borrar proveedor"
        Me.AltaSucToolStripButton.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Suc"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 45
        '
        'Lic
        '
        Me.Lic.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Lic.Format = ""
        Me.Lic.FormatInfo = Nothing
        Me.Lic.HeaderText = "Licencia"
        Me.Lic.MappingName = "aLic"
        Me.Lic.NullText = ""
        Me.Lic.Width = 75
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "                Sucursal"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.Width = 215
        '
        'Url
        '
        Me.Url.Format = ""
        Me.Url.FormatInfo = Nothing
        Me.Url.HeaderText = "                             Instancia"
        Me.Url.MappingName = "aUrl"
        Me.Url.NullText = ""
        Me.Url.ReadOnly = True
        Me.Url.Width = 276
        '
        'frmPdv_ActualizarPrecios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 587)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnActGpo)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkActAgr)
        Me.Controls.Add(Me.btnActCli)
        Me.Controls.Add(Me.btnTc)
        Me.Controls.Add(Me.btnActPrv)
        Me.Controls.Add(Me.PBar)
        Me.Controls.Add(Me.lblTc)
        Me.Controls.Add(Me.btnAltSku)
        Me.Controls.Add(Me.chkActRec)
        Me.Controls.Add(Me.chkActHue)
        Me.Controls.Add(Me.btnActIns)
        Me.Controls.Add(Me.pBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkActTab)
        Me.Controls.Add(Me.btnActEmp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnAct)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_ActualizarPrecios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Valmont  -  Actualizar catálogos en Sucursales"
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConLoc.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
