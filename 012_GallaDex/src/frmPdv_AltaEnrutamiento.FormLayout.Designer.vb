Partial Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaEnrutamiento))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtImpA5 = New System.Windows.Forms.TextBox()
        Me.cmsConImp2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConImp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltImp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtImpA4 = New System.Windows.Forms.TextBox()
        Me.txtImpA3 = New System.Windows.Forms.TextBox()
        Me.txtImpA2 = New System.Windows.Forms.TextBox()
        Me.txtImpA1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblImp = New System.Windows.Forms.Label()
        Me.txtImp = New System.Windows.Forms.TextBox()
        Me.cmsConImp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeImpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPlu = New System.Windows.Forms.Label()
        Me.txtPlu = New System.Windows.Forms.TextBox()
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.COnsultarPlusSinRecetaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTitPlu = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblImp2 = New System.Windows.Forms.Label()
        Me.txtPos = New System.Windows.Forms.TextBox()
        Me.cmsConPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarregistrosFaltantesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.chkSta = New System.Windows.Forms.CheckBox()
        Me.txtImp2 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.lblTint = New System.Windows.Forms.Label()
        Me.lblTplu = New System.Windows.Forms.Label()
        Me.lblTpos = New System.Windows.Forms.Label()
        Me.lblDif = New System.Windows.Forms.Label()
        Me.chkBorTabRef = New System.Windows.Forms.CheckBox()
        Me.chkTodPos = New System.Windows.Forms.CheckBox()
        Me.txtPosF = New System.Windows.Forms.TextBox()
        Me.cmsConPosF = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtPluF = New System.Windows.Forms.TextBox()
        Me.cmsConPluF = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtImpF = New System.Windows.Forms.TextBox()
        Me.cmsConImpF = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtImpF2 = New System.Windows.Forms.TextBox()
        Me.cmsConImp2F = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPos2 = New System.Windows.Forms.Label()
        Me.grdPos = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtPos1 = New System.Windows.Forms.TextBox()
        Me.txtPos2 = New System.Windows.Forms.TextBox()
        Me.btnDuplicar = New System.Windows.Forms.Button()
        Me.chkNoBorrar = New System.Windows.Forms.CheckBox()
        Me.txtIa1 = New System.Windows.Forms.TextBox()
        Me.txtIa2 = New System.Windows.Forms.TextBox()
        Me.txtIa3 = New System.Windows.Forms.TextBox()
        Me.txtIa4 = New System.Windows.Forms.TextBox()
        Me.txtIa5 = New System.Windows.Forms.TextBox()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExhibirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SustituirToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.cmsConImpA1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsConImpA2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsConImpA3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsConImpA4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsConImpA5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Cve = New DataGridTextBoxColumnNoActiveCell()
        Me.Des = New DataGridTextBoxColumnNoActiveCell()
        Me.Pos = New DataGridTextBoxColumnNoActiveCell()
        Me.Dpos = New DataGridTextBoxColumnNoActiveCell()
        Me.Plu = New DataGridTextBoxColumnNoActiveCell()
        Me.Dplu = New DataGridTextBoxColumnNoActiveCell()
        Me.Imp = New DataGridTextBoxColumnNoActiveCell()
        Me.ImpDes = New DataGridTextBoxColumnNoActiveCell()
        Me.ImpAdi = New DataGridTextBoxColumnNoActiveCell()
        Me.Imp2 = New DataGridTextBoxColumnNoActiveCell()
        Me.Status = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.cmsConImp2.SuspendLayout()
        Me.cmsConImp.SuspendLayout()
        Me.cmsConPlu.SuspendLayout()
        Me.cmsConPos.SuspendLayout()
        Me.cmsConPosF.SuspendLayout()
        Me.cmsConPluF.SuspendLayout()
        Me.cmsConImpF.SuspendLayout()
        Me.cmsConImp2F.SuspendLayout()
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsConImpA1.SuspendLayout()
        Me.cmsConImpA2.SuspendLayout()
        Me.cmsConImpA3.SuspendLayout()
        Me.cmsConImpA4.SuspendLayout()
        Me.cmsConImpA5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtImpA5)
        Me.GroupBox1.Controls.Add(Me.txtImpA4)
        Me.GroupBox1.Controls.Add(Me.txtImpA3)
        Me.GroupBox1.Controls.Add(Me.txtImpA2)
        Me.GroupBox1.Controls.Add(Me.txtImpA1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblImp)
        Me.GroupBox1.Controls.Add(Me.txtImp)
        Me.GroupBox1.Controls.Add(Me.lblPlu)
        Me.GroupBox1.Controls.Add(Me.txtPlu)
        Me.GroupBox1.Controls.Add(Me.lblPos)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblTitPlu)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblImp2)
        Me.GroupBox1.Controls.Add(Me.txtPos)
        Me.GroupBox1.Controls.Add(Me.chkSta)
        Me.GroupBox1.Controls.Add(Me.txtImp2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(922, 64)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtImpA5
        '
        Me.txtImpA5.ContextMenuStrip = Me.cmsConImp2
        Me.txtImpA5.Location = New System.Drawing.Point(719, 32)
        Me.txtImpA5.MaxLength = 3
        Me.txtImpA5.Name = "txtImpA5"
        Me.txtImpA5.Size = New System.Drawing.Size(24, 20)
        Me.txtImpA5.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtImpA5, "Impresora adicional.")
        '
        'cmsConImp2
        '
        Me.cmsConImp2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConImp2, Me.AltImp2})
        Me.cmsConImp2.Name = "ContextMenuStrip3"
        Me.cmsConImp2.Size = New System.Drawing.Size(187, 48)
        '
        'ConImp2
        '
        Me.ConImp2.Name = "ConImp2"
        Me.ConImp2.Size = New System.Drawing.Size(186, 22)
        Me.ConImp2.Text = "&Consultar impresoras"
        '
        'AltImp2
        '
        Me.AltImp2.Name = "AltImp2"
        Me.AltImp2.Size = New System.Drawing.Size(186, 22)
        Me.AltImp2.Text = "&Alta de impresoras"
        '
        'txtImpA4
        '
        Me.txtImpA4.ContextMenuStrip = Me.cmsConImp2
        Me.txtImpA4.Location = New System.Drawing.Point(695, 32)
        Me.txtImpA4.MaxLength = 3
        Me.txtImpA4.Name = "txtImpA4"
        Me.txtImpA4.Size = New System.Drawing.Size(24, 20)
        Me.txtImpA4.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtImpA4, "Impresora adicional.")
        '
        'txtImpA3
        '
        Me.txtImpA3.ContextMenuStrip = Me.cmsConImp2
        Me.txtImpA3.Location = New System.Drawing.Point(671, 32)
        Me.txtImpA3.MaxLength = 3
        Me.txtImpA3.Name = "txtImpA3"
        Me.txtImpA3.Size = New System.Drawing.Size(24, 20)
        Me.txtImpA3.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtImpA3, "Impresora adicional.")
        '
        'txtImpA2
        '
        Me.txtImpA2.ContextMenuStrip = Me.cmsConImp2
        Me.txtImpA2.Location = New System.Drawing.Point(647, 32)
        Me.txtImpA2.MaxLength = 3
        Me.txtImpA2.Name = "txtImpA2"
        Me.txtImpA2.Size = New System.Drawing.Size(24, 20)
        Me.txtImpA2.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtImpA2, "Impresora adicional.")
        '
        'txtImpA1
        '
        Me.txtImpA1.ContextMenuStrip = Me.cmsConImp2
        Me.txtImpA1.Location = New System.Drawing.Point(623, 32)
        Me.txtImpA1.MaxLength = 3
        Me.txtImpA1.Name = "txtImpA1"
        Me.txtImpA1.Size = New System.Drawing.Size(24, 20)
        Me.txtImpA1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtImpA1, "Impresora adicional.")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(623, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 16)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Impresoras adicionales"
        Me.ToolTip1.SetToolTip(Me.Label11, "Clic para borrar impresoras adicionales")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(460, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 16)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Impresora de comandas"
        '
        'lblImp
        '
        Me.lblImp.ForeColor = System.Drawing.Color.Black
        Me.lblImp.Location = New System.Drawing.Point(484, 32)
        Me.lblImp.Name = "lblImp"
        Me.lblImp.Size = New System.Drawing.Size(139, 20)
        Me.lblImp.TabIndex = 52
        Me.lblImp.Text = "IMPRESORA"
        Me.lblImp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblImp, "Nombre de la impresora de comandas")
        '
        'txtImp
        '
        Me.txtImp.ContextMenuStrip = Me.cmsConImp
        Me.txtImp.Location = New System.Drawing.Point(460, 32)
        Me.txtImp.MaxLength = 3
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(24, 20)
        Me.txtImp.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtImp, "Número de impresora.  Clic derecho para consultar impresoras")
        '
        'cmsConImp
        '
        Me.cmsConImp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarImpresorasToolStripMenuItem, Me.AltaDeImpToolStripMenuItem})
        Me.cmsConImp.Name = "ContextMenuStrip3"
        Me.cmsConImp.Size = New System.Drawing.Size(187, 48)
        '
        'ConsultarImpresorasToolStripMenuItem
        '
        Me.ConsultarImpresorasToolStripMenuItem.Name = "ConsultarImpresorasToolStripMenuItem"
        Me.ConsultarImpresorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarImpresorasToolStripMenuItem.Text = "&Consultar impresoras"
        '
        'AltaDeImpToolStripMenuItem
        '
        Me.AltaDeImpToolStripMenuItem.Name = "AltaDeImpToolStripMenuItem"
        Me.AltaDeImpToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AltaDeImpToolStripMenuItem.Text = "&Alta de impresoras"
        '
        'lblPlu
        '
        Me.lblPlu.ForeColor = System.Drawing.Color.Black
        Me.lblPlu.Location = New System.Drawing.Point(236, 32)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(224, 20)
        Me.lblPlu.TabIndex = 49
        Me.lblPlu.Text = "PLU"
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu, "Nombre del plu")
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenuStrip = Me.cmsConPlu
        Me.txtPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlu.Location = New System.Drawing.Point(196, 32)
        Me.txtPlu.MaxLength = 5
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(40, 20)
        Me.txtPlu.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Número de plu.  Clic derecho para consultar plus")
        '
        'cmsConPlu
        '
        Me.cmsConPlu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem, Me.AlToolStripMenuItem, Me.ToolStripSeparator3, Me.COnsultarPlusSinRecetaToolStripMenuItem, Me.ToolStripSeparator4})
        Me.cmsConPlu.Name = "ContextMenuStrip2"
        Me.cmsConPlu.Size = New System.Drawing.Size(204, 82)
        '
        'ConsultarPlusToolStripMenuItem
        '
        Me.ConsultarPlusToolStripMenuItem.Name = "ConsultarPlusToolStripMenuItem"
        Me.ConsultarPlusToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ConsultarPlusToolStripMenuItem.Text = "&Consultar Plus"
        '
        'AlToolStripMenuItem
        '
        Me.AlToolStripMenuItem.Name = "AlToolStripMenuItem"
        Me.AlToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.AlToolStripMenuItem.Text = "&Alta de Plus"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        '
        'COnsultarPlusSinRecetaToolStripMenuItem
        '
        Me.COnsultarPlusSinRecetaToolStripMenuItem.Name = "COnsultarPlusSinRecetaToolStripMenuItem"
        Me.COnsultarPlusSinRecetaToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.COnsultarPlusSinRecetaToolStripMenuItem.Text = "Consultar Plus sin &receta"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(200, 6)
        '
        'lblPos
        '
        Me.lblPos.ForeColor = System.Drawing.Color.Black
        Me.lblPos.Location = New System.Drawing.Point(32, 32)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(164, 20)
        Me.lblPos.TabIndex = 47
        Me.lblPos.Text = "TERMINAL 05"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPos, "Nombre de la terminal pos")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(188, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Terminal Pos"
        '
        'lblTitPlu
        '
        Me.lblTitPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitPlu.Location = New System.Drawing.Point(196, 16)
        Me.lblTitPlu.Name = "lblTitPlu"
        Me.lblTitPlu.Size = New System.Drawing.Size(264, 16)
        Me.lblTitPlu.TabIndex = 40
        Me.lblTitPlu.Text = "Plu"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(755, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(139, 16)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Consolidar"
        '
        'lblImp2
        '
        Me.lblImp2.ForeColor = System.Drawing.Color.Black
        Me.lblImp2.Location = New System.Drawing.Point(779, 32)
        Me.lblImp2.Name = "lblImp2"
        Me.lblImp2.Size = New System.Drawing.Size(115, 20)
        Me.lblImp2.TabIndex = 57
        Me.lblImp2.Text = "IMPRESORA"
        Me.lblImp2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblImp2, "Nombre de la impresora para consolidar")
        '
        'txtPos
        '
        Me.txtPos.ContextMenuStrip = Me.cmsConPos
        Me.txtPos.Location = New System.Drawing.Point(8, 32)
        Me.txtPos.MaxLength = 2
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(24, 20)
        Me.txtPos.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPos, "Número de terminal.  Clic derecho para consultar terminales Pos")
        '
        'cmsConPos
        '
        Me.cmsConPos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTerminalesPOSToolStripMenuItem, Me.AltaDeTerminalesPOSToolStripMenuItem, Me.ToolStripSeparator1, Me.ConsultarregistrosFaltantesToolStripMenuItem, Me.ToolStripSeparator2})
        Me.cmsConPos.Name = "cmsConPos"
        Me.cmsConPos.Size = New System.Drawing.Size(222, 82)
        '
        'ConsultarTerminalesPOSToolStripMenuItem
        '
        Me.ConsultarTerminalesPOSToolStripMenuItem.Name = "ConsultarTerminalesPOSToolStripMenuItem"
        Me.ConsultarTerminalesPOSToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ConsultarTerminalesPOSToolStripMenuItem.Text = "&Consultar terminales POS"
        '
        'AltaDeTerminalesPOSToolStripMenuItem
        '
        Me.AltaDeTerminalesPOSToolStripMenuItem.Name = "AltaDeTerminalesPOSToolStripMenuItem"
        Me.AltaDeTerminalesPOSToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.AltaDeTerminalesPOSToolStripMenuItem.Text = "&Alta de terminales POS"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(218, 6)
        '
        'ConsultarregistrosFaltantesToolStripMenuItem
        '
        Me.ConsultarregistrosFaltantesToolStripMenuItem.Name = "ConsultarregistrosFaltantesToolStripMenuItem"
        Me.ConsultarregistrosFaltantesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ConsultarregistrosFaltantesToolStripMenuItem.Text = "Consultar &registros faltantes"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(218, 6)
        '
        'chkSta
        '
        Me.chkSta.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkSta.Location = New System.Drawing.Point(899, 16)
        Me.chkSta.Name = "chkSta"
        Me.chkSta.Size = New System.Drawing.Size(16, 32)
        Me.chkSta.TabIndex = 54
        Me.chkSta.Text = "S"
        Me.chkSta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkSta, "No imprimir")
        '
        'txtImp2
        '
        Me.txtImp2.ContextMenuStrip = Me.cmsConImp2
        Me.txtImp2.Location = New System.Drawing.Point(755, 32)
        Me.txtImp2.MaxLength = 3
        Me.txtImp2.Name = "txtImp2"
        Me.txtImp2.Size = New System.Drawing.Size(24, 20)
        Me.txtImp2.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtImp2, "Número de impresora.  Clic derecho para consultar impresoras")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 655)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(936, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 106
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(182, 25)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(48, 20)
        Me.lblTot.TabIndex = 71
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot, "Total Registros actuales")
        '
        'lblTint
        '
        Me.lblTint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTint.Location = New System.Drawing.Point(74, 26)
        Me.lblTint.Name = "lblTint"
        Me.lblTint.Size = New System.Drawing.Size(48, 20)
        Me.lblTint.TabIndex = 107
        Me.lblTint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTint, "Total Registros de la Interfase (Deben ser)")
        '
        'lblTplu
        '
        Me.lblTplu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTplu.Location = New System.Drawing.Point(39, 26)
        Me.lblTplu.Name = "lblTplu"
        Me.lblTplu.Size = New System.Drawing.Size(35, 20)
        Me.lblTplu.TabIndex = 108
        Me.lblTplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTplu, "Plus")
        '
        'lblTpos
        '
        Me.lblTpos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTpos.Location = New System.Drawing.Point(4, 26)
        Me.lblTpos.Name = "lblTpos"
        Me.lblTpos.Size = New System.Drawing.Size(35, 20)
        Me.lblTpos.TabIndex = 109
        Me.lblTpos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTpos, "Terminales Pos")
        '
        'lblDif
        '
        Me.lblDif.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDif.ForeColor = System.Drawing.Color.Red
        Me.lblDif.Location = New System.Drawing.Point(122, 26)
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Size = New System.Drawing.Size(48, 20)
        Me.lblDif.TabIndex = 110
        Me.lblDif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDif, "Faltan de registrar")
        '
        'chkBorTabRef
        '
        Me.chkBorTabRef.AutoSize = True
        Me.chkBorTabRef.ForeColor = System.Drawing.Color.Red
        Me.chkBorTabRef.Location = New System.Drawing.Point(112, 612)
        Me.chkBorTabRef.Name = "chkBorTabRef"
        Me.chkBorTabRef.Size = New System.Drawing.Size(168, 17)
        Me.chkBorTabRef.TabIndex = 112
        Me.chkBorTabRef.Text = "Borrar todos los enrutamientos"
        Me.ToolTip1.SetToolTip(Me.chkBorTabRef, "Borrar todos los enrutamientos")
        Me.chkBorTabRef.UseVisualStyleBackColor = True
        '
        'chkTodPos
        '
        Me.chkTodPos.AutoSize = True
        Me.chkTodPos.ForeColor = System.Drawing.Color.Blue
        Me.chkTodPos.Location = New System.Drawing.Point(112, 628)
        Me.chkTodPos.Name = "chkTodPos"
        Me.chkTodPos.Size = New System.Drawing.Size(155, 17)
        Me.chkTodPos.TabIndex = 143
        Me.chkTodPos.Text = "Seleccionar terminales pos."
        Me.ToolTip1.SetToolTip(Me.chkTodPos, "Aplicar a terminales pos seleccionadas.")
        Me.chkTodPos.UseVisualStyleBackColor = True
        '
        'txtPosF
        '
        Me.txtPosF.ContextMenuStrip = Me.cmsConPosF
        Me.txtPosF.Location = New System.Drawing.Point(46, 445)
        Me.txtPosF.MaxLength = 2
        Me.txtPosF.Name = "txtPosF"
        Me.txtPosF.Size = New System.Drawing.Size(24, 20)
        Me.txtPosF.TabIndex = 0
        Me.txtPosF.Text = "05"
        Me.ToolTip1.SetToolTip(Me.txtPosF, "Clic derecho para consultar terminales Pos")
        '
        'cmsConPosF
        '
        Me.cmsConPosF.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConPosF.Name = "cmsConPos"
        Me.cmsConPosF.Size = New System.Drawing.Size(209, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar terminales POS"
        '
        'txtPluF
        '
        Me.txtPluF.ContextMenuStrip = Me.cmsConPluF
        Me.txtPluF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPluF.Location = New System.Drawing.Point(196, 445)
        Me.txtPluF.MaxLength = 5
        Me.txtPluF.Name = "txtPluF"
        Me.txtPluF.Size = New System.Drawing.Size(40, 20)
        Me.txtPluF.TabIndex = 1
        Me.txtPluF.Text = "11102"
        Me.ToolTip1.SetToolTip(Me.txtPluF, "Clic derecho para consultar plus")
        '
        'cmsConPluF
        '
        Me.cmsConPluF.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.cmsConPluF.Name = "ContextMenuStrip2"
        Me.cmsConPluF.Size = New System.Drawing.Size(151, 26)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar Plus"
        '
        'txtImpF
        '
        Me.txtImpF.ContextMenuStrip = Me.cmsConImpF
        Me.txtImpF.Location = New System.Drawing.Point(460, 445)
        Me.txtImpF.MaxLength = 3
        Me.txtImpF.Name = "txtImpF"
        Me.txtImpF.Size = New System.Drawing.Size(24, 20)
        Me.txtImpF.TabIndex = 2
        Me.txtImpF.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtImpF, "Clic derecho para consultar impresoras")
        '
        'cmsConImpF
        '
        Me.cmsConImpF.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7})
        Me.cmsConImpF.Name = "ContextMenuStrip3"
        Me.cmsConImpF.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem7.Text = "&Consultar impresoras"
        '
        'txtImpF2
        '
        Me.txtImpF2.ContextMenuStrip = Me.cmsConImp2F
        Me.txtImpF2.Location = New System.Drawing.Point(755, 445)
        Me.txtImpF2.MaxLength = 3
        Me.txtImpF2.Name = "txtImpF2"
        Me.txtImpF2.Size = New System.Drawing.Size(24, 20)
        Me.txtImpF2.TabIndex = 59
        Me.txtImpF2.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtImpF2, "Clic derecho para consultar impresoras")
        '
        'cmsConImp2F
        '
        Me.cmsConImp2F.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9})
        Me.cmsConImp2F.Name = "ContextMenuStrip3"
        Me.cmsConImp2F.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem9.Text = "&Consultar impresoras"
        '
        'lblPos2
        '
        Me.lblPos2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPos2.Location = New System.Drawing.Point(241, 355)
        Me.lblPos2.Name = "lblPos2"
        Me.lblPos2.Size = New System.Drawing.Size(24, 18)
        Me.lblPos2.TabIndex = 110
        Me.lblPos2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPos2, "Terminales Pos")
        '
        'grdPos
        '
        Me.grdPos.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPos.CaptionVisible = False
        Me.grdPos.DataMember = ""
        Me.grdPos.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPos.Location = New System.Drawing.Point(9, 7)
        Me.grdPos.Name = "grdPos"
        Me.grdPos.ReadOnly = True
        Me.grdPos.Size = New System.Drawing.Size(201, 345)
        Me.grdPos.TabIndex = 60
        Me.grdPos.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdPos, "Doble clic para eliminar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdPos
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Des})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabPos2"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(6, 352)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 23)
        Me.Button1.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.Button1, "Exhibe todas las terminales pos")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtPos1
        '
        Me.txtPos1.Location = New System.Drawing.Point(14, 27)
        Me.txtPos1.MaxLength = 2
        Me.txtPos1.Name = "txtPos1"
        Me.txtPos1.Size = New System.Drawing.Size(24, 20)
        Me.txtPos1.TabIndex = 147
        Me.ToolTip1.SetToolTip(Me.txtPos1, "Número de terminal POS fuente.")
        '
        'txtPos2
        '
        Me.txtPos2.Location = New System.Drawing.Point(123, 27)
        Me.txtPos2.MaxLength = 2
        Me.txtPos2.Name = "txtPos2"
        Me.txtPos2.Size = New System.Drawing.Size(24, 20)
        Me.txtPos2.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.txtPos2, "Número de terminal POS destino.")
        '
        'btnDuplicar
        '
        Me.btnDuplicar.BackColor = System.Drawing.SystemColors.Control
        Me.btnDuplicar.BackgroundImage = CType(resources.GetObject("btnDuplicar.BackgroundImage"), System.Drawing.Image)
        Me.btnDuplicar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDuplicar.ForeColor = System.Drawing.Color.White
        Me.btnDuplicar.Location = New System.Drawing.Point(49, 16)
        Me.btnDuplicar.Name = "btnDuplicar"
        Me.btnDuplicar.Size = New System.Drawing.Size(63, 37)
        Me.btnDuplicar.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.btnDuplicar, "Duplicar enrutamiento")
        Me.btnDuplicar.UseVisualStyleBackColor = False
        '
        'chkNoBorrar
        '
        Me.chkNoBorrar.AutoSize = True
        Me.chkNoBorrar.ForeColor = System.Drawing.Color.Blue
        Me.chkNoBorrar.Location = New System.Drawing.Point(54, 21)
        Me.chkNoBorrar.Name = "chkNoBorrar"
        Me.chkNoBorrar.Size = New System.Drawing.Size(15, 14)
        Me.chkNoBorrar.TabIndex = 149
        Me.ToolTip1.SetToolTip(Me.chkNoBorrar, "No borrar enrutamiento de terminal pos  al duplicar.")
        Me.chkNoBorrar.UseVisualStyleBackColor = True
        '
        'txtIa1
        '
        Me.txtIa1.ContextMenuStrip = Me.cmsConImpA1
        Me.txtIa1.Location = New System.Drawing.Point(623, 445)
        Me.txtIa1.MaxLength = 3
        Me.txtIa1.Name = "txtIa1"
        Me.txtIa1.Size = New System.Drawing.Size(24, 20)
        Me.txtIa1.TabIndex = 63
        Me.txtIa1.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtIa1, "Clic derecho para consultar impresoras")
        '
        'txtIa2
        '
        Me.txtIa2.ContextMenuStrip = Me.cmsConImpA2
        Me.txtIa2.Location = New System.Drawing.Point(647, 445)
        Me.txtIa2.MaxLength = 3
        Me.txtIa2.Name = "txtIa2"
        Me.txtIa2.Size = New System.Drawing.Size(24, 20)
        Me.txtIa2.TabIndex = 64
        Me.txtIa2.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtIa2, "Clic derecho para consultar impresoras")
        '
        'txtIa3
        '
        Me.txtIa3.ContextMenuStrip = Me.cmsConImpA3
        Me.txtIa3.Location = New System.Drawing.Point(671, 445)
        Me.txtIa3.MaxLength = 3
        Me.txtIa3.Name = "txtIa3"
        Me.txtIa3.Size = New System.Drawing.Size(24, 20)
        Me.txtIa3.TabIndex = 65
        Me.txtIa3.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtIa3, "Clic derecho para consultar impresoras")
        '
        'txtIa4
        '
        Me.txtIa4.ContextMenuStrip = Me.cmsConImpA4
        Me.txtIa4.Location = New System.Drawing.Point(695, 445)
        Me.txtIa4.MaxLength = 3
        Me.txtIa4.Name = "txtIa4"
        Me.txtIa4.Size = New System.Drawing.Size(24, 20)
        Me.txtIa4.TabIndex = 66
        Me.txtIa4.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtIa4, "Clic derecho para consultar impresoras")
        '
        'txtIa5
        '
        Me.txtIa5.ContextMenuStrip = Me.cmsConImpA5
        Me.txtIa5.Location = New System.Drawing.Point(719, 445)
        Me.txtIa5.MaxLength = 3
        Me.txtIa5.Name = "txtIa5"
        Me.txtIa5.Size = New System.Drawing.Size(24, 20)
        Me.txtIa5.TabIndex = 67
        Me.txtIa5.Text = "0012"
        Me.ToolTip1.SetToolTip(Me.txtIa5, "Clic derecho para consultar impresoras")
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
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "UPDATE.bmp")
        Me.imlToolBar.Images.SetKeyName(21, "Update.png")
        Me.imlToolBar.Images.SetKeyName(22, "Nuevo.png")
        Me.imlToolBar.Images.SetKeyName(23, "Guardar.png")
        Me.imlToolBar.Images.SetKeyName(24, "Borrar2.png")
        Me.imlToolBar.Images.SetKeyName(25, "Imprimir5.png")
        Me.imlToolBar.Images.SetKeyName(26, "Imprimir2.png")
        Me.imlToolBar.Images.SetKeyName(27, "Exhibir.png")
        Me.imlToolBar.Images.SetKeyName(28, "Exhibir2.png")
        Me.imlToolBar.Images.SetKeyName(29, "Sustituir.png")
        Me.imlToolBar.Images.SetKeyName(30, "Guardar4.png")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtIa5)
        Me.GroupBox2.Controls.Add(Me.txtIa4)
        Me.GroupBox2.Controls.Add(Me.txtIa3)
        Me.GroupBox2.Controls.Add(Me.txtIa2)
        Me.GroupBox2.Controls.Add(Me.txtIa1)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.txtImpF2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtImpF)
        Me.GroupBox2.Controls.Add(Me.txtPluF)
        Me.GroupBox2.Controls.Add(Me.txtPosF)
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(922, 469)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(461, 13)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "ENRUTAMIENTO   -   Los modificadores no se requieren enrutar.  Se envían con el p" & _
            "lu anterior."
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.lblPos2)
        Me.GroupBox4.Controls.Add(Me.grdPos)
        Me.GroupBox4.Location = New System.Drawing.Point(623, 42)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(219, 379)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 448)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Filtros"
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "ENRUTAMIENTO   -   Los modificadores no se requieren enrutar.  Se envían con el p" & _
            "lu anterior."
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(6, 28)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(907, 411)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Dpos, Me.Plu, Me.Dplu, Me.Imp, Me.ImpDes, Me.ImpAdi, Me.Imp2, Me.Status})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lblTpos)
        Me.GroupBox3.Controls.Add(Me.lblTint)
        Me.GroupBox3.Controls.Add(Me.lblTplu)
        Me.GroupBox3.Controls.Add(Me.lblDif)
        Me.GroupBox3.Controls.Add(Me.lblTot)
        Me.GroupBox3.Location = New System.Drawing.Point(690, 599)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 50)
        Me.GroupBox3.TabIndex = 111
        Me.GroupBox3.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(182, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "Actual"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(122, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "Faltan"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(74, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Total"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(39, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 16)
        Me.Label4.TabIndex = 112
        Me.Label4.Text = "Plus"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 16)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Pos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 599)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(49, 16)
        Me.lblReg.TabIndex = 145
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkNoBorrar)
        Me.GroupBox5.Controls.Add(Me.txtPos2)
        Me.GroupBox5.Controls.Add(Me.txtPos1)
        Me.GroupBox5.Controls.Add(Me.btnDuplicar)
        Me.GroupBox5.Location = New System.Drawing.Point(298, 599)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(161, 56)
        Me.GroupBox5.TabIndex = 148
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Duplicar enrutamiento de pos"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 633)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ImprimirToolStripButton, Me.ExhibirToolStripButton, Me.SustituirToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(936, 44)
        Me.ToolStrip1.TabIndex = 150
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
        Me.ImprimirToolStripButton.Text = "Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ExhibirToolStripButton
        '
        Me.ExhibirToolStripButton.Image = CType(resources.GetObject("ExhibirToolStripButton.Image"), System.Drawing.Image)
        Me.ExhibirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExhibirToolStripButton.Name = "ExhibirToolStripButton"
        Me.ExhibirToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.ExhibirToolStripButton.Text = "Exhibir"
        Me.ExhibirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExhibirToolStripButton.ToolTipText = "Exhibir en formato Pos - Plu"
        '
        'SustituirToolStripButton1
        '
        Me.SustituirToolStripButton1.Image = CType(resources.GetObject("SustituirToolStripButton1.Image"), System.Drawing.Image)
        Me.SustituirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SustituirToolStripButton1.Name = "SustituirToolStripButton1"
        Me.SustituirToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.SustituirToolStripButton1.Text = "Sustituir"
        Me.SustituirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SustituirToolStripButton1.ToolTipText = "Sustituir impresora"
        '
        'cmsConImpA1
        '
        Me.cmsConImpA1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsConImpA1.Name = "ContextMenuStrip3"
        Me.cmsConImpA1.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar impresoras"
        '
        'cmsConImpA2
        '
        Me.cmsConImpA2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmsConImpA2.Name = "ContextMenuStrip3"
        Me.cmsConImpA2.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar impresoras"
        '
        'cmsConImpA3
        '
        Me.cmsConImpA3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5})
        Me.cmsConImpA3.Name = "ContextMenuStrip3"
        Me.cmsConImpA3.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem5.Text = "&Consultar impresoras"
        '
        'cmsConImpA4
        '
        Me.cmsConImpA4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6})
        Me.cmsConImpA4.Name = "ContextMenuStrip3"
        Me.cmsConImpA4.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem6.Text = "&Consultar impresoras"
        '
        'cmsConImpA5
        '
        Me.cmsConImpA5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8})
        Me.cmsConImpA5.Name = "ContextMenuStrip3"
        Me.cmsConImpA5.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem8.Text = "&Consultar impresoras"
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Pos"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 40
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "        Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 308
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Pos"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 35
        '
        'Dpos
        '
        Me.Dpos.Format = ""
        Me.Dpos.FormatInfo = Nothing
        Me.Dpos.HeaderText = "Terminal Pos"
        Me.Dpos.MappingName = "aPosDes"
        Me.Dpos.NullText = ""
        Me.Dpos.ReadOnly = True
        Me.Dpos.Width = 172
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "  Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 40
        '
        'Dplu
        '
        Me.Dplu.Format = ""
        Me.Dplu.FormatInfo = Nothing
        Me.Dplu.HeaderText = "Descripción del Plu"
        Me.Dplu.MappingName = "aPluDes"
        Me.Dplu.NullText = ""
        Me.Dplu.ReadOnly = True
        Me.Dplu.Width = 210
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
        Me.Imp.Width = 35
        '
        'ImpDes
        '
        Me.ImpDes.Format = ""
        Me.ImpDes.FormatInfo = Nothing
        Me.ImpDes.HeaderText = "Impresora de comandas"
        Me.ImpDes.MappingName = "aImpDes"
        Me.ImpDes.NullText = ""
        Me.ImpDes.ReadOnly = True
        Me.ImpDes.Width = 200
        '
        'ImpAdi
        '
        Me.ImpAdi.Format = ""
        Me.ImpAdi.FormatInfo = Nothing
        Me.ImpAdi.HeaderText = "Impresoras adicionales"
        Me.ImpAdi.MappingName = "aVecImp"
        Me.ImpAdi.NullText = ""
        Me.ImpAdi.ReadOnly = True
        Me.ImpAdi.Width = 132
        '
        'Imp2
        '
        Me.Imp2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2.Format = ""
        Me.Imp2.FormatInfo = Nothing
        Me.Imp2.HeaderText = "Cons"
        Me.Imp2.MappingName = "aImp2"
        Me.Imp2.NullText = ""
        Me.Imp2.ReadOnly = True
        Me.Imp2.Width = 35
        '
        'Status
        '
        Me.Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Format = ""
        Me.Status.FormatInfo = Nothing
        Me.Status.HeaderText = "S"
        Me.Status.MappingName = "aSta"
        Me.Status.NullText = ""
        Me.Status.ReadOnly = True
        Me.Status.Width = 22
        '
        'frmPdv_AltaEnrutamiento
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(936, 671)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.chkTodPos)
        Me.Controls.Add(Me.chkBorTabRef)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaEnrutamiento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Contoso - Enrutamiento"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsConImp2.ResumeLayout(False)
        Me.cmsConImp.ResumeLayout(False)
        Me.cmsConPlu.ResumeLayout(False)
        Me.cmsConPos.ResumeLayout(False)
        Me.cmsConPosF.ResumeLayout(False)
        Me.cmsConPluF.ResumeLayout(False)
        Me.cmsConImpF.ResumeLayout(False)
        Me.cmsConImp2F.ResumeLayout(False)
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsConImpA1.ResumeLayout(False)
        Me.cmsConImpA2.ResumeLayout(False)
        Me.cmsConImpA3.ResumeLayout(False)
        Me.cmsConImpA4.ResumeLayout(False)
        Me.cmsConImpA5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
