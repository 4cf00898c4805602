Partial Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaMulPlu))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbPluMod = New System.Windows.Forms.GroupBox
        Me.cmbPluMod2 = New System.Windows.Forms.ComboBox
        Me.txtNomC = New ControlTextBoxString.clase_TextBoxString
        Me.txtNomL = New ControlTextBoxString.clase_TextBoxString
        Me.txtTabIva2 = New System.Windows.Forms.TextBox
        Me.cmsIva2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtVal7 = New System.Windows.Forms.TextBox
        Me.txtVal6 = New System.Windows.Forms.TextBox
        Me.txtVal5 = New System.Windows.Forms.TextBox
        Me.txtVal4 = New System.Windows.Forms.TextBox
        Me.txtVal3 = New System.Windows.Forms.TextBox
        Me.txtVal2 = New System.Windows.Forms.TextBox
        Me.txtVal1 = New System.Windows.Forms.TextBox
        Me.btnRegistrar = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPre7 = New System.Windows.Forms.TextBox
        Me.txtPre4 = New System.Windows.Forms.TextBox
        Me.lblPre7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPre6 = New System.Windows.Forms.TextBox
        Me.lblPre4 = New System.Windows.Forms.Label
        Me.lblPre6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPre5 = New System.Windows.Forms.TextBox
        Me.lblPre5 = New System.Windows.Forms.Label
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.cmsIva = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablsDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPre1 = New System.Windows.Forms.Label
        Me.txtPre1 = New System.Windows.Forms.TextBox
        Me.txtPre3 = New System.Windows.Forms.TextBox
        Me.lblPre2 = New System.Windows.Forms.Label
        Me.lblPre3 = New System.Windows.Forms.Label
        Me.txtPre2 = New System.Windows.Forms.TextBox
        Me.cmsConTab4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConTab3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConTab2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConTab1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AltaDeTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.CveM = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.NomLM = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.NomCM = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.TabIvaM = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.ModM = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre1M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre2M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre3M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre4M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre5M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre6M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre7M = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CveP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.NomLP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.NomCP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.TabIvaP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.ModP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre1P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre2P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre3P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre4P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre5P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre6P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre7P = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.radMay = New System.Windows.Forms.RadioButton
        Me.radMin = New System.Windows.Forms.RadioButton
        Me.radBas = New System.Windows.Forms.RadioButton
        Me.radTab = New System.Windows.Forms.RadioButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.Pre7 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre6 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre5 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre4 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre3 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Pre1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Modif = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.TabIva = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PlusToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PreciosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SustituirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImportarPluToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImportarTabToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.cmsConPlu.SuspendLayout()
        Me.cmbPluMod.SuspendLayout()
        Me.cmsIva2.SuspendLayout()
        Me.cmsIva.SuspendLayout()
        Me.cmsConTab4.SuspendLayout()
        Me.cmsConTab3.SuspendLayout()
        Me.cmsConTab2.SuspendLayout()
        Me.cmsConTab1.SuspendLayout()
        Me.cmsConTab.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(4, 50)
        Me.txtCve.MaxLength = 5
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(39, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "31105"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de plu.  ")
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
        'cmbPluMod
        '
        Me.cmbPluMod.Controls.Add(Me.cmbPluMod2)
        Me.cmbPluMod.Controls.Add(Me.txtNomC)
        Me.cmbPluMod.Controls.Add(Me.txtNomL)
        Me.cmbPluMod.Controls.Add(Me.txtTabIva2)
        Me.cmbPluMod.Controls.Add(Me.Label6)
        Me.cmbPluMod.Controls.Add(Me.txtVal7)
        Me.cmbPluMod.Controls.Add(Me.txtVal6)
        Me.cmbPluMod.Controls.Add(Me.txtVal5)
        Me.cmbPluMod.Controls.Add(Me.txtVal4)
        Me.cmbPluMod.Controls.Add(Me.txtVal3)
        Me.cmbPluMod.Controls.Add(Me.txtVal2)
        Me.cmbPluMod.Controls.Add(Me.txtVal1)
        Me.cmbPluMod.Controls.Add(Me.btnRegistrar)
        Me.cmbPluMod.Controls.Add(Me.Label4)
        Me.cmbPluMod.Controls.Add(Me.Label3)
        Me.cmbPluMod.Controls.Add(Me.txtPre7)
        Me.cmbPluMod.Controls.Add(Me.txtPre4)
        Me.cmbPluMod.Controls.Add(Me.lblPre7)
        Me.cmbPluMod.Controls.Add(Me.Label2)
        Me.cmbPluMod.Controls.Add(Me.txtPre6)
        Me.cmbPluMod.Controls.Add(Me.lblPre4)
        Me.cmbPluMod.Controls.Add(Me.lblPre6)
        Me.cmbPluMod.Controls.Add(Me.Label1)
        Me.cmbPluMod.Controls.Add(Me.txtPre5)
        Me.cmbPluMod.Controls.Add(Me.lblPre5)
        Me.cmbPluMod.Controls.Add(Me.txtCve)
        Me.cmbPluMod.Controls.Add(Me.txtTabIva)
        Me.cmbPluMod.Controls.Add(Me.lblPre1)
        Me.cmbPluMod.Controls.Add(Me.txtPre1)
        Me.cmbPluMod.Controls.Add(Me.txtPre3)
        Me.cmbPluMod.Controls.Add(Me.lblPre2)
        Me.cmbPluMod.Controls.Add(Me.lblPre3)
        Me.cmbPluMod.Controls.Add(Me.txtPre2)
        Me.cmbPluMod.Location = New System.Drawing.Point(12, 47)
        Me.cmbPluMod.Name = "cmbPluMod"
        Me.cmbPluMod.Size = New System.Drawing.Size(965, 76)
        Me.cmbPluMod.TabIndex = 0
        Me.cmbPluMod.TabStop = False
        '
        'cmbPluMod2
        '
        Me.cmbPluMod2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPluMod2.ForeColor = System.Drawing.Color.Red
        Me.cmbPluMod2.FormattingEnabled = True
        Me.cmbPluMod2.Items.AddRange(New Object() {"Alta de Plus", "Alta de Modificadores"})
        Me.cmbPluMod2.Location = New System.Drawing.Point(4, 10)
        Me.cmbPluMod2.Name = "cmbPluMod2"
        Me.cmbPluMod2.Size = New System.Drawing.Size(130, 21)
        Me.cmbPluMod2.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.cmbPluMod2, "Plu o Modificador")
        '
        'txtNomC
        '
        Me.txtNomC.Location = New System.Drawing.Point(267, 50)
        Me.txtNomC.MaxLength = 40
        Me.txtNomC.Name = "txtNomC"
        Me.txtNomC.Size = New System.Drawing.Size(154, 20)
        Me.txtNomC.TabIndex = 2
        Me.txtNomC.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomC, "Nombre corto del plu")
        '
        'txtNomL
        '
        Me.txtNomL.Location = New System.Drawing.Point(44, 50)
        Me.txtNomL.MaxLength = 150
        Me.txtNomL.Name = "txtNomL"
        Me.txtNomL.Size = New System.Drawing.Size(223, 20)
        Me.txtNomL.TabIndex = 1
        Me.txtNomL.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomL, "Nombre completo del plu")
        '
        'txtTabIva2
        '
        Me.txtTabIva2.ContextMenuStrip = Me.cmsIva2
        Me.txtTabIva2.Location = New System.Drawing.Point(421, 12)
        Me.txtTabIva2.MaxLength = 1
        Me.txtTabIva2.Name = "txtTabIva2"
        Me.txtTabIva2.Size = New System.Drawing.Size(14, 20)
        Me.txtTabIva2.TabIndex = 95
        Me.txtTabIva2.Text = "0"
        Me.txtTabIva2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabIva2, "Tabla de Iva. Clic derecho para consultar.")
        '
        'cmsIva2
        '
        Me.cmsIva2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5})
        Me.cmsIva2.Name = "cmsIva"
        Me.cmsIva2.Size = New System.Drawing.Size(194, 26)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem5.Text = "&Consultar tablas de iva"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(297, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Valores constantes  -->"
        '
        'txtVal7
        '
        Me.txtVal7.Location = New System.Drawing.Point(826, 12)
        Me.txtVal7.MaxLength = 9
        Me.txtVal7.Name = "txtVal7"
        Me.txtVal7.Size = New System.Drawing.Size(65, 20)
        Me.txtVal7.TabIndex = 93
        Me.txtVal7.Text = "100.00"
        Me.txtVal7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal7, "Precio tabla 7")
        '
        'txtVal6
        '
        Me.txtVal6.Location = New System.Drawing.Point(761, 12)
        Me.txtVal6.MaxLength = 9
        Me.txtVal6.Name = "txtVal6"
        Me.txtVal6.Size = New System.Drawing.Size(65, 20)
        Me.txtVal6.TabIndex = 92
        Me.txtVal6.Text = "100.00"
        Me.txtVal6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal6, "Precio tabla 6")
        '
        'txtVal5
        '
        Me.txtVal5.Location = New System.Drawing.Point(696, 12)
        Me.txtVal5.MaxLength = 9
        Me.txtVal5.Name = "txtVal5"
        Me.txtVal5.Size = New System.Drawing.Size(65, 20)
        Me.txtVal5.TabIndex = 91
        Me.txtVal5.Text = "100.00"
        Me.txtVal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal5, "Precio tabla 5")
        '
        'txtVal4
        '
        Me.txtVal4.Location = New System.Drawing.Point(631, 12)
        Me.txtVal4.MaxLength = 9
        Me.txtVal4.Name = "txtVal4"
        Me.txtVal4.Size = New System.Drawing.Size(65, 20)
        Me.txtVal4.TabIndex = 90
        Me.txtVal4.Text = "100.00"
        Me.txtVal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal4, "Precio tabla 4")
        '
        'txtVal3
        '
        Me.txtVal3.Location = New System.Drawing.Point(566, 12)
        Me.txtVal3.MaxLength = 9
        Me.txtVal3.Name = "txtVal3"
        Me.txtVal3.Size = New System.Drawing.Size(65, 20)
        Me.txtVal3.TabIndex = 89
        Me.txtVal3.Text = "100.00"
        Me.txtVal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal3, "Precio tabla 3")
        '
        'txtVal2
        '
        Me.txtVal2.Location = New System.Drawing.Point(501, 12)
        Me.txtVal2.MaxLength = 9
        Me.txtVal2.Name = "txtVal2"
        Me.txtVal2.Size = New System.Drawing.Size(65, 20)
        Me.txtVal2.TabIndex = 88
        Me.txtVal2.Text = "100.00"
        Me.txtVal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal2, "Precio tabla 2")
        '
        'txtVal1
        '
        Me.txtVal1.Location = New System.Drawing.Point(436, 12)
        Me.txtVal1.MaxLength = 9
        Me.txtVal1.Name = "txtVal1"
        Me.txtVal1.Size = New System.Drawing.Size(65, 20)
        Me.txtVal1.TabIndex = 87
        Me.txtVal1.Text = "100.00"
        Me.txtVal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVal1, "Precio tabla 1")
        '
        'btnRegistrar
        '
        Me.btnRegistrar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnRegistrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRegistrar.ForeColor = System.Drawing.SystemColors.Window
        Me.btnRegistrar.Location = New System.Drawing.Point(897, 34)
        Me.btnRegistrar.Name = "btnRegistrar"
        Me.btnRegistrar.Size = New System.Drawing.Size(62, 36)
        Me.btnRegistrar.TabIndex = 86
        Me.btnRegistrar.Text = "Registrar"
        Me.btnRegistrar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(421, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 16)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "I"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Tabla de iva")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(267, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 16)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Nombre corto"
        '
        'txtPre7
        '
        Me.txtPre7.Location = New System.Drawing.Point(826, 50)
        Me.txtPre7.MaxLength = 9
        Me.txtPre7.Name = "txtPre7"
        Me.txtPre7.Size = New System.Drawing.Size(65, 20)
        Me.txtPre7.TabIndex = 11
        Me.txtPre7.Text = "100.00"
        Me.txtPre7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre7, "Precio tabla 7")
        '
        'txtPre4
        '
        Me.txtPre4.Location = New System.Drawing.Point(631, 50)
        Me.txtPre4.MaxLength = 9
        Me.txtPre4.Name = "txtPre4"
        Me.txtPre4.Size = New System.Drawing.Size(65, 20)
        Me.txtPre4.TabIndex = 8
        Me.txtPre4.Text = "100.00"
        Me.txtPre4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre4, "Precio tabla 4")
        '
        'lblPre7
        '
        Me.lblPre7.Location = New System.Drawing.Point(826, 34)
        Me.lblPre7.Name = "lblPre7"
        Me.lblPre7.Size = New System.Drawing.Size(65, 16)
        Me.lblPre7.TabIndex = 62
        Me.lblPre7.Text = "Precio 7"
        Me.lblPre7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(43, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Nombre completo"
        '
        'txtPre6
        '
        Me.txtPre6.Location = New System.Drawing.Point(761, 50)
        Me.txtPre6.MaxLength = 9
        Me.txtPre6.Name = "txtPre6"
        Me.txtPre6.Size = New System.Drawing.Size(65, 20)
        Me.txtPre6.TabIndex = 10
        Me.txtPre6.Text = "100.00"
        Me.txtPre6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre6, "Precio tabla 6")
        '
        'lblPre4
        '
        Me.lblPre4.Location = New System.Drawing.Point(631, 34)
        Me.lblPre4.Name = "lblPre4"
        Me.lblPre4.Size = New System.Drawing.Size(65, 16)
        Me.lblPre4.TabIndex = 64
        Me.lblPre4.Text = "Precio 4"
        Me.lblPre4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPre6
        '
        Me.lblPre6.Location = New System.Drawing.Point(761, 34)
        Me.lblPre6.Name = "lblPre6"
        Me.lblPre6.Size = New System.Drawing.Size(65, 16)
        Me.lblPre6.TabIndex = 60
        Me.lblPre6.Text = "Precio 6"
        Me.lblPre6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Plu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPre5
        '
        Me.txtPre5.Location = New System.Drawing.Point(696, 50)
        Me.txtPre5.MaxLength = 9
        Me.txtPre5.Name = "txtPre5"
        Me.txtPre5.Size = New System.Drawing.Size(65, 20)
        Me.txtPre5.TabIndex = 9
        Me.txtPre5.Text = "100.00"
        Me.txtPre5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre5, "Precio tabla 5")
        '
        'lblPre5
        '
        Me.lblPre5.Location = New System.Drawing.Point(696, 34)
        Me.lblPre5.Name = "lblPre5"
        Me.lblPre5.Size = New System.Drawing.Size(65, 16)
        Me.lblPre5.TabIndex = 58
        Me.lblPre5.Text = "Precio 5"
        Me.lblPre5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenuStrip = Me.cmsIva
        Me.txtTabIva.Location = New System.Drawing.Point(422, 50)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(14, 20)
        Me.txtTabIva.TabIndex = 3
        Me.txtTabIva.Text = "0"
        Me.txtTabIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de Iva. Clic derecho para consultar.")
        '
        'cmsIva
        '
        Me.cmsIva.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablsDeIvaToolStripMenuItem})
        Me.cmsIva.Name = "cmsIva"
        Me.cmsIva.Size = New System.Drawing.Size(194, 26)
        '
        'ConsultarTablsDeIvaToolStripMenuItem
        '
        Me.ConsultarTablsDeIvaToolStripMenuItem.Name = "ConsultarTablsDeIvaToolStripMenuItem"
        Me.ConsultarTablsDeIvaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ConsultarTablsDeIvaToolStripMenuItem.Text = "&Consultar tablas de iva"
        '
        'lblPre1
        '
        Me.lblPre1.Location = New System.Drawing.Point(436, 34)
        Me.lblPre1.Name = "lblPre1"
        Me.lblPre1.Size = New System.Drawing.Size(65, 16)
        Me.lblPre1.TabIndex = 52
        Me.lblPre1.Text = "Precio 1"
        Me.lblPre1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre1
        '
        Me.txtPre1.Location = New System.Drawing.Point(436, 50)
        Me.txtPre1.MaxLength = 9
        Me.txtPre1.Name = "txtPre1"
        Me.txtPre1.Size = New System.Drawing.Size(65, 20)
        Me.txtPre1.TabIndex = 5
        Me.txtPre1.Text = "100.00"
        Me.txtPre1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre1, "Precio tabla 1")
        '
        'txtPre3
        '
        Me.txtPre3.Location = New System.Drawing.Point(566, 50)
        Me.txtPre3.MaxLength = 9
        Me.txtPre3.Name = "txtPre3"
        Me.txtPre3.Size = New System.Drawing.Size(65, 20)
        Me.txtPre3.TabIndex = 7
        Me.txtPre3.Text = "100.00"
        Me.txtPre3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre3, "Precio tabla 3")
        '
        'lblPre2
        '
        Me.lblPre2.Location = New System.Drawing.Point(501, 34)
        Me.lblPre2.Name = "lblPre2"
        Me.lblPre2.Size = New System.Drawing.Size(65, 16)
        Me.lblPre2.TabIndex = 54
        Me.lblPre2.Text = "Precio 2"
        Me.lblPre2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPre3
        '
        Me.lblPre3.Location = New System.Drawing.Point(566, 34)
        Me.lblPre3.Name = "lblPre3"
        Me.lblPre3.Size = New System.Drawing.Size(65, 16)
        Me.lblPre3.TabIndex = 56
        Me.lblPre3.Text = "Precio 3"
        Me.lblPre3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre2
        '
        Me.txtPre2.Location = New System.Drawing.Point(501, 50)
        Me.txtPre2.MaxLength = 9
        Me.txtPre2.Name = "txtPre2"
        Me.txtPre2.Size = New System.Drawing.Size(65, 20)
        Me.txtPre2.TabIndex = 6
        Me.txtPre2.Text = "100.00"
        Me.txtPre2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre2, "Precio tabla 2")
        '
        'cmsConTab4
        '
        Me.cmsConTab4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.cmsConTab4.Name = "cmsConTab"
        Me.cmsConTab4.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar Tableros"
        '
        'cmsConTab3
        '
        Me.cmsConTab3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmsConTab3.Name = "cmsConTab"
        Me.cmsConTab3.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar Tableros"
        '
        'cmsConTab2
        '
        Me.cmsConTab2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConTab2.Name = "cmsConTab"
        Me.cmsConTab2.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Tableros"
        '
        'cmsConTab1
        '
        Me.cmsConTab1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsConTab1.Name = "cmsConTab"
        Me.cmsConTab1.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar Tableros"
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
        Me.imlToolBar.Images.SetKeyName(15, "MOVE.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(17, "APPTL.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(19, "DBGRID.ICO")
        Me.imlToolBar.Images.SetKeyName(20, "DATAGRID.BMP")
        Me.imlToolBar.Images.SetKeyName(21, "dbtable.gif")
        Me.imlToolBar.Images.SetKeyName(22, "EDIT.ICO")
        Me.imlToolBar.Images.SetKeyName(23, "FIELD.ICO")
        Me.imlToolBar.Images.SetKeyName(24, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(25, "Provider.ico")
        Me.imlToolBar.Images.SetKeyName(26, "MayMin.jpg")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(917, 627)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(52, 16)
        Me.lblReg.TabIndex = 109
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(905, 254)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(52, 16)
        Me.lblTot.TabIndex = 109
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblTot, "Número de registros")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx.CaptionText = "ALTA  MULTIPLE  DE  PLUS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(4, 26)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(953, 225)
        Me.grdCdx.TabIndex = 110
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Doble clic para eliminar.")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveM, Me.NomLM, Me.NomCM, Me.TabIvaM, Me.ModM, Me.Pre1M, Me.Pre2M, Me.Pre3M, Me.Pre4M, Me.Pre5M, Me.Pre6M, Me.Pre7M})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "TabCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'CveM
        '
        Me.CveM.Format = ""
        Me.CveM.FormatInfo = Nothing
        Me.CveM.HeaderText = "Plu"
        Me.CveM.MappingName = "aCve"
        Me.CveM.NullText = ""
        Me.CveM.ReadOnly = True
        Me.CveM.Width = 40
        '
        'NomLM
        '
        Me.NomLM.Format = ""
        Me.NomLM.FormatInfo = Nothing
        Me.NomLM.HeaderText = "Nombre completo"
        Me.NomLM.MappingName = "aNomL"
        Me.NomLM.NullText = ""
        Me.NomLM.ReadOnly = True
        Me.NomLM.Width = 217
        '
        'NomCM
        '
        Me.NomCM.Format = ""
        Me.NomCM.FormatInfo = Nothing
        Me.NomCM.HeaderText = "Nombre corto"
        Me.NomCM.MappingName = "aNomC"
        Me.NomCM.NullText = ""
        Me.NomCM.ReadOnly = True
        Me.NomCM.Width = 120
        '
        'TabIvaM
        '
        Me.TabIvaM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabIvaM.Format = ""
        Me.TabIvaM.FormatInfo = Nothing
        Me.TabIvaM.HeaderText = "Iva"
        Me.TabIvaM.MappingName = "aTabIva"
        Me.TabIvaM.NullText = ""
        Me.TabIvaM.ReadOnly = True
        Me.TabIvaM.Width = 30
        '
        'ModM
        '
        Me.ModM.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ModM.Format = ""
        Me.ModM.FormatInfo = Nothing
        Me.ModM.HeaderText = "Mod"
        Me.ModM.MappingName = "aMod"
        Me.ModM.NullText = ""
        Me.ModM.ReadOnly = True
        Me.ModM.Width = 30
        '
        'Pre1M
        '
        Me.Pre1M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre1M.Format = "##0.00"
        Me.Pre1M.FormatInfo = Nothing
        Me.Pre1M.HeaderText = "Precio 1  ."
        Me.Pre1M.MappingName = "aPre1"
        Me.Pre1M.NullText = ""
        Me.Pre1M.ReadOnly = True
        Me.Pre1M.Width = 70
        '
        'Pre2M
        '
        Me.Pre2M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre2M.Format = "##0.00"
        Me.Pre2M.FormatInfo = Nothing
        Me.Pre2M.HeaderText = "Precio 2  ."
        Me.Pre2M.MappingName = "aPre2"
        Me.Pre2M.NullText = ""
        Me.Pre2M.ReadOnly = True
        Me.Pre2M.Width = 70
        '
        'Pre3M
        '
        Me.Pre3M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre3M.Format = "##0.00"
        Me.Pre3M.FormatInfo = Nothing
        Me.Pre3M.HeaderText = "Precio 3  ."
        Me.Pre3M.MappingName = "aPre3"
        Me.Pre3M.NullText = ""
        Me.Pre3M.ReadOnly = True
        Me.Pre3M.Width = 70
        '
        'Pre4M
        '
        Me.Pre4M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre4M.Format = "##0.00"
        Me.Pre4M.FormatInfo = Nothing
        Me.Pre4M.HeaderText = "Precio 4  ."
        Me.Pre4M.MappingName = "aPre4"
        Me.Pre4M.NullText = ""
        Me.Pre4M.ReadOnly = True
        Me.Pre4M.Width = 70
        '
        'Pre5M
        '
        Me.Pre5M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre5M.Format = "##0.00"
        Me.Pre5M.FormatInfo = Nothing
        Me.Pre5M.HeaderText = "Precio 5  ."
        Me.Pre5M.MappingName = "aPre5"
        Me.Pre5M.NullText = ""
        Me.Pre5M.ReadOnly = True
        Me.Pre5M.Width = 70
        '
        'Pre6M
        '
        Me.Pre6M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre6M.Format = "##0.00"
        Me.Pre6M.FormatInfo = Nothing
        Me.Pre6M.HeaderText = "Precio 6  ."
        Me.Pre6M.MappingName = "aPre6"
        Me.Pre6M.NullText = ""
        Me.Pre6M.ReadOnly = True
        Me.Pre6M.Width = 70
        '
        'Pre7M
        '
        Me.Pre7M.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre7M.Format = "##0.00"
        Me.Pre7M.FormatInfo = Nothing
        Me.Pre7M.HeaderText = "Precio 7  ."
        Me.Pre7M.MappingName = "aPre7"
        Me.Pre7M.NullText = ""
        Me.Pre7M.ReadOnly = True
        Me.Pre7M.Width = 70
        '
        'grdPlu
        '
        Me.grdPlu.AllowSorting = False
        Me.grdPlu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPlu.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdPlu.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdPlu.CaptionText = "CATALOGO  DE  PLUS"
        Me.grdPlu.CaptionVisible = False
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(4, 27)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(953, 186)
        Me.grdPlu.TabIndex = 110
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdPlu.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Catálogo de plus")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveP, Me.NomLP, Me.NomCP, Me.TabIvaP, Me.ModP, Me.Pre1P, Me.Pre2P, Me.Pre3P, Me.Pre4P, Me.Pre5P, Me.Pre6P, Me.Pre7P})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.Color.Black
        Me.DataGridTableStyle1.MappingName = "tabPlu"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'CveP
        '
        Me.CveP.Format = ""
        Me.CveP.FormatInfo = Nothing
        Me.CveP.HeaderText = "Plu"
        Me.CveP.MappingName = "aCve"
        Me.CveP.NullText = ""
        Me.CveP.ReadOnly = True
        Me.CveP.Width = 40
        '
        'NomLP
        '
        Me.NomLP.Format = ""
        Me.NomLP.FormatInfo = Nothing
        Me.NomLP.HeaderText = "Nombre completo"
        Me.NomLP.MappingName = "aNomL"
        Me.NomLP.NullText = ""
        Me.NomLP.ReadOnly = True
        Me.NomLP.Width = 217
        '
        'NomCP
        '
        Me.NomCP.Format = ""
        Me.NomCP.FormatInfo = Nothing
        Me.NomCP.HeaderText = "Nombre corto"
        Me.NomCP.MappingName = "aNomC"
        Me.NomCP.NullText = ""
        Me.NomCP.ReadOnly = True
        Me.NomCP.Width = 120
        '
        'TabIvaP
        '
        Me.TabIvaP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabIvaP.Format = ""
        Me.TabIvaP.FormatInfo = Nothing
        Me.TabIvaP.HeaderText = "Iva"
        Me.TabIvaP.MappingName = "aTabIva"
        Me.TabIvaP.NullText = ""
        Me.TabIvaP.ReadOnly = True
        Me.TabIvaP.Width = 30
        '
        'ModP
        '
        Me.ModP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ModP.Format = ""
        Me.ModP.FormatInfo = Nothing
        Me.ModP.HeaderText = "Mod"
        Me.ModP.MappingName = "aMod"
        Me.ModP.NullText = ""
        Me.ModP.ReadOnly = True
        Me.ModP.Width = 30
        '
        'Pre1P
        '
        Me.Pre1P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre1P.Format = "##0.00"
        Me.Pre1P.FormatInfo = Nothing
        Me.Pre1P.HeaderText = "Precio 1  ."
        Me.Pre1P.MappingName = "aPre1"
        Me.Pre1P.NullText = ""
        Me.Pre1P.ReadOnly = True
        Me.Pre1P.Width = 70
        '
        'Pre2P
        '
        Me.Pre2P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre2P.Format = "##0.00"
        Me.Pre2P.FormatInfo = Nothing
        Me.Pre2P.HeaderText = "Precio 2  ."
        Me.Pre2P.MappingName = "aPre2"
        Me.Pre2P.NullText = ""
        Me.Pre2P.ReadOnly = True
        Me.Pre2P.Width = 70
        '
        'Pre3P
        '
        Me.Pre3P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre3P.Format = "##0.00"
        Me.Pre3P.FormatInfo = Nothing
        Me.Pre3P.HeaderText = "Precio 3  ."
        Me.Pre3P.MappingName = "aPre3"
        Me.Pre3P.NullText = ""
        Me.Pre3P.ReadOnly = True
        Me.Pre3P.Width = 70
        '
        'Pre4P
        '
        Me.Pre4P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre4P.Format = "##0.00"
        Me.Pre4P.FormatInfo = Nothing
        Me.Pre4P.HeaderText = "Precio 4  ."
        Me.Pre4P.MappingName = "aPre4"
        Me.Pre4P.NullText = ""
        Me.Pre4P.ReadOnly = True
        Me.Pre4P.Width = 70
        '
        'Pre5P
        '
        Me.Pre5P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre5P.Format = "##0.00"
        Me.Pre5P.FormatInfo = Nothing
        Me.Pre5P.HeaderText = "Precio 5  ."
        Me.Pre5P.MappingName = "aPre5"
        Me.Pre5P.NullText = ""
        Me.Pre5P.ReadOnly = True
        Me.Pre5P.Width = 70
        '
        'Pre6P
        '
        Me.Pre6P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre6P.Format = "##0.00"
        Me.Pre6P.FormatInfo = Nothing
        Me.Pre6P.HeaderText = "Precio 6  ."
        Me.Pre6P.MappingName = "aPre6"
        Me.Pre6P.NullText = ""
        Me.Pre6P.ReadOnly = True
        Me.Pre6P.Width = 70
        '
        'Pre7P
        '
        Me.Pre7P.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre7P.Format = "##0.00"
        Me.Pre7P.FormatInfo = Nothing
        Me.Pre7P.HeaderText = "Precio 7  ."
        Me.Pre7P.MappingName = "aPre7"
        Me.Pre7P.NullText = ""
        Me.Pre7P.ReadOnly = True
        Me.Pre7P.Width = 70
        '
        'radMay
        '
        Me.radMay.AutoSize = True
        Me.radMay.Checked = True
        Me.radMay.Location = New System.Drawing.Point(5, 1)
        Me.radMay.Name = "radMay"
        Me.radMay.Size = New System.Drawing.Size(45, 17)
        Me.radMay.TabIndex = 0
        Me.radMay.TabStop = True
        Me.radMay.Text = "May"
        Me.ToolTip1.SetToolTip(Me.radMay, "Mayúsculas")
        Me.radMay.UseVisualStyleBackColor = True
        '
        'radMin
        '
        Me.radMin.AutoSize = True
        Me.radMin.Location = New System.Drawing.Point(55, 1)
        Me.radMin.Name = "radMin"
        Me.radMin.Size = New System.Drawing.Size(42, 17)
        Me.radMin.TabIndex = 1
        Me.radMin.Text = "Min"
        Me.ToolTip1.SetToolTip(Me.radMin, "Minúsculas")
        Me.radMin.UseVisualStyleBackColor = True
        '
        'radBas
        '
        Me.radBas.AutoSize = True
        Me.radBas.Location = New System.Drawing.Point(55, 1)
        Me.radBas.Name = "radBas"
        Me.radBas.Size = New System.Drawing.Size(43, 17)
        Me.radBas.TabIndex = 1
        Me.radBas.Text = "Bas"
        Me.ToolTip1.SetToolTip(Me.radBas, "Botones base")
        Me.radBas.UseVisualStyleBackColor = True
        '
        'radTab
        '
        Me.radTab.AutoSize = True
        Me.radTab.Checked = True
        Me.radTab.Location = New System.Drawing.Point(5, 1)
        Me.radTab.Name = "radTab"
        Me.radTab.Size = New System.Drawing.Size(44, 17)
        Me.radTab.TabIndex = 0
        Me.radTab.TabStop = True
        Me.radTab.Text = "Tab"
        Me.ToolTip1.SetToolTip(Me.radTab, "Tableros")
        Me.radTab.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.grdPlu)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 402)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(965, 219)
        Me.GroupBox6.TabIndex = 46
        Me.GroupBox6.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 113
        Me.Label8.Text = "Catálogo de plus"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Controls.Add(Me.lblTot)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(965, 275)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 13)
        Me.Label7.TabIndex = 112
        Me.Label7.Text = "Alta múltiple de plus"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(6, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 13)
        Me.Label5.TabIndex = 111
        Me.Label5.Text = "Nota:  Este proceso sólo permite altas"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(115, 638)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(50, 17)
        Me.ListBox1.TabIndex = 48
        Me.ListBox1.Visible = False
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 654)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(990, 13)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 141
        Me.pbar1.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnOk)
        Me.GroupBox10.Controls.Add(Me.Panel1)
        Me.GroupBox10.Controls.Add(Me.Panel2)
        Me.GroupBox10.Enabled = False
        Me.GroupBox10.Location = New System.Drawing.Point(708, 615)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(180, 58)
        Me.GroupBox10.TabIndex = 145
        Me.GroupBox10.TabStop = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.Window
        Me.btnOk.Location = New System.Drawing.Point(112, 13)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(60, 36)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Aceptar"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radMay)
        Me.Panel1.Controls.Add(Me.radMin)
        Me.Panel1.Location = New System.Drawing.Point(4, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(102, 20)
        Me.Panel1.TabIndex = 145
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radBas)
        Me.Panel2.Controls.Add(Me.radTab)
        Me.Panel2.Controls.Add(Me.btnAceptar)
        Me.Panel2.Location = New System.Drawing.Point(4, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(102, 20)
        Me.Panel2.TabIndex = 146
        '
        'btnAceptar
        '
        Me.btnAceptar.BackgroundImage = CType(resources.GetObject("btnAceptar.BackgroundImage"), System.Drawing.Image)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.White
        Me.btnAceptar.Location = New System.Drawing.Point(51, 19)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(51, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'Pre7
        '
        Me.Pre7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre7.Format = "#,##0.00"
        Me.Pre7.FormatInfo = Nothing
        Me.Pre7.HeaderText = "Precio 7  ."
        Me.Pre7.MappingName = "aPre7"
        Me.Pre7.NullText = ""
        Me.Pre7.ReadOnly = True
        Me.Pre7.Width = 75
        '
        'Pre6
        '
        Me.Pre6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre6.Format = "#,##0.00"
        Me.Pre6.FormatInfo = Nothing
        Me.Pre6.HeaderText = "Precio 6  ."
        Me.Pre6.MappingName = "aPre6"
        Me.Pre6.NullText = ""
        Me.Pre6.ReadOnly = True
        Me.Pre6.Width = 75
        '
        'Pre5
        '
        Me.Pre5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre5.Format = "#,##0.00"
        Me.Pre5.FormatInfo = Nothing
        Me.Pre5.HeaderText = "Precio 5  ."
        Me.Pre5.MappingName = "aPre5"
        Me.Pre5.NullText = ""
        Me.Pre5.ReadOnly = True
        Me.Pre5.Width = 75
        '
        'Pre4
        '
        Me.Pre4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre4.Format = "#,##0.00"
        Me.Pre4.FormatInfo = Nothing
        Me.Pre4.HeaderText = "Precio 4  ."
        Me.Pre4.MappingName = "aPre4"
        Me.Pre4.NullText = ""
        Me.Pre4.ReadOnly = True
        Me.Pre4.Width = 75
        '
        'Pre3
        '
        Me.Pre3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre3.Format = "#,##0.00"
        Me.Pre3.FormatInfo = Nothing
        Me.Pre3.HeaderText = "Precio  3 ."
        Me.Pre3.MappingName = "aPre3"
        Me.Pre3.NullText = ""
        Me.Pre3.ReadOnly = True
        Me.Pre3.Width = 75
        '
        'Pre2
        '
        Me.Pre2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre2.Format = "#,##0.00"
        Me.Pre2.FormatInfo = Nothing
        Me.Pre2.HeaderText = "Precio 2  ."
        Me.Pre2.MappingName = "aPre2"
        Me.Pre2.NullText = ""
        Me.Pre2.ReadOnly = True
        Me.Pre2.Width = 75
        '
        'Pre1
        '
        Me.Pre1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Pre1.Format = "#,##0.00"
        Me.Pre1.FormatInfo = Nothing
        Me.Pre1.HeaderText = "Precio 1  ."
        Me.Pre1.MappingName = "aPre1"
        Me.Pre1.NullText = ""
        Me.Pre1.ReadOnly = True
        Me.Pre1.Width = 75
        '
        'Modif
        '
        Me.Modif.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Modif.Format = ""
        Me.Modif.FormatInfo = Nothing
        Me.Modif.HeaderText = "Mod"
        Me.Modif.MappingName = "aMod"
        Me.Modif.NullText = ""
        Me.Modif.ReadOnly = True
        Me.Modif.Width = 30
        '
        'TabIva
        '
        Me.TabIva.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabIva.Format = ""
        Me.TabIva.FormatInfo = Nothing
        Me.TabIva.HeaderText = "Iva"
        Me.TabIva.MappingName = "aTab"
        Me.TabIva.NullText = ""
        Me.TabIva.Width = 30
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "            Descripción"
        Me.Nombre.MappingName = "aNomL"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 207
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(17, 631)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 146
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.PlusToolStripButton, Me.PreciosToolStripButton, Me.SustituirToolStripButton1, Me.ImportarPluToolStripButton1, Me.ImportarTabToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(990, 44)
        Me.ToolStrip1.TabIndex = 151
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
        Me.CortarToolStripButton.ToolTipText = "Baja múltiple de Plus"
        '
        'PlusToolStripButton
        '
        Me.PlusToolStripButton.Image = CType(resources.GetObject("PlusToolStripButton.Image"), System.Drawing.Image)
        Me.PlusToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlusToolStripButton.Name = "PlusToolStripButton"
        Me.PlusToolStripButton.Size = New System.Drawing.Size(33, 41)
        Me.PlusToolStripButton.Text = "Plus"
        Me.PlusToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PlusToolStripButton.ToolTipText = "Alta de Plus"
        '
        'PreciosToolStripButton
        '
        Me.PreciosToolStripButton.Image = CType(resources.GetObject("PreciosToolStripButton.Image"), System.Drawing.Image)
        Me.PreciosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PreciosToolStripButton.Name = "PreciosToolStripButton"
        Me.PreciosToolStripButton.Size = New System.Drawing.Size(49, 41)
        Me.PreciosToolStripButton.Text = "Precios"
        Me.PreciosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PreciosToolStripButton.ToolTipText = "Modificar precios"
        '
        'SustituirToolStripButton1
        '
        Me.SustituirToolStripButton1.Image = CType(resources.GetObject("SustituirToolStripButton1.Image"), System.Drawing.Image)
        Me.SustituirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SustituirToolStripButton1.Name = "SustituirToolStripButton1"
        Me.SustituirToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.SustituirToolStripButton1.Text = "Sustituir"
        Me.SustituirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SustituirToolStripButton1.ToolTipText = "Cambiar taberos y botones a mayúsculas o minúsculas"
        '
        'ImportarPluToolStripButton1
        '
        Me.ImportarPluToolStripButton1.Image = CType(resources.GetObject("ImportarPluToolStripButton1.Image"), System.Drawing.Image)
        Me.ImportarPluToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarPluToolStripButton1.Name = "ImportarPluToolStripButton1"
        Me.ImportarPluToolStripButton1.Size = New System.Drawing.Size(33, 41)
        Me.ImportarPluToolStripButton1.Text = "Plus"
        Me.ImportarPluToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarPluToolStripButton1.ToolTipText = "Importar catálogo de plus  de ARGUS"
        Me.ImportarPluToolStripButton1.Visible = False
        '
        'ImportarTabToolStripButton2
        '
        Me.ImportarTabToolStripButton2.Image = CType(resources.GetObject("ImportarTabToolStripButton2.Image"), System.Drawing.Image)
        Me.ImportarTabToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarTabToolStripButton2.Name = "ImportarTabToolStripButton2"
        Me.ImportarTabToolStripButton2.Size = New System.Drawing.Size(55, 41)
        Me.ImportarTabToolStripButton2.Text = "Tableros"
        Me.ImportarTabToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarTabToolStripButton2.Visible = False
        '
        'frmPdv_AltaMulPlu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(990, 667)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmbPluMod)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaMulPlu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Ventix  -  Alta múltiple de plus"
        Me.cmsConPlu.ResumeLayout(False)
        Me.cmbPluMod.ResumeLayout(False)
        Me.cmbPluMod.PerformLayout()
        Me.cmsIva2.ResumeLayout(False)
        Me.cmsIva.ResumeLayout(False)
        Me.cmsConTab4.ResumeLayout(False)
        Me.cmsConTab3.ResumeLayout(False)
        Me.cmsConTab2.ResumeLayout(False)
        Me.cmsConTab1.ResumeLayout(False)
        Me.cmsConTab.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
