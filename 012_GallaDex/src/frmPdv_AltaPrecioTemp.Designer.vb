Partial Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaPrecioTemp))
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtTabIva = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtInv = New System.Windows.Forms.TextBox()
        Me.cmsConTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AltaDeTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.fraPrecios = New System.Windows.Forms.GroupBox()
        Me.txtPre9 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPre8 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPre4 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPre7 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPre6 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPre5 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPre3 = New System.Windows.Forms.TextBox()
        Me.lblPre3 = New System.Windows.Forms.Label()
        Me.txtPre2 = New System.Windows.Forms.TextBox()
        Me.lblPre2 = New System.Windows.Forms.Label()
        Me.txtPre1 = New System.Windows.Forms.TextBox()
        Me.lblPre1 = New System.Windows.Forms.Label()
        Me.chkMod = New System.Windows.Forms.CheckBox()
        Me.lblTabMod = New System.Windows.Forms.Label()
        Me.txtNomC = New System.Windows.Forms.TextBox()
        Me.lblTab = New System.Windows.Forms.Label()
        Me.txtTab = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNegBco = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdPlu = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.chkAut = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.cmsConPlu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsConTab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraPrecios.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConPlu
        Me.txtCve.Location = New System.Drawing.Point(153, 22)
        Me.txtCve.MaxLength = 5
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(39, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "31105"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de plu.  Clic derecho para consultar.")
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
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtInv)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.fraPrecios)
        Me.GroupBox1.Controls.Add(Me.chkMod)
        Me.GroupBox1.Controls.Add(Me.lblTabMod)
        Me.GroupBox1.Controls.Add(Me.txtNomC)
        Me.GroupBox1.Controls.Add(Me.lblTab)
        Me.GroupBox1.Controls.Add(Me.txtTab)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNomL)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 340)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(236, 318)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 12)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "Precio 8 = puntos "
        Me.ToolTip1.SetToolTip(Me.Label16, "No habilitar")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(255, 68)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(20, 12)
        Me.Label42.TabIndex = 84
        Me.Label42.Text = "12c"
        '
        'txtTabIva
        '
        Me.txtTabIva.Location = New System.Drawing.Point(153, 127)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(14, 20)
        Me.txtTabIva.TabIndex = 5
        Me.txtTabIva.Text = "0"
        Me.txtTabIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de Iva")
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(15, 105)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(138, 21)
        Me.Label32.TabIndex = 73
        Me.Label32.Text = "Inventario en línea"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInv
        '
        Me.txtInv.ContextMenuStrip = Me.cmsConTab
        Me.txtInv.Location = New System.Drawing.Point(153, 106)
        Me.txtInv.MaxLength = 4
        Me.txtInv.Name = "txtInv"
        Me.txtInv.Size = New System.Drawing.Size(32, 20)
        Me.txtInv.TabIndex = 4
        Me.txtInv.Text = "9999"
        Me.ToolTip1.SetToolTip(Me.txtInv, "Inventario en línea")
        '
        'cmsConTab
        '
        Me.cmsConTab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeTablerosToolStripMenuItem, Me.ConsultarTablerosToolStripMenuItem})
        Me.cmsConTab.Name = "cmsConTab"
        Me.cmsConTab.Size = New System.Drawing.Size(173, 48)
        '
        'AltaDeTablerosToolStripMenuItem
        '
        Me.AltaDeTablerosToolStripMenuItem.Name = "AltaDeTablerosToolStripMenuItem"
        Me.AltaDeTablerosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AltaDeTablerosToolStripMenuItem.Text = "&Alta de tableros"
        '
        'ConsultarTablerosToolStripMenuItem
        '
        Me.ConsultarTablerosToolStripMenuItem.Name = "ConsultarTablerosToolStripMenuItem"
        Me.ConsultarTablerosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ConsultarTablerosToolStripMenuItem.Text = "&Consultar Tableros"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(15, 126)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(138, 21)
        Me.Label33.TabIndex = 82
        Me.Label33.Text = "Tabla de Iva"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(120, 65)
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
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "20  Comanda"
        Me.ToolTip1.SetToolTip(Me.Label15, "20 caracteres en comanda")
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
        Me.fraPrecios.Controls.Add(Me.txtPre9)
        Me.fraPrecios.Controls.Add(Me.Label12)
        Me.fraPrecios.Controls.Add(Me.txtPre8)
        Me.fraPrecios.Controls.Add(Me.Label11)
        Me.fraPrecios.Controls.Add(Me.txtPre4)
        Me.fraPrecios.Controls.Add(Me.Label10)
        Me.fraPrecios.Controls.Add(Me.txtPre7)
        Me.fraPrecios.Controls.Add(Me.Label9)
        Me.fraPrecios.Controls.Add(Me.txtPre6)
        Me.fraPrecios.Controls.Add(Me.Label8)
        Me.fraPrecios.Controls.Add(Me.txtPre5)
        Me.fraPrecios.Controls.Add(Me.Label7)
        Me.fraPrecios.Controls.Add(Me.txtPre3)
        Me.fraPrecios.Controls.Add(Me.lblPre3)
        Me.fraPrecios.Controls.Add(Me.txtPre2)
        Me.fraPrecios.Controls.Add(Me.lblPre2)
        Me.fraPrecios.Controls.Add(Me.txtPre1)
        Me.fraPrecios.Controls.Add(Me.lblPre1)
        Me.fraPrecios.Location = New System.Drawing.Point(153, 164)
        Me.fraPrecios.Name = "fraPrecios"
        Me.fraPrecios.Size = New System.Drawing.Size(233, 152)
        Me.fraPrecios.TabIndex = 6
        Me.fraPrecios.TabStop = False
        Me.fraPrecios.Text = "Tabla de precios temporal"
        '
        'txtPre9
        '
        Me.txtPre9.Location = New System.Drawing.Point(150, 123)
        Me.txtPre9.MaxLength = 9
        Me.txtPre9.Name = "txtPre9"
        Me.txtPre9.Size = New System.Drawing.Size(65, 20)
        Me.txtPre9.TabIndex = 8
        Me.txtPre9.Text = "100.00"
        Me.txtPre9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre9, "Precio tabla 9")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(150, 107)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 16)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Precio 9"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre8
        '
        Me.txtPre8.Location = New System.Drawing.Point(85, 123)
        Me.txtPre8.MaxLength = 9
        Me.txtPre8.Name = "txtPre8"
        Me.txtPre8.Size = New System.Drawing.Size(65, 20)
        Me.txtPre8.TabIndex = 7
        Me.txtPre8.Text = "100.00"
        Me.txtPre8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre8, "Precio tabla 8")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(85, 107)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 16)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "Precio 8"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre4
        '
        Me.txtPre4.Location = New System.Drawing.Point(20, 79)
        Me.txtPre4.MaxLength = 9
        Me.txtPre4.Name = "txtPre4"
        Me.txtPre4.Size = New System.Drawing.Size(65, 20)
        Me.txtPre4.TabIndex = 3
        Me.txtPre4.Text = "100.00"
        Me.txtPre4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre4, "Precio tabla 4")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(20, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 16)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Precio 4"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre7
        '
        Me.txtPre7.Location = New System.Drawing.Point(20, 123)
        Me.txtPre7.MaxLength = 9
        Me.txtPre7.Name = "txtPre7"
        Me.txtPre7.Size = New System.Drawing.Size(65, 20)
        Me.txtPre7.TabIndex = 6
        Me.txtPre7.Text = "100.00"
        Me.txtPre7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre7, "Precio tabla 7")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 16)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Precio 7"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre6
        '
        Me.txtPre6.Location = New System.Drawing.Point(150, 79)
        Me.txtPre6.MaxLength = 9
        Me.txtPre6.Name = "txtPre6"
        Me.txtPre6.Size = New System.Drawing.Size(65, 20)
        Me.txtPre6.TabIndex = 5
        Me.txtPre6.Text = "100.00"
        Me.txtPre6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre6, "Precio tabla 6")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(150, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 16)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Precio 6"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre5
        '
        Me.txtPre5.Location = New System.Drawing.Point(85, 79)
        Me.txtPre5.MaxLength = 9
        Me.txtPre5.Name = "txtPre5"
        Me.txtPre5.Size = New System.Drawing.Size(65, 20)
        Me.txtPre5.TabIndex = 4
        Me.txtPre5.Text = "100.00"
        Me.txtPre5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre5, "Precio tabla 5")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(85, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 16)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Precio 5"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre3
        '
        Me.txtPre3.Location = New System.Drawing.Point(150, 35)
        Me.txtPre3.MaxLength = 9
        Me.txtPre3.Name = "txtPre3"
        Me.txtPre3.Size = New System.Drawing.Size(65, 20)
        Me.txtPre3.TabIndex = 2
        Me.txtPre3.Text = "100.00"
        Me.txtPre3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre3, "Precio tabla 3")
        '
        'lblPre3
        '
        Me.lblPre3.Location = New System.Drawing.Point(150, 19)
        Me.lblPre3.Name = "lblPre3"
        Me.lblPre3.Size = New System.Drawing.Size(65, 16)
        Me.lblPre3.TabIndex = 56
        Me.lblPre3.Text = "Precio 3"
        Me.lblPre3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre2
        '
        Me.txtPre2.Location = New System.Drawing.Point(85, 35)
        Me.txtPre2.MaxLength = 9
        Me.txtPre2.Name = "txtPre2"
        Me.txtPre2.Size = New System.Drawing.Size(65, 20)
        Me.txtPre2.TabIndex = 1
        Me.txtPre2.Text = "100.00"
        Me.txtPre2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre2, "Precio tabla 2")
        '
        'lblPre2
        '
        Me.lblPre2.Location = New System.Drawing.Point(85, 19)
        Me.lblPre2.Name = "lblPre2"
        Me.lblPre2.Size = New System.Drawing.Size(65, 16)
        Me.lblPre2.TabIndex = 54
        Me.lblPre2.Text = "Precio 2"
        Me.lblPre2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre1
        '
        Me.txtPre1.Location = New System.Drawing.Point(20, 35)
        Me.txtPre1.MaxLength = 9
        Me.txtPre1.Name = "txtPre1"
        Me.txtPre1.Size = New System.Drawing.Size(65, 20)
        Me.txtPre1.TabIndex = 0
        Me.txtPre1.Text = "100.00"
        Me.txtPre1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre1, "Precio tabla 1")
        '
        'lblPre1
        '
        Me.lblPre1.Location = New System.Drawing.Point(20, 19)
        Me.lblPre1.Name = "lblPre1"
        Me.lblPre1.Size = New System.Drawing.Size(65, 16)
        Me.lblPre1.TabIndex = 52
        Me.lblPre1.Text = "Precio 1"
        Me.lblPre1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkMod
        '
        Me.chkMod.AutoSize = True
        Me.chkMod.Location = New System.Drawing.Point(211, 24)
        Me.chkMod.Name = "chkMod"
        Me.chkMod.Size = New System.Drawing.Size(81, 17)
        Me.chkMod.TabIndex = 50
        Me.chkMod.Text = "Modificador"
        Me.ToolTip1.SetToolTip(Me.chkMod, "Status de Modificar")
        Me.chkMod.UseVisualStyleBackColor = True
        '
        'lblTabMod
        '
        Me.lblTabMod.Location = New System.Drawing.Point(15, 84)
        Me.lblTabMod.Name = "lblTabMod"
        Me.lblTabMod.Size = New System.Drawing.Size(138, 21)
        Me.lblTabMod.TabIndex = 49
        Me.lblTabMod.Text = "Tablero de modificadores"
        Me.lblTabMod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomC
        '
        Me.txtNomC.Location = New System.Drawing.Point(153, 64)
        Me.txtNomC.MaxLength = 12
        Me.txtNomC.Name = "txtNomC"
        Me.txtNomC.Size = New System.Drawing.Size(96, 20)
        Me.txtNomC.TabIndex = 2
        Me.txtNomC.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomC, "Nombre corto del Plu")
        '
        'lblTab
        '
        Me.lblTab.ForeColor = System.Drawing.Color.DimGray
        Me.lblTab.Location = New System.Drawing.Point(182, 85)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Size = New System.Drawing.Size(204, 20)
        Me.lblTab.TabIndex = 47
        Me.lblTab.Text = "BEBIDAS"
        Me.lblTab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTab, "Nombre del tablero")
        '
        'txtTab
        '
        Me.txtTab.ContextMenuStrip = Me.cmsConTab
        Me.txtTab.Location = New System.Drawing.Point(153, 85)
        Me.txtTab.MaxLength = 3
        Me.txtTab.Name = "txtTab"
        Me.txtTab.Size = New System.Drawing.Size(29, 20)
        Me.txtTab.TabIndex = 3
        Me.txtTab.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtTab, "Tablero.  Clic derecho para consultar.")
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
        Me.txtNomL.MaxLength = 24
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
        Me.lblNegBco.Text = "Número de Plu"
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
        '
        'grdPlu
        '
        Me.grdPlu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPlu.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionText = "      CATALOGO  DE  PLUS"
        Me.grdPlu.CaptionVisible = False
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(5, 11)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(303, 484)
        Me.grdPlu.TabIndex = 58
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Clic para seleccionar Plu")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPlu"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = " Plu"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "            Descripción"
        Me.Nombre.MappingName = "aNomL"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 237
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(8, 503)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(52, 16)
        Me.lblReg.TabIndex = 109
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'chkAut
        '
        Me.chkAut.AutoSize = True
        Me.chkAut.Location = New System.Drawing.Point(114, 501)
        Me.chkAut.Name = "chkAut"
        Me.chkAut.Size = New System.Drawing.Size(118, 17)
        Me.chkAut.TabIndex = 110
        Me.chkAut.Text = "Avance automático"
        Me.ToolTip1.SetToolTip(Me.chkAut, "Avance automático para Inventario en línea")
        Me.chkAut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "88995   Continuar Cmb Mac"
        Me.ToolTip1.SetToolTip(Me.Label4, "Continuar a siguiente en combo macro")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkAut)
        Me.GroupBox6.Controls.Add(Me.lblReg)
        Me.GroupBox6.Controls.Add(Me.grdPlu)
        Me.GroupBox6.Location = New System.Drawing.Point(608, 47)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(314, 527)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Location = New System.Drawing.Point(416, 47)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(186, 268)
        Me.GroupBox5.TabIndex = 50
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Plus Predefinidos de venta"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 85)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(125, 13)
        Me.Label49.TabIndex = 38
        Me.Label49.Text = "88924   Modificador Solo"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(8, 71)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(129, 13)
        Me.Label48.TabIndex = 37
        Me.Label48.Text = "88923   Modificador Poco"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 58)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(137, 13)
        Me.Label47.TabIndex = 36
        Me.Label47.Text = "88922   Modificador Mucho"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(8, 45)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(119, 13)
        Me.Label44.TabIndex = 35
        Me.Label44.Text = "88921   Modificador Sin"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "88920   Modificador Con"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 210)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(125, 13)
        Me.Label28.TabIndex = 32
        Me.Label28.Text = "88994   Acumular puntos"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 113)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 13)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "8894n   Anticipos"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "8893n   Certificados"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 196)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(161, 13)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "88993   No imprimir Código Barra"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(7, 19)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(76, 13)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "888nn   Macro"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 126)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(98, 13)
        Me.Label37.TabIndex = 27
        Me.Label37.Text = "8895n   Plu por día"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(8, 182)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 13)
        Me.Label43.TabIndex = 25
        Me.Label43.Text = "88992   Memo"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(8, 154)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(132, 13)
        Me.Label41.TabIndex = 24
        Me.Label41.Text = "8898n   Salida de Efectivo"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 140)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(140, 13)
        Me.Label40.TabIndex = 23
        Me.Label40.Text = "8897n   Entrada de Efectivo"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 168)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(136, 13)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "88990   Modificador abierto"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 238)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(125, 13)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "88999   Catálogo de plus"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 252)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(119, 13)
        Me.Label45.TabIndex = 19
        Me.Label45.Text = "89nnn   Tablero de plus"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Location = New System.Drawing.Point(416, 321)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(186, 253)
        Me.GroupBox4.TabIndex = 51
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Plus Predefinidos de Pago"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "92201   Tokens"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 62)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "91103   Cheques"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 119)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(121, 13)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "929       Propina incluida"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 231)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(124, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "99         Vales y cupones"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 217)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(121, 13)
        Me.Label34.TabIndex = 17
        Me.Label34.Text = "98         Cargo a cuartos"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 203)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 13)
        Me.Label31.TabIndex = 14
        Me.Label31.Text = "97         E/S de efectivo"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 189)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(114, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "96         Recompensas"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 175)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(101, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "95         Certificados"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(7, 161)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(103, 13)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "943       Descuentos"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(7, 147)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(91, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "941       Cortesías"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(7, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(79, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "93         Crédito"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 91)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(135, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "92         Tarjetas de Crédito"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Green
        Me.Label23.Location = New System.Drawing.Point(7, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(122, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "91102   Efectivo dólares"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 77)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(140, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "912       Efectivo predefinido"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(7, 34)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(116, 13)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "91101   Efectivo pesos"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(7, 20)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(76, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "9           Pagos"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 579)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 112
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(930, 44)
        Me.ToolStrip1.TabIndex = 126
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir Plus"
        '
        'frmPdv_AltaPrecioTemp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(930, 613)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaPrecioTemp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Alta Tabla de Precios Temporales"
        Me.cmsConPlu.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsConTab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraPrecios.ResumeLayout(False)
        Me.fraPrecios.PerformLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
