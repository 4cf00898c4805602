Partial Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaSku))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConSku = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConSku = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPreT = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSvrPdvC = New System.Windows.Forms.TextBox
        Me.lblIesp = New System.Windows.Forms.Label
        Me.txtIeps = New System.Windows.Forms.TextBox
        Me.cmsIeps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaTablaDeIepsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.cmsIva = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablsDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaTablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtCveAlt = New System.Windows.Forms.TextBox
        Me.cmsConSkuAlt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtPlu = New System.Windows.Forms.TextBox
        Me.txtPre = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.fraPrecios = New System.Windows.Forms.GroupBox
        Me.txtPreEp3 = New System.Windows.Forms.TextBox
        Me.txtCanEp2 = New System.Windows.Forms.TextBox
        Me.txtCanEp3 = New System.Windows.Forms.TextBox
        Me.txtPreEp2 = New System.Windows.Forms.TextBox
        Me.txtPreEp1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCanEp1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkSolIde = New System.Windows.Forms.CheckBox
        Me.lblTabMod = New System.Windows.Forms.Label
        Me.txtNomC = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNomL = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSolPerAut = New System.Windows.Forms.CheckBox
        Me.chkSolPesBas = New System.Windows.Forms.CheckBox
        Me.grdSku = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkAut = New System.Windows.Forms.CheckBox
        Me.txtInv = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.chkBor = New System.Windows.Forms.CheckBox
        Me.chkArg = New System.Windows.Forms.CheckBox
        Me.ChkIva = New System.Windows.Forms.CheckBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.lblSkus = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImportarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.CedisToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SkuBorToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SkuNoBorToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BorrarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ActualizarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.RestaurarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.cmsConSku.SuspendLayout()
        Me.cmsConPlu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsIeps.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsIva.SuspendLayout()
        Me.cmsConSkuAlt.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraPrecios.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdSku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConSku
        Me.txtCve.Location = New System.Drawing.Point(153, 22)
        Me.txtCve.MaxLength = 20
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(128, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "12345678901234567890"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clave de UPC/SKU.  Clic derecho para consultar Upc / Sku")
        '
        'cmsConSku
        '
        Me.cmsConSku.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConSku})
        Me.cmsConSku.Name = "cmsConPlu"
        Me.cmsConSku.Size = New System.Drawing.Size(180, 26)
        '
        'mnuConSku
        '
        Me.mnuConSku.Name = "mnuConSku"
        Me.mnuConSku.Size = New System.Drawing.Size(179, 22)
        Me.mnuConSku.Text = "&Consultar Upc / Sku"
        '
        'cmsConPlu
        '
        Me.cmsConPlu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem})
        Me.cmsConPlu.Name = "cmsConPlu"
        Me.cmsConPlu.Size = New System.Drawing.Size(151, 26)
        '
        'ConsultarPlusToolStripMenuItem
        '
        Me.ConsultarPlusToolStripMenuItem.Name = "ConsultarPlusToolStripMenuItem"
        Me.ConsultarPlusToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ConsultarPlusToolStripMenuItem.Text = "&Consultar Plus"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPreT)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtSvrPdvC)
        Me.GroupBox1.Controls.Add(Me.lblIesp)
        Me.GroupBox1.Controls.Add(Me.txtIeps)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.txtCveAlt)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.txtPlu)
        Me.GroupBox1.Controls.Add(Me.txtPre)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.fraPrecios)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.lblTabMod)
        Me.GroupBox1.Controls.Add(Me.txtNomC)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNomL)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 382)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(189, 87)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 13)
        Me.Label15.TabIndex = 155
        Me.Label15.Text = "Lista"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(235, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 154
        Me.Label12.Text = "Temporal"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPreT
        '
        Me.txtPreT.Location = New System.Drawing.Point(221, 102)
        Me.txtPreT.MaxLength = 9
        Me.txtPreT.Name = "txtPreT"
        Me.txtPreT.Size = New System.Drawing.Size(65, 20)
        Me.txtPreT.TabIndex = 4
        Me.txtPreT.Text = "12.00"
        Me.txtPreT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreT, "Precio temporal")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(26, 349)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 21)
        Me.Label11.TabIndex = 114
        Me.Label11.Text = "Instancia de BDPdv en CEDIS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSvrPdvC
        '
        Me.txtSvrPdvC.Enabled = False
        Me.txtSvrPdvC.Location = New System.Drawing.Point(184, 350)
        Me.txtSvrPdvC.MaxLength = 40
        Me.txtSvrPdvC.Name = "txtSvrPdvC"
        Me.txtSvrPdvC.Size = New System.Drawing.Size(211, 20)
        Me.txtSvrPdvC.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.txtSvrPdvC, "Instancia de BDPdv en CEDIS. Para borrar Upc/Skus.")
        '
        'lblIesp
        '
        Me.lblIesp.ForeColor = System.Drawing.Color.DimGray
        Me.lblIesp.Location = New System.Drawing.Point(173, 147)
        Me.lblIesp.Name = "lblIesp"
        Me.lblIesp.Size = New System.Drawing.Size(40, 21)
        Me.lblIesp.TabIndex = 96
        Me.lblIesp.Text = "8.00"
        Me.lblIesp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIesp, "Porcentaje de iva")
        '
        'txtIeps
        '
        Me.txtIeps.ContextMenuStrip = Me.cmsIeps
        Me.txtIeps.Location = New System.Drawing.Point(153, 147)
        Me.txtIeps.MaxLength = 2
        Me.txtIeps.Name = "txtIeps"
        Me.txtIeps.Size = New System.Drawing.Size(20, 20)
        Me.txtIeps.TabIndex = 6
        Me.txtIeps.Text = "00"
        Me.txtIeps.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIeps, "Tabla de Ieps. ")
        '
        'cmsIeps
        '
        Me.cmsIeps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.AltaTablaDeIepsToolStripMenuItem})
        Me.cmsIeps.Name = "cmsIva"
        Me.cmsIeps.Size = New System.Drawing.Size(200, 48)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar tablas de Ieps"
        '
        'AltaTablaDeIepsToolStripMenuItem
        '
        Me.AltaTablaDeIepsToolStripMenuItem.Name = "AltaTablaDeIepsToolStripMenuItem"
        Me.AltaTablaDeIepsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AltaTablaDeIepsToolStripMenuItem.Text = "&Alta tabla de Ieps"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(15, 147)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 21)
        Me.Label10.TabIndex = 94
        Me.Label10.Text = "Tabla de Ieps"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(173, 127)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(40, 21)
        Me.lblIva.TabIndex = 93
        Me.lblIva.Text = "16.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(238, 130)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(151, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 82
        Me.PictureBox1.TabStop = False
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenuStrip = Me.cmsIva
        Me.txtTabIva.Location = New System.Drawing.Point(153, 127)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(14, 20)
        Me.txtTabIva.TabIndex = 5
        Me.txtTabIva.Text = "0"
        Me.txtTabIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de iva")
        '
        'cmsIva
        '
        Me.cmsIva.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablsDeIvaToolStripMenuItem, Me.AltaTablasDeIvaToolStripMenuItem})
        Me.cmsIva.Name = "cmsIva"
        Me.cmsIva.Size = New System.Drawing.Size(194, 48)
        '
        'ConsultarTablsDeIvaToolStripMenuItem
        '
        Me.ConsultarTablsDeIvaToolStripMenuItem.Name = "ConsultarTablsDeIvaToolStripMenuItem"
        Me.ConsultarTablsDeIvaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ConsultarTablsDeIvaToolStripMenuItem.Text = "&Consultar tablas de iva"
        '
        'AltaTablasDeIvaToolStripMenuItem
        '
        Me.AltaTablasDeIvaToolStripMenuItem.Name = "AltaTablasDeIvaToolStripMenuItem"
        Me.AltaTablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.AltaTablasDeIvaToolStripMenuItem.Text = "&Alta tablas de iva"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(15, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(138, 21)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Tabla de Iva"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(15, 189)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(138, 21)
        Me.Label42.TabIndex = 79
        Me.Label42.Text = "Clave alterna"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCveAlt
        '
        Me.txtCveAlt.ContextMenuStrip = Me.cmsConSkuAlt
        Me.txtCveAlt.Location = New System.Drawing.Point(153, 189)
        Me.txtCveAlt.MaxLength = 20
        Me.txtCveAlt.Name = "txtCveAlt"
        Me.txtCveAlt.Size = New System.Drawing.Size(128, 20)
        Me.txtCveAlt.TabIndex = 8
        Me.txtCveAlt.Text = "12345678901234567890"
        Me.ToolTip1.SetToolTip(Me.txtCveAlt, "Clave alterna")
        '
        'cmsConSkuAlt
        '
        Me.cmsConSkuAlt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConSkuAlt.Name = "cmsConPlu"
        Me.cmsConSkuAlt.Size = New System.Drawing.Size(180, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Upc / Sku"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(15, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(138, 21)
        Me.Label33.TabIndex = 77
        Me.Label33.Text = "Número de Plu"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenuStrip = Me.cmsConPlu
        Me.txtPlu.Location = New System.Drawing.Point(153, 168)
        Me.txtPlu.MaxLength = 5
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(39, 20)
        Me.txtPlu.TabIndex = 7
        Me.txtPlu.Text = "31105"
        Me.ToolTip1.SetToolTip(Me.txtPlu, "PLU.  Clic derecho para consultar Plus.  Si no se asigna, se asume plu 81101.")
        '
        'txtPre
        '
        Me.txtPre.Location = New System.Drawing.Point(153, 102)
        Me.txtPre.MaxLength = 9
        Me.txtPre.Name = "txtPre"
        Me.txtPre.Size = New System.Drawing.Size(65, 20)
        Me.txtPre.TabIndex = 3
        Me.txtPre.Text = "12.00"
        Me.txtPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre, "Precio ")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(367, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 12)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "24c"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(26, 248)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(120, 56)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Caracteres sugerido"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Caracteres sugerido para el nombre del plu")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "19  Nota"
        Me.ToolTip1.SetToolTip(Me.Label13, "19 caracteres en nota, considerando precio unitario")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 31)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 13)
        Me.Label14.TabIndex = 53
        Me.Label14.Text = "24  Nota sin unitario"
        Me.ToolTip1.SetToolTip(Me.Label14, "24 caracteres en nota, si elimina la columna de unitario")
        '
        'fraPrecios
        '
        Me.fraPrecios.Controls.Add(Me.txtPreEp3)
        Me.fraPrecios.Controls.Add(Me.txtCanEp2)
        Me.fraPrecios.Controls.Add(Me.txtCanEp3)
        Me.fraPrecios.Controls.Add(Me.txtPreEp2)
        Me.fraPrecios.Controls.Add(Me.txtPreEp1)
        Me.fraPrecios.Controls.Add(Me.Label5)
        Me.fraPrecios.Controls.Add(Me.txtCanEp1)
        Me.fraPrecios.Controls.Add(Me.Label4)
        Me.fraPrecios.Controls.Add(Me.Label9)
        Me.fraPrecios.Location = New System.Drawing.Point(209, 224)
        Me.fraPrecios.Name = "fraPrecios"
        Me.fraPrecios.Size = New System.Drawing.Size(163, 120)
        Me.fraPrecios.TabIndex = 10
        Me.fraPrecios.TabStop = False
        Me.fraPrecios.Text = "Precios por cantidad"
        '
        'txtPreEp3
        '
        Me.txtPreEp3.Location = New System.Drawing.Point(79, 80)
        Me.txtPreEp3.MaxLength = 9
        Me.txtPreEp3.Name = "txtPreEp3"
        Me.txtPreEp3.Size = New System.Drawing.Size(65, 20)
        Me.txtPreEp3.TabIndex = 5
        Me.txtPreEp3.Text = "9.00"
        Me.txtPreEp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreEp3, "Precio estrategia 3")
        '
        'txtCanEp2
        '
        Me.txtCanEp2.Location = New System.Drawing.Point(20, 60)
        Me.txtCanEp2.MaxLength = 4
        Me.txtCanEp2.Name = "txtCanEp2"
        Me.txtCanEp2.Size = New System.Drawing.Size(59, 20)
        Me.txtCanEp2.TabIndex = 2
        Me.txtCanEp2.Text = "6"
        Me.txtCanEp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanEp2, "Cantidad estrategia 2")
        '
        'txtCanEp3
        '
        Me.txtCanEp3.Location = New System.Drawing.Point(20, 80)
        Me.txtCanEp3.MaxLength = 4
        Me.txtCanEp3.Name = "txtCanEp3"
        Me.txtCanEp3.Size = New System.Drawing.Size(59, 20)
        Me.txtCanEp3.TabIndex = 4
        Me.txtCanEp3.Text = "12"
        Me.txtCanEp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanEp3, "Cantidad estrategia 3")
        '
        'txtPreEp2
        '
        Me.txtPreEp2.Location = New System.Drawing.Point(79, 60)
        Me.txtPreEp2.MaxLength = 9
        Me.txtPreEp2.Name = "txtPreEp2"
        Me.txtPreEp2.Size = New System.Drawing.Size(65, 20)
        Me.txtPreEp2.TabIndex = 3
        Me.txtPreEp2.Text = "10.00"
        Me.txtPreEp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreEp2, "Precio estrategia 2")
        '
        'txtPreEp1
        '
        Me.txtPreEp1.Location = New System.Drawing.Point(79, 40)
        Me.txtPreEp1.MaxLength = 9
        Me.txtPreEp1.Name = "txtPreEp1"
        Me.txtPreEp1.Size = New System.Drawing.Size(65, 20)
        Me.txtPreEp1.TabIndex = 1
        Me.txtPreEp1.Text = "11.00"
        Me.txtPreEp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreEp1, "Precio estrategia 1")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(79, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Precio"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCanEp1
        '
        Me.txtCanEp1.Location = New System.Drawing.Point(20, 40)
        Me.txtCanEp1.MaxLength = 4
        Me.txtCanEp1.Name = "txtCanEp1"
        Me.txtCanEp1.Size = New System.Drawing.Size(59, 20)
        Me.txtCanEp1.TabIndex = 0
        Me.txtCanEp1.Text = "2"
        Me.txtCanEp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanEp1, "Cantidad estrategia 1")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Cantidad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(16, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 13)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "* Debe llenar los 3 registros"
        Me.ToolTip1.SetToolTip(Me.Label9, "*Si utiliza precios por cantidad, debe llenar los 3 registros. Si no dejarlos en " & _
                "cero")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSolIde)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 381)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(398, 36)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        '
        'chkSolIde
        '
        Me.chkSolIde.AutoSize = True
        Me.chkSolIde.Location = New System.Drawing.Point(6, 13)
        Me.chkSolIde.Name = "chkSolIde"
        Me.chkSolIde.Size = New System.Drawing.Size(179, 17)
        Me.chkSolIde.TabIndex = 2
        Me.chkSolIde.Text = "Solicitar identificación del cliente"
        Me.ToolTip1.SetToolTip(Me.chkSolIde, "Solicitar identificación del cliente")
        Me.chkSolIde.UseVisualStyleBackColor = True
        '
        'lblTabMod
        '
        Me.lblTabMod.Location = New System.Drawing.Point(15, 102)
        Me.lblTabMod.Name = "lblTabMod"
        Me.lblTabMod.Size = New System.Drawing.Size(138, 21)
        Me.lblTabMod.TabIndex = 49
        Me.lblTabMod.Text = "Precio"
        Me.lblTabMod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomC
        '
        Me.txtNomC.Location = New System.Drawing.Point(153, 64)
        Me.txtNomC.MaxLength = 40
        Me.txtNomC.Name = "txtNomC"
        Me.txtNomC.Size = New System.Drawing.Size(124, 20)
        Me.txtNomC.TabIndex = 2
        Me.txtNomC.Text = "CocaCola"
        Me.ToolTip1.SetToolTip(Me.txtNomC, "Nombre corto del Plu")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 21)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Nombre corto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomL
        '
        Me.txtNomL.Location = New System.Drawing.Point(153, 43)
        Me.txtNomL.MaxLength = 150
        Me.txtNomL.Name = "txtNomL"
        Me.txtNomL.Size = New System.Drawing.Size(208, 20)
        Me.txtNomL.TabIndex = 1
        Me.txtNomL.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomL, "Nombre completo del Plu")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Nombre en nota de venta"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(15, 21)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(138, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Número de Upc / Sku"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.imlToolBar.Images.SetKeyName(15, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(16, "UPDATE.ICO")
        Me.imlToolBar.Images.SetKeyName(17, "INVENTRY.GIF")
        Me.imlToolBar.Images.SetKeyName(18, "Flecha.png")
        Me.imlToolBar.Images.SetKeyName(19, "FlechaIzq.png")
        Me.imlToolBar.Images.SetKeyName(20, "ARW06LT.ICO")
        Me.imlToolBar.Images.SetKeyName(21, "ARW06RT.ICO")
        Me.imlToolBar.Images.SetKeyName(22, "UPDATE.ICO")
        Me.imlToolBar.Images.SetKeyName(23, "Access_019.ico")
        Me.imlToolBar.Images.SetKeyName(24, "ATLConsumer.ico")
        Me.imlToolBar.Images.SetKeyName(25, "pdf.gif")
        Me.imlToolBar.Images.SetKeyName(26, "pdf_review.gif")
        '
        'chkSolPerAut
        '
        Me.chkSolPerAut.AutoSize = True
        Me.chkSolPerAut.Location = New System.Drawing.Point(578, 535)
        Me.chkSolPerAut.Name = "chkSolPerAut"
        Me.chkSolPerAut.Size = New System.Drawing.Size(229, 17)
        Me.chkSolPerAut.TabIndex = 0
        Me.chkSolPerAut.Text = "Plu especial:  Sólo por personal autorizado."
        Me.ToolTip1.SetToolTip(Me.chkSolPerAut, "Plu especial:  Sólo por personal autorizado.")
        Me.chkSolPerAut.UseVisualStyleBackColor = True
        Me.chkSolPerAut.Visible = False
        '
        'chkSolPesBas
        '
        Me.chkSolPesBas.AutoSize = True
        Me.chkSolPesBas.Location = New System.Drawing.Point(18, 474)
        Me.chkSolPesBas.Name = "chkSolPesBas"
        Me.chkSolPesBas.Size = New System.Drawing.Size(144, 17)
        Me.chkSolPesBas.TabIndex = 1
        Me.chkSolPesBas.Text = "Solicitar peso de báscula"
        Me.ToolTip1.SetToolTip(Me.chkSolPesBas, "Solicitar peso de báscula")
        Me.chkSolPesBas.UseVisualStyleBackColor = True
        Me.chkSolPesBas.Visible = False
        '
        'grdSku
        '
        Me.grdSku.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSku.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSku.CaptionForeColor = System.Drawing.Color.White
        Me.grdSku.CaptionText = "      CATALOGO  DE  PLUS"
        Me.grdSku.CaptionVisible = False
        Me.grdSku.DataMember = ""
        Me.grdSku.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSku.Location = New System.Drawing.Point(5, 11)
        Me.grdSku.Name = "grdSku"
        Me.grdSku.ReadOnly = True
        Me.grdSku.Size = New System.Drawing.Size(412, 374)
        Me.grdSku.TabIndex = 58
        Me.grdSku.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdSku, "Clic para seleccionar Plu")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSku
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabsKU"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(5, 392)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(52, 16)
        Me.lblReg.TabIndex = 109
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(207, 522)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(291, 13)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "UPC = (Universal Price Code).  Código Universal de Precios."
        Me.ToolTip1.SetToolTip(Me.Label7, "24 caracteres en nota, si elimina la columna de unitario")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(207, 535)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(325, 13)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "SKU =  (Stock Keeping Unit) . Clave alfanumérica de uso particular."
        Me.ToolTip1.SetToolTip(Me.Label8, "24 caracteres en nota, si elimina la columna de unitario")
        '
        'chkAut
        '
        Me.chkAut.AutoSize = True
        Me.chkAut.Location = New System.Drawing.Point(299, 391)
        Me.chkAut.Name = "chkAut"
        Me.chkAut.Size = New System.Drawing.Size(118, 17)
        Me.chkAut.TabIndex = 110
        Me.chkAut.Text = "Avance automático"
        Me.ToolTip1.SetToolTip(Me.chkAut, "Avance automático para inventario en línea")
        Me.chkAut.UseVisualStyleBackColor = True
        '
        'txtInv
        '
        Me.txtInv.Location = New System.Drawing.Point(807, 512)
        Me.txtInv.MaxLength = 4
        Me.txtInv.Name = "txtInv"
        Me.txtInv.Size = New System.Drawing.Size(32, 20)
        Me.txtInv.TabIndex = 74
        Me.txtInv.Text = "9999"
        Me.ToolTip1.SetToolTip(Me.txtInv, "Inventario en línea")
        Me.txtInv.Visible = False
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(59, 391)
        Me.txtDes.MaxLength = 40
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(223, 20)
        Me.txtDes.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.txtDes, "Nombre corto del Plu")
        '
        'chkBor
        '
        Me.chkBor.AutoSize = True
        Me.chkBor.Location = New System.Drawing.Point(114, 531)
        Me.chkBor.Name = "chkBor"
        Me.chkBor.Size = New System.Drawing.Size(15, 14)
        Me.chkBor.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.chkBor, "Borrar tabla de UPCs / SKUs antes de grabar.")
        Me.chkBor.UseVisualStyleBackColor = True
        '
        'chkArg
        '
        Me.chkArg.AutoSize = True
        Me.chkArg.Location = New System.Drawing.Point(824, 535)
        Me.chkArg.Name = "chkArg"
        Me.chkArg.Size = New System.Drawing.Size(15, 14)
        Me.chkArg.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.chkArg, "Opción archivo compaq")
        Me.chkArg.UseVisualStyleBackColor = True
        Me.chkArg.Visible = False
        '
        'ChkIva
        '
        Me.ChkIva.AutoSize = True
        Me.ChkIva.Location = New System.Drawing.Point(132, 531)
        Me.ChkIva.Name = "ChkIva"
        Me.ChkIva.Size = New System.Drawing.Size(15, 14)
        Me.ChkIva.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.ChkIva, "Opción Iva: 0=0, 8=1, 16=2, Excento=3")
        Me.ChkIva.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtDes)
        Me.GroupBox6.Controls.Add(Me.chkAut)
        Me.GroupBox6.Controls.Add(Me.lblReg)
        Me.GroupBox6.Controls.Add(Me.grdSku)
        Me.GroupBox6.Location = New System.Drawing.Point(416, 47)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(423, 417)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(669, 511)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(138, 21)
        Me.Label32.TabIndex = 75
        Me.Label32.Text = "Inventario en línea"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label32.Visible = False
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 557)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(846, 14)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 140
        Me.pbar1.Visible = False
        '
        'lblSkus
        '
        Me.lblSkus.AutoSize = True
        Me.lblSkus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkus.ForeColor = System.Drawing.Color.Red
        Me.lblSkus.Location = New System.Drawing.Point(516, 467)
        Me.lblSkus.Name = "lblSkus"
        Me.lblSkus.Size = New System.Drawing.Size(226, 24)
        Me.lblSkus.TabIndex = 144
        Me.lblSkus.Text = "Upc/Skus a dar de baja"
        Me.lblSkus.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 530)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 145
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator2, Me.ExportarToolStripButton, Me.ImportarToolStripButton, Me.ToolStripSeparator3, Me.CedisToolStripButton1, Me.SkuBorToolStripButton1, Me.SkuNoBorToolStripButton2, Me.ImprimirToolStripButton1, Me.ToolStripSeparator1, Me.BorrarToolStripButton1, Me.ActualizarToolStripButton1, Me.RestaurarToolStripButton1, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(846, 44)
        Me.ToolStrip1.TabIndex = 152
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
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'ExportarToolStripButton
        '
        Me.ExportarToolStripButton.Image = CType(resources.GetObject("ExportarToolStripButton.Image"), System.Drawing.Image)
        Me.ExportarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportarToolStripButton.Name = "ExportarToolStripButton"
        Me.ExportarToolStripButton.Size = New System.Drawing.Size(54, 41)
        Me.ExportarToolStripButton.Text = "Exportar"
        Me.ExportarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExportarToolStripButton.ToolTipText = "Exportar Upc/Skus.  De Punto de venta a Inventarios."
        '
        'ImportarToolStripButton
        '
        Me.ImportarToolStripButton.Image = CType(resources.GetObject("ImportarToolStripButton.Image"), System.Drawing.Image)
        Me.ImportarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarToolStripButton.Name = "ImportarToolStripButton"
        Me.ImportarToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImportarToolStripButton.Text = "Importar"
        Me.ImportarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarToolStripButton.ToolTipText = "Importar Upc/Skus.  De Inventarios a Punto de venta."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'CedisToolStripButton1
        '
        Me.CedisToolStripButton1.Image = CType(resources.GetObject("CedisToolStripButton1.Image"), System.Drawing.Image)
        Me.CedisToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CedisToolStripButton1.Name = "CedisToolStripButton1"
        Me.CedisToolStripButton1.Size = New System.Drawing.Size(40, 41)
        Me.CedisToolStripButton1.Text = "Cedis"
        Me.CedisToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CedisToolStripButton1.ToolTipText = "Borrar Upc/Skus que no se encuentren en CEDIS"
        '
        'SkuBorToolStripButton1
        '
        Me.SkuBorToolStripButton1.Image = CType(resources.GetObject("SkuBorToolStripButton1.Image"), System.Drawing.Image)
        Me.SkuBorToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SkuBorToolStripButton1.Name = "SkuBorToolStripButton1"
        Me.SkuBorToolStripButton1.Size = New System.Drawing.Size(40, 41)
        Me.SkuBorToolStripButton1.Text = "Sku B"
        Me.SkuBorToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SkuBorToolStripButton1.ToolTipText = "Upc/Skus borrados"
        '
        'SkuNoBorToolStripButton2
        '
        Me.SkuNoBorToolStripButton2.Image = CType(resources.GetObject("SkuNoBorToolStripButton2.Image"), System.Drawing.Image)
        Me.SkuNoBorToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SkuNoBorToolStripButton2.Name = "SkuNoBorToolStripButton2"
        Me.SkuNoBorToolStripButton2.Size = New System.Drawing.Size(49, 41)
        Me.SkuNoBorToolStripButton2.Text = "Sku NB"
        Me.SkuNoBorToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SkuNoBorToolStripButton2.ToolTipText = "Upc/Skus No borrados"
        '
        'ImprimirToolStripButton1
        '
        Me.ImprimirToolStripButton1.Image = CType(resources.GetObject("ImprimirToolStripButton1.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton1.Name = "ImprimirToolStripButton1"
        Me.ImprimirToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton1.Text = "&Imprimir"
        Me.ImprimirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'BorrarToolStripButton1
        '
        Me.BorrarToolStripButton1.Image = CType(resources.GetObject("BorrarToolStripButton1.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton1.Name = "BorrarToolStripButton1"
        Me.BorrarToolStripButton1.Size = New System.Drawing.Size(61, 41)
        Me.BorrarToolStripButton1.Text = "Temporal"
        Me.BorrarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarToolStripButton1.ToolTipText = "Borrar tabla de precio temporal"
        '
        'ActualizarToolStripButton1
        '
        Me.ActualizarToolStripButton1.Image = CType(resources.GetObject("ActualizarToolStripButton1.Image"), System.Drawing.Image)
        Me.ActualizarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActualizarToolStripButton1.Name = "ActualizarToolStripButton1"
        Me.ActualizarToolStripButton1.Size = New System.Drawing.Size(63, 41)
        Me.ActualizarToolStripButton1.Text = "Actualizar"
        Me.ActualizarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ActualizarToolStripButton1.ToolTipText = "Actualizar precios con tabla temporal"
        '
        'RestaurarToolStripButton1
        '
        Me.RestaurarToolStripButton1.Image = CType(resources.GetObject("RestaurarToolStripButton1.Image"), System.Drawing.Image)
        Me.RestaurarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RestaurarToolStripButton1.Name = "RestaurarToolStripButton1"
        Me.RestaurarToolStripButton1.Size = New System.Drawing.Size(60, 41)
        Me.RestaurarToolStripButton1.Text = "Restaurar"
        Me.RestaurarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RestaurarToolStripButton1.ToolTipText = "Restaurar precios"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Upc / Sku"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 105
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "            Descripción"
        Me.Nombre.MappingName = "aNomL"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 270
        '
        'frmPdv_AltaSku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 571)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkBor)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.ChkIva)
        Me.Controls.Add(Me.chkSolPesBas)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblSkus)
        Me.Controls.Add(Me.txtInv)
        Me.Controls.Add(Me.chkSolPerAut)
        Me.Controls.Add(Me.chkArg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaSku"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Orvalo  -  Alta de Upc / Sku"
        Me.cmsConSku.ResumeLayout(False)
        Me.cmsConPlu.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsIeps.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsIva.ResumeLayout(False)
        Me.cmsConSkuAlt.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraPrecios.ResumeLayout(False)
        Me.fraPrecios.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdSku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
