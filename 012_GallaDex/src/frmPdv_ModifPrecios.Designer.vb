<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_ModifPrecios
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Clave As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Plu As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombrePlu As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio3 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio4 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio5 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio6 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio7 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio8 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio9 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPre As System.Windows.Forms.TextBox
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents lblPlu As System.Windows.Forms.Label
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtPor As System.Windows.Forms.TextBox
    Friend WithEvents btnM3 As System.Windows.Forms.Button
    Friend WithEvents btnM2 As System.Windows.Forms.Button
    Friend WithEvents btnM1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents cmsConPlu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ImpRep As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkAut As System.Windows.Forms.CheckBox
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnTemp As System.Windows.Forms.Button
    Friend WithEvents ImprimirT As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkNoEnt As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DuplicarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTc As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTcNvo As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents fraActualizaTc As System.Windows.Forms.GroupBox
    Friend WithEvents btnActPreTc As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkAjuEnt As System.Windows.Forms.CheckBox
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ModifPrecios))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtPre = New System.Windows.Forms.TextBox
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPlu = New System.Windows.Forms.Label
        Me.cmbTab = New System.Windows.Forms.ComboBox
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.txtPor = New System.Windows.Forms.TextBox
        Me.btnTemp = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTcNvo = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraActualizaTc = New System.Windows.Forms.GroupBox
        Me.chkAjuEnt = New System.Windows.Forms.CheckBox
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.btnActPreTc = New System.Windows.Forms.Button
        Me.lblTc = New System.Windows.Forms.Label
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkAut = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnM3 = New System.Windows.Forms.Button
        Me.btnM2 = New System.Windows.Forms.Button
        Me.btnM1 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkNoEnt = New System.Windows.Forms.CheckBox
        Me.btnAct = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DuplicarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Plu = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.NombrePlu = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio3 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio4 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio5 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio6 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio7 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio8 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Precio9 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.cmsConPlu.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraActualizaTc.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(25, 593)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 107
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'txtPre
        '
        Me.txtPre.Location = New System.Drawing.Point(71, 16)
        Me.txtPre.MaxLength = 15
        Me.txtPre.Name = "txtPre"
        Me.txtPre.Size = New System.Drawing.Size(65, 20)
        Me.txtPre.TabIndex = 0
        Me.txtPre.Text = "100.00"
        Me.txtPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre, "Precio ")
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConPlu
        Me.txtCve.Location = New System.Drawing.Point(69, 17)
        Me.txtCve.MaxLength = 5
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(39, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "31105"
        Me.ToolTip1.SetToolTip(Me.txtCve, "PLU.  Clic derecho para consultar.")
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
        'lblPlu
        '
        Me.lblPlu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlu.Location = New System.Drawing.Point(108, 17)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(240, 21)
        Me.lblPlu.TabIndex = 59
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPlu, "Nombre del Plu")
        '
        'cmbTab
        '
        Me.cmbTab.FormattingEnabled = True
        Me.cmbTab.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbTab.Location = New System.Drawing.Point(69, 37)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(39, 21)
        Me.cmbTab.TabIndex = 1
        Me.cmbTab.Text = "9"
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tabla de precios")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(71, 37)
        Me.txtImp.MaxLength = 15
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(65, 20)
        Me.txtImp.TabIndex = 1
        Me.txtImp.Text = "10.00"
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Precio ")
        '
        'txtPor
        '
        Me.txtPor.Location = New System.Drawing.Point(71, 58)
        Me.txtPor.MaxLength = 15
        Me.txtPor.Name = "txtPor"
        Me.txtPor.Size = New System.Drawing.Size(65, 20)
        Me.txtPor.TabIndex = 2
        Me.txtPor.Text = "10.25"
        Me.txtPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPor, "Precio ")
        '
        'btnTemp
        '
        Me.btnTemp.BackgroundImage = CType(resources.GetObject("btnTemp.BackgroundImage"), System.Drawing.Image)
        Me.btnTemp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTemp.ForeColor = System.Drawing.Color.Black
        Me.btnTemp.Location = New System.Drawing.Point(616, 602)
        Me.btnTemp.Name = "btnTemp"
        Me.btnTemp.Size = New System.Drawing.Size(103, 59)
        Me.btnTemp.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.btnTemp, "Cargar tabla de precios temporal")
        Me.btnTemp.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(42, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 16)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "TC actual"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo de cambio actual")
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(129, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 16)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "TC nuevo"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label16, "Tipo de cambio actual")
        '
        'txtTcNvo
        '
        Me.txtTcNvo.Location = New System.Drawing.Point(124, 44)
        Me.txtTcNvo.MaxLength = 15
        Me.txtTcNvo.Name = "txtTcNvo"
        Me.txtTcNvo.Size = New System.Drawing.Size(65, 20)
        Me.txtTcNvo.TabIndex = 80
        Me.txtTcNvo.Text = "18.50"
        Me.txtTcNvo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTcNvo, "Precio ")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(743, 606)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(245, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(231, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(231, 20)
        Me.txtNombre.TabIndex = 0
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
        Me.imlToolBar.Images.SetKeyName(15, "PRINT.BMP")
        Me.imlToolBar.Images.SetKeyName(16, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(17, "FIELD.ICO")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fraActualizaTc)
        Me.GroupBox1.Controls.Add(Me.grdPlu)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 231)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 357)
        Me.GroupBox1.TabIndex = 113
        Me.GroupBox1.TabStop = False
        '
        'fraActualizaTc
        '
        Me.fraActualizaTc.BackColor = System.Drawing.Color.LightYellow
        Me.fraActualizaTc.Controls.Add(Me.chkAjuEnt)
        Me.fraActualizaTc.Controls.Add(Me.pbar1)
        Me.fraActualizaTc.Controls.Add(Me.btnActPreTc)
        Me.fraActualizaTc.Controls.Add(Me.txtTcNvo)
        Me.fraActualizaTc.Controls.Add(Me.Label13)
        Me.fraActualizaTc.Controls.Add(Me.Label16)
        Me.fraActualizaTc.Controls.Add(Me.lblTc)
        Me.fraActualizaTc.Location = New System.Drawing.Point(376, 89)
        Me.fraActualizaTc.Name = "fraActualizaTc"
        Me.fraActualizaTc.Size = New System.Drawing.Size(252, 184)
        Me.fraActualizaTc.TabIndex = 81
        Me.fraActualizaTc.TabStop = False
        Me.fraActualizaTc.Text = "Actualizar precios de acuerdo a tipo de cambio"
        Me.fraActualizaTc.Visible = False
        '
        'chkAjuEnt
        '
        Me.chkAjuEnt.AutoSize = True
        Me.chkAjuEnt.Location = New System.Drawing.Point(10, 143)
        Me.chkAjuEnt.Name = "chkAjuEnt"
        Me.chkAjuEnt.Size = New System.Drawing.Size(138, 17)
        Me.chkAjuEnt.TabIndex = 142
        Me.chkAjuEnt.Text = "Ajustar precio  a entero "
        Me.chkAjuEnt.UseVisualStyleBackColor = True
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(3, 163)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(246, 18)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 141
        Me.pbar1.Visible = False
        '
        'btnActPreTc
        '
        Me.btnActPreTc.BackgroundImage = CType(resources.GetObject("btnActPreTc.BackgroundImage"), System.Drawing.Image)
        Me.btnActPreTc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActPreTc.Location = New System.Drawing.Point(85, 76)
        Me.btnActPreTc.Name = "btnActPreTc"
        Me.btnActPreTc.Size = New System.Drawing.Size(94, 52)
        Me.btnActPreTc.TabIndex = 81
        Me.btnActPreTc.Text = "Actualizar tablas de precio"
        Me.btnActPreTc.UseVisualStyleBackColor = True
        '
        'lblTc
        '
        Me.lblTc.AutoSize = True
        Me.lblTc.Location = New System.Drawing.Point(68, 47)
        Me.lblTc.Name = "lblTc"
        Me.lblTc.Size = New System.Drawing.Size(34, 13)
        Me.lblTc.TabIndex = 78
        Me.lblTc.Text = "17.50"
        Me.lblTc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdPlu
        '
        Me.grdPlu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionVisible = False
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(8, 8)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(966, 342)
        Me.grdPlu.TabIndex = 57
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.NombrePlu, Me.Precio1, Me.Precio2, Me.Precio3, Me.Precio4, Me.Precio5, Me.Precio6, Me.Precio7, Me.Precio8, Me.Precio9})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPlu"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAut)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnM3)
        Me.GroupBox3.Controls.Add(Me.btnM2)
        Me.GroupBox3.Controls.Add(Me.btnM1)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.cmbTab)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lblPlu)
        Me.GroupBox3.Controls.Add(Me.lblNegBco)
        Me.GroupBox3.Controls.Add(Me.txtCve)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(370, 178)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'chkAut
        '
        Me.chkAut.AutoSize = True
        Me.chkAut.Location = New System.Drawing.Point(69, 58)
        Me.chkAut.Name = "chkAut"
        Me.chkAut.Size = New System.Drawing.Size(177, 17)
        Me.chkAut.TabIndex = 74
        Me.chkAut.Text = "Avance automático ( método 1 )"
        Me.chkAut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(26, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "METODO"
        '
        'btnM3
        '
        Me.btnM3.BackgroundImage = CType(resources.GetObject("btnM3.BackgroundImage"), System.Drawing.Image)
        Me.btnM3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM3.ForeColor = System.Drawing.Color.White
        Me.btnM3.Location = New System.Drawing.Point(273, 100)
        Me.btnM3.Name = "btnM3"
        Me.btnM3.Size = New System.Drawing.Size(75, 59)
        Me.btnM3.TabIndex = 72
        Me.btnM3.UseVisualStyleBackColor = True
        '
        'btnM2
        '
        Me.btnM2.BackgroundImage = CType(resources.GetObject("btnM2.BackgroundImage"), System.Drawing.Image)
        Me.btnM2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM2.ForeColor = System.Drawing.Color.White
        Me.btnM2.Location = New System.Drawing.Point(192, 100)
        Me.btnM2.Name = "btnM2"
        Me.btnM2.Size = New System.Drawing.Size(75, 59)
        Me.btnM2.TabIndex = 71
        Me.btnM2.UseVisualStyleBackColor = True
        '
        'btnM1
        '
        Me.btnM1.BackgroundImage = CType(resources.GetObject("btnM1.BackgroundImage"), System.Drawing.Image)
        Me.btnM1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM1.ForeColor = System.Drawing.Color.White
        Me.btnM1.Location = New System.Drawing.Point(105, 100)
        Me.btnM1.Name = "btnM1"
        Me.btnM1.Size = New System.Drawing.Size(75, 59)
        Me.btnM1.TabIndex = 70
        Me.btnM1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(122, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(133, 13)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "Tabla de precios a sustituir"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 65
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 21)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Tabla"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(8, 16)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(61, 21)
        Me.lblNegBco.TabIndex = 56
        Me.lblNegBco.Text = " Plu"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 21)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Precio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(155, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Precio a sustituir"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkNoEnt)
        Me.GroupBox4.Controls.Add(Me.btnAct)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtImp)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.txtPre)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtPor)
        Me.GroupBox4.Location = New System.Drawing.Point(388, 47)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(335, 178)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Suma"
        '
        'chkNoEnt
        '
        Me.chkNoEnt.AutoSize = True
        Me.chkNoEnt.Location = New System.Drawing.Point(24, 81)
        Me.chkNoEnt.Name = "chkNoEnt"
        Me.chkNoEnt.Size = New System.Drawing.Size(116, 17)
        Me.chkNoEnt.TabIndex = 76
        Me.chkNoEnt.Text = "No ajustar a entero"
        Me.chkNoEnt.UseVisualStyleBackColor = True
        '
        'btnAct
        '
        Me.btnAct.BackgroundImage = CType(resources.GetObject("btnAct.BackgroundImage"), System.Drawing.Image)
        Me.btnAct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAct.ForeColor = System.Drawing.Color.White
        Me.btnAct.Location = New System.Drawing.Point(84, 100)
        Me.btnAct.Name = "btnAct"
        Me.btnAct.Size = New System.Drawing.Size(95, 59)
        Me.btnAct.TabIndex = 73
        Me.btnAct.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 165)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 13)
        Me.Label15.TabIndex = 65
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(155, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(168, 13)
        Me.Label23.TabIndex = 68
        Me.Label23.Text = "Porcentaje a incrementar al precio"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(155, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 13)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Importe a incrementar al precio"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(10, 58)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(61, 21)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "Porcentaje"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 37)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 21)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "Importe"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsg
        '
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblMsg.Location = New System.Drawing.Point(741, 105)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(251, 21)
        Me.lblMsg.TabIndex = 117
        Me.lblMsg.Text = "AUMENTAR PORCENTAJE"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(736, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(252, 21)
        Me.Label7.TabIndex = 118
        Me.Label7.Text = "METODO SELECCIONADO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(734, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(251, 21)
        Me.Label5.TabIndex = 119
        Me.Label5.Text = "MODIFICA PRECIOS TEMPORALES"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(761, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(199, 13)
        Me.Label8.TabIndex = 120
        Me.Label8.Text = "Este proceso, lee los precios actuales, y "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(761, 185)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(195, 13)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "actualiza la tabla de precios temporales."
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 632)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.DuplicarToolStripButton, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 44)
        Me.ToolStrip1.TabIndex = 153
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DuplicarToolStripButton
        '
        Me.DuplicarToolStripButton.Image = CType(resources.GetObject("DuplicarToolStripButton.Image"), System.Drawing.Image)
        Me.DuplicarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DuplicarToolStripButton.Name = "DuplicarToolStripButton"
        Me.DuplicarToolStripButton.Size = New System.Drawing.Size(55, 41)
        Me.DuplicarToolStripButton.Text = "Duplicar"
        Me.DuplicarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DuplicarToolStripButton.ToolTipText = "Duplicar tabla de precios"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(63, 41)
        Me.ToolStripButton1.Text = "&Actualizar"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton1.ToolTipText = "Actualizar precios con el nuevo tipo de cambio"
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = " Plu"
        Me.Plu.MappingName = "aCve"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 45
        '
        'NombrePlu
        '
        Me.NombrePlu.Format = ""
        Me.NombrePlu.FormatInfo = Nothing
        Me.NombrePlu.HeaderText = "   Nombre del Plu"
        Me.NombrePlu.MappingName = "aNomL"
        Me.NombrePlu.NullText = ""
        Me.NombrePlu.ReadOnly = True
        Me.NombrePlu.Width = 220
        '
        'Precio1
        '
        Me.Precio1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio1.Format = "##0.00"
        Me.Precio1.FormatInfo = Nothing
        Me.Precio1.HeaderText = "Precio_1 ."
        Me.Precio1.MappingName = "aPre1"
        Me.Precio1.NullText = ""
        Me.Precio1.ReadOnly = True
        Me.Precio1.Width = 75
        '
        'Precio2
        '
        Me.Precio2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio2.Format = "##0.00"
        Me.Precio2.FormatInfo = Nothing
        Me.Precio2.HeaderText = "Precio_2 ."
        Me.Precio2.MappingName = "aPre2"
        Me.Precio2.NullText = ""
        Me.Precio2.ReadOnly = True
        Me.Precio2.Width = 75
        '
        'Precio3
        '
        Me.Precio3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio3.Format = "##0.00"
        Me.Precio3.FormatInfo = Nothing
        Me.Precio3.HeaderText = "Precio_3 ."
        Me.Precio3.MappingName = "aPre3"
        Me.Precio3.NullText = ""
        Me.Precio3.ReadOnly = True
        Me.Precio3.Width = 75
        '
        'Precio4
        '
        Me.Precio4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio4.Format = "##0.00"
        Me.Precio4.FormatInfo = Nothing
        Me.Precio4.HeaderText = "Precio_4 ."
        Me.Precio4.MappingName = "aPre4"
        Me.Precio4.NullText = ""
        Me.Precio4.ReadOnly = True
        Me.Precio4.Width = 75
        '
        'Precio5
        '
        Me.Precio5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio5.Format = "##0.00"
        Me.Precio5.FormatInfo = Nothing
        Me.Precio5.HeaderText = "Precio_5 ."
        Me.Precio5.MappingName = "aPre5"
        Me.Precio5.NullText = ""
        Me.Precio5.ReadOnly = True
        Me.Precio5.Width = 75
        '
        'Precio6
        '
        Me.Precio6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio6.Format = "##0.00"
        Me.Precio6.FormatInfo = Nothing
        Me.Precio6.HeaderText = "Precio_6 ."
        Me.Precio6.MappingName = "aPre6"
        Me.Precio6.NullText = ""
        Me.Precio6.ReadOnly = True
        Me.Precio6.Width = 75
        '
        'Precio7
        '
        Me.Precio7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio7.Format = "##0.00"
        Me.Precio7.FormatInfo = Nothing
        Me.Precio7.HeaderText = "Precio_7 ."
        Me.Precio7.MappingName = "aPre7"
        Me.Precio7.NullText = ""
        Me.Precio7.ReadOnly = True
        Me.Precio7.Width = 75
        '
        'Precio8
        '
        Me.Precio8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio8.Format = "##0.00"
        Me.Precio8.FormatInfo = Nothing
        Me.Precio8.HeaderText = "Precio_8 ."
        Me.Precio8.MappingName = "aPre8"
        Me.Precio8.NullText = ""
        Me.Precio8.ReadOnly = True
        Me.Precio8.Width = 75
        '
        'Precio9
        '
        Me.Precio9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio9.Format = "##0.00"
        Me.Precio9.FormatInfo = Nothing
        Me.Precio9.HeaderText = "Precio_9 ."
        Me.Precio9.MappingName = "aPre9"
        Me.Precio9.NullText = ""
        Me.Precio9.ReadOnly = True
        Me.Precio9.Width = 75
        '
        'frmPdv_ModifPrecios
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1000, 661)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnTemp)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_ModifPrecios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Modificación de precios"
        Me.cmsConPlu.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.fraActualizaTc.ResumeLayout(False)
        Me.fraActualizaTc.PerformLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
