Partial Class frmPdv_AltaEstPre
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaEstPre))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDup = New System.Windows.Forms.TextBox
        Me.PicDup = New System.Windows.Forms.PictureBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.lblDes = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.btnStd = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdPos = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DecPos = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lbl153 = New System.Windows.Forms.Label
        Me.lbl152 = New System.Windows.Forms.Label
        Me.lbl151 = New System.Windows.Forms.Label
        Me.lbl143 = New System.Windows.Forms.Label
        Me.lbl142 = New System.Windows.Forms.Label
        Me.lbl141 = New System.Windows.Forms.Label
        Me.lbl133 = New System.Windows.Forms.Label
        Me.lbl132 = New System.Windows.Forms.Label
        Me.lbl131 = New System.Windows.Forms.Label
        Me.lbl123 = New System.Windows.Forms.Label
        Me.lbl122 = New System.Windows.Forms.Label
        Me.lbl121 = New System.Windows.Forms.Label
        Me.lbl113 = New System.Windows.Forms.Label
        Me.lbl112 = New System.Windows.Forms.Label
        Me.lbl111 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.fraReg = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbMinFin = New System.Windows.Forms.ComboBox
        Me.cmbHorFin = New System.Windows.Forms.ComboBox
        Me.cmbTab = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbDiaSem = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbNum = New System.Windows.Forms.ComboBox
        Me.cmbMinIni = New System.Windows.Forms.ComboBox
        Me.cmbHorIni = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.lbl753 = New System.Windows.Forms.Label
        Me.lbl752 = New System.Windows.Forms.Label
        Me.lbl751 = New System.Windows.Forms.Label
        Me.lbl743 = New System.Windows.Forms.Label
        Me.lbl742 = New System.Windows.Forms.Label
        Me.lbl741 = New System.Windows.Forms.Label
        Me.lbl733 = New System.Windows.Forms.Label
        Me.lbl732 = New System.Windows.Forms.Label
        Me.lbl731 = New System.Windows.Forms.Label
        Me.lbl723 = New System.Windows.Forms.Label
        Me.lbl722 = New System.Windows.Forms.Label
        Me.lbl721 = New System.Windows.Forms.Label
        Me.lbl713 = New System.Windows.Forms.Label
        Me.lbl712 = New System.Windows.Forms.Label
        Me.lbl711 = New System.Windows.Forms.Label
        Me.Label166 = New System.Windows.Forms.Label
        Me.Label167 = New System.Windows.Forms.Label
        Me.Label168 = New System.Windows.Forms.Label
        Me.Label169 = New System.Windows.Forms.Label
        Me.Label170 = New System.Windows.Forms.Label
        Me.Label171 = New System.Windows.Forms.Label
        Me.Label172 = New System.Windows.Forms.Label
        Me.Label173 = New System.Windows.Forms.Label
        Me.Label174 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lbl653 = New System.Windows.Forms.Label
        Me.lbl652 = New System.Windows.Forms.Label
        Me.lbl651 = New System.Windows.Forms.Label
        Me.lbl643 = New System.Windows.Forms.Label
        Me.lbl642 = New System.Windows.Forms.Label
        Me.lbl641 = New System.Windows.Forms.Label
        Me.lbl633 = New System.Windows.Forms.Label
        Me.lbl632 = New System.Windows.Forms.Label
        Me.lbl631 = New System.Windows.Forms.Label
        Me.lbl623 = New System.Windows.Forms.Label
        Me.lbl622 = New System.Windows.Forms.Label
        Me.lbl621 = New System.Windows.Forms.Label
        Me.lbl613 = New System.Windows.Forms.Label
        Me.lbl612 = New System.Windows.Forms.Label
        Me.lbl611 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.Label150 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lbl553 = New System.Windows.Forms.Label
        Me.lbl552 = New System.Windows.Forms.Label
        Me.lbl551 = New System.Windows.Forms.Label
        Me.lbl543 = New System.Windows.Forms.Label
        Me.lbl542 = New System.Windows.Forms.Label
        Me.lbl541 = New System.Windows.Forms.Label
        Me.lbl533 = New System.Windows.Forms.Label
        Me.lbl532 = New System.Windows.Forms.Label
        Me.lbl531 = New System.Windows.Forms.Label
        Me.lbl523 = New System.Windows.Forms.Label
        Me.lbl522 = New System.Windows.Forms.Label
        Me.lbl521 = New System.Windows.Forms.Label
        Me.lbl513 = New System.Windows.Forms.Label
        Me.lbl512 = New System.Windows.Forms.Label
        Me.lbl511 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.Label125 = New System.Windows.Forms.Label
        Me.Label126 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lbl453 = New System.Windows.Forms.Label
        Me.lbl452 = New System.Windows.Forms.Label
        Me.lbl451 = New System.Windows.Forms.Label
        Me.lbl443 = New System.Windows.Forms.Label
        Me.lbl442 = New System.Windows.Forms.Label
        Me.lbl441 = New System.Windows.Forms.Label
        Me.lbl433 = New System.Windows.Forms.Label
        Me.lbl432 = New System.Windows.Forms.Label
        Me.lbl431 = New System.Windows.Forms.Label
        Me.lbl423 = New System.Windows.Forms.Label
        Me.lbl422 = New System.Windows.Forms.Label
        Me.lbl421 = New System.Windows.Forms.Label
        Me.lbl413 = New System.Windows.Forms.Label
        Me.lbl412 = New System.Windows.Forms.Label
        Me.lbl411 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lbl353 = New System.Windows.Forms.Label
        Me.lbl352 = New System.Windows.Forms.Label
        Me.lbl351 = New System.Windows.Forms.Label
        Me.lbl343 = New System.Windows.Forms.Label
        Me.lbl342 = New System.Windows.Forms.Label
        Me.lbl341 = New System.Windows.Forms.Label
        Me.lbl333 = New System.Windows.Forms.Label
        Me.lbl332 = New System.Windows.Forms.Label
        Me.lbl331 = New System.Windows.Forms.Label
        Me.lbl323 = New System.Windows.Forms.Label
        Me.lbl322 = New System.Windows.Forms.Label
        Me.lbl321 = New System.Windows.Forms.Label
        Me.lbl313 = New System.Windows.Forms.Label
        Me.lbl312 = New System.Windows.Forms.Label
        Me.lbl311 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lbl253 = New System.Windows.Forms.Label
        Me.lbl252 = New System.Windows.Forms.Label
        Me.lbl251 = New System.Windows.Forms.Label
        Me.lbl243 = New System.Windows.Forms.Label
        Me.lbl242 = New System.Windows.Forms.Label
        Me.lbl241 = New System.Windows.Forms.Label
        Me.lbl233 = New System.Windows.Forms.Label
        Me.lbl232 = New System.Windows.Forms.Label
        Me.lbl231 = New System.Windows.Forms.Label
        Me.lbl223 = New System.Windows.Forms.Label
        Me.lbl222 = New System.Windows.Forms.Label
        Me.lbl221 = New System.Windows.Forms.Label
        Me.lbl213 = New System.Windows.Forms.Label
        Me.lbl212 = New System.Windows.Forms.Label
        Me.lbl211 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmsPos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.fraReg.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsPos
        Me.txtCve.Location = New System.Drawing.Point(110, 12)
        Me.txtCve.MaxLength = 2
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(20, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "05"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de terminal POS.  Clic derecho para consultar.")
        '
        'cmsPos
        '
        Me.cmsPos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTerminalesPOSToolStripMenuItem})
        Me.cmsPos.Name = "cmsPos"
        Me.cmsPos.Size = New System.Drawing.Size(209, 26)
        '
        'ConsultarTerminalesPOSToolStripMenuItem
        '
        Me.ConsultarTerminalesPOSToolStripMenuItem.Name = "ConsultarTerminalesPOSToolStripMenuItem"
        Me.ConsultarTerminalesPOSToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConsultarTerminalesPOSToolStripMenuItem.Text = "&Consultar terminales POS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDup)
        Me.GroupBox1.Controls.Add(Me.PicDup)
        Me.GroupBox1.Controls.Add(Me.chkDup)
        Me.GroupBox1.Controls.Add(Me.lblDes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(347, 61)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtDup
        '
        Me.txtDup.Location = New System.Drawing.Point(244, 12)
        Me.txtDup.MaxLength = 2
        Me.txtDup.Name = "txtDup"
        Me.txtDup.Size = New System.Drawing.Size(20, 20)
        Me.txtDup.TabIndex = 88
        Me.txtDup.Text = "05"
        Me.ToolTip1.SetToolTip(Me.txtDup, "Terminal POS a duplicar.")
        Me.txtDup.Visible = False
        '
        'PicDup
        '
        Me.PicDup.Image = CType(resources.GetObject("PicDup.Image"), System.Drawing.Image)
        Me.PicDup.Location = New System.Drawing.Point(214, 17)
        Me.PicDup.Name = "PicDup"
        Me.PicDup.Size = New System.Drawing.Size(24, 12)
        Me.PicDup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicDup.TabIndex = 87
        Me.PicDup.TabStop = False
        Me.PicDup.Visible = False
        '
        'chkDup
        '
        Me.chkDup.AutoSize = True
        Me.chkDup.ForeColor = System.Drawing.Color.Red
        Me.chkDup.Location = New System.Drawing.Point(154, 15)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(65, 17)
        Me.chkDup.TabIndex = 85
        Me.chkDup.Text = "Duplicar"
        Me.ToolTip1.SetToolTip(Me.chkDup, "Duplicar")
        Me.chkDup.UseVisualStyleBackColor = True
        Me.chkDup.Visible = False
        '
        'lblDes
        '
        Me.lblDes.ForeColor = System.Drawing.Color.DimGray
        Me.lblDes.Location = New System.Drawing.Point(110, 32)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(233, 20)
        Me.lblDes.TabIndex = 44
        Me.lblDes.Text = "CAJA"
        Me.lblDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(7, 12)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(103, 20)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Terminal POS"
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
        Me.imlToolBar.Images.SetKeyName(15, "Nuevo.png")
        Me.imlToolBar.Images.SetKeyName(16, "Guardar.png")
        Me.imlToolBar.Images.SetKeyName(17, "Borrar2.png")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(212, 186)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'btnStd
        '
        Me.btnStd.BackgroundImage = CType(resources.GetObject("btnStd.BackgroundImage"), System.Drawing.Image)
        Me.btnStd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStd.Location = New System.Drawing.Point(6, 22)
        Me.btnStd.Name = "btnStd"
        Me.btnStd.Size = New System.Drawing.Size(37, 37)
        Me.btnStd.TabIndex = 117
        Me.btnStd.Text = "Std"
        Me.ToolTip1.SetToolTip(Me.btnStd, "Asignar valores estándard.  Toda la semana, todo el día, tabla 1.")
        Me.btnStd.UseVisualStyleBackColor = True
        '
        'btnReg
        '
        Me.btnReg.BackgroundImage = CType(resources.GetObject("btnReg.BackgroundImage"), System.Drawing.Image)
        Me.btnReg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReg.Location = New System.Drawing.Point(330, 22)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(75, 37)
        Me.btnReg.TabIndex = 47
        Me.btnReg.Text = "Registrar"
        Me.ToolTip1.SetToolTip(Me.btnReg, "Asignar registro")
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdPos)
        Me.GroupBox2.Controls.Add(Me.lblReg)
        Me.GroupBox2.Location = New System.Drawing.Point(594, 54)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(275, 208)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdPos
        '
        Me.grdPos.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPos.CaptionForeColor = System.Drawing.Color.White
        Me.grdPos.CaptionVisible = False
        Me.grdPos.DataMember = ""
        Me.grdPos.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPos.Location = New System.Drawing.Point(8, 12)
        Me.grdPos.Name = "grdPos"
        Me.grdPos.ReadOnly = True
        Me.grdPos.Size = New System.Drawing.Size(261, 173)
        Me.grdPos.TabIndex = 57
        Me.grdPos.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPos
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.DecPos})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPos"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Pos"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 45
        '
        'DecPos
        '
        Me.DecPos.Format = ""
        Me.DecPos.FormatInfo = Nothing
        Me.DecPos.HeaderText = "Descripción de terminal Pos"
        Me.DecPos.MappingName = "aDes"
        Me.DecPos.NullText = ""
        Me.DecPos.ReadOnly = True
        Me.DecPos.Width = 190
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox3.Controls.Add(Me.lbl153)
        Me.GroupBox3.Controls.Add(Me.lbl152)
        Me.GroupBox3.Controls.Add(Me.lbl151)
        Me.GroupBox3.Controls.Add(Me.lbl143)
        Me.GroupBox3.Controls.Add(Me.lbl142)
        Me.GroupBox3.Controls.Add(Me.lbl141)
        Me.GroupBox3.Controls.Add(Me.lbl133)
        Me.GroupBox3.Controls.Add(Me.lbl132)
        Me.GroupBox3.Controls.Add(Me.lbl131)
        Me.GroupBox3.Controls.Add(Me.lbl123)
        Me.GroupBox3.Controls.Add(Me.lbl122)
        Me.GroupBox3.Controls.Add(Me.lbl121)
        Me.GroupBox3.Controls.Add(Me.lbl113)
        Me.GroupBox3.Controls.Add(Me.lbl112)
        Me.GroupBox3.Controls.Add(Me.lbl111)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox3.TabIndex = 110
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Lunes"
        '
        'lbl153
        '
        Me.lbl153.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl153.Location = New System.Drawing.Point(93, 114)
        Me.lbl153.Name = "lbl153"
        Me.lbl153.Size = New System.Drawing.Size(17, 20)
        Me.lbl153.TabIndex = 59
        Me.lbl153.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl152
        '
        Me.lbl152.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl152.Location = New System.Drawing.Point(55, 114)
        Me.lbl152.Name = "lbl152"
        Me.lbl152.Size = New System.Drawing.Size(38, 20)
        Me.lbl152.TabIndex = 58
        Me.lbl152.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl151
        '
        Me.lbl151.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl151.Location = New System.Drawing.Point(17, 114)
        Me.lbl151.Name = "lbl151"
        Me.lbl151.Size = New System.Drawing.Size(38, 20)
        Me.lbl151.TabIndex = 57
        Me.lbl151.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl143
        '
        Me.lbl143.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl143.Location = New System.Drawing.Point(93, 94)
        Me.lbl143.Name = "lbl143"
        Me.lbl143.Size = New System.Drawing.Size(17, 20)
        Me.lbl143.TabIndex = 56
        Me.lbl143.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl142
        '
        Me.lbl142.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl142.Location = New System.Drawing.Point(55, 94)
        Me.lbl142.Name = "lbl142"
        Me.lbl142.Size = New System.Drawing.Size(38, 20)
        Me.lbl142.TabIndex = 55
        Me.lbl142.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl141
        '
        Me.lbl141.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl141.Location = New System.Drawing.Point(17, 94)
        Me.lbl141.Name = "lbl141"
        Me.lbl141.Size = New System.Drawing.Size(38, 20)
        Me.lbl141.TabIndex = 54
        Me.lbl141.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl133
        '
        Me.lbl133.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl133.Location = New System.Drawing.Point(93, 74)
        Me.lbl133.Name = "lbl133"
        Me.lbl133.Size = New System.Drawing.Size(17, 20)
        Me.lbl133.TabIndex = 53
        Me.lbl133.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl132
        '
        Me.lbl132.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl132.Location = New System.Drawing.Point(55, 74)
        Me.lbl132.Name = "lbl132"
        Me.lbl132.Size = New System.Drawing.Size(38, 20)
        Me.lbl132.TabIndex = 52
        Me.lbl132.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl131
        '
        Me.lbl131.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl131.Location = New System.Drawing.Point(17, 74)
        Me.lbl131.Name = "lbl131"
        Me.lbl131.Size = New System.Drawing.Size(38, 20)
        Me.lbl131.TabIndex = 51
        Me.lbl131.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl123
        '
        Me.lbl123.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl123.Location = New System.Drawing.Point(93, 54)
        Me.lbl123.Name = "lbl123"
        Me.lbl123.Size = New System.Drawing.Size(17, 20)
        Me.lbl123.TabIndex = 50
        Me.lbl123.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl122
        '
        Me.lbl122.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl122.Location = New System.Drawing.Point(55, 54)
        Me.lbl122.Name = "lbl122"
        Me.lbl122.Size = New System.Drawing.Size(38, 20)
        Me.lbl122.TabIndex = 49
        Me.lbl122.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl121
        '
        Me.lbl121.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl121.Location = New System.Drawing.Point(17, 54)
        Me.lbl121.Name = "lbl121"
        Me.lbl121.Size = New System.Drawing.Size(38, 20)
        Me.lbl121.TabIndex = 48
        Me.lbl121.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl113
        '
        Me.lbl113.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl113.Location = New System.Drawing.Point(93, 34)
        Me.lbl113.Name = "lbl113"
        Me.lbl113.Size = New System.Drawing.Size(17, 20)
        Me.lbl113.TabIndex = 47
        Me.lbl113.Text = "1"
        Me.lbl113.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl112
        '
        Me.lbl112.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl112.Location = New System.Drawing.Point(55, 34)
        Me.lbl112.Name = "lbl112"
        Me.lbl112.Size = New System.Drawing.Size(38, 20)
        Me.lbl112.TabIndex = 46
        Me.lbl112.Text = "23:59"
        Me.lbl112.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl111
        '
        Me.lbl111.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl111.Location = New System.Drawing.Point(17, 34)
        Me.lbl111.Name = "lbl111"
        Me.lbl111.Size = New System.Drawing.Size(38, 20)
        Me.lbl111.TabIndex = 45
        Me.lbl111.Text = "00:00"
        Me.lbl111.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "N"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(95, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "T"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(59, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 13)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Final"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "Inicial"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "1"
        '
        'fraReg
        '
        Me.fraReg.BackColor = System.Drawing.Color.LightSteelBlue
        Me.fraReg.Controls.Add(Me.Label19)
        Me.fraReg.Controls.Add(Me.Label18)
        Me.fraReg.Controls.Add(Me.Label13)
        Me.fraReg.Controls.Add(Me.Label14)
        Me.fraReg.Controls.Add(Me.cmbMinFin)
        Me.fraReg.Controls.Add(Me.btnStd)
        Me.fraReg.Controls.Add(Me.cmbHorFin)
        Me.fraReg.Controls.Add(Me.btnReg)
        Me.fraReg.Controls.Add(Me.cmbTab)
        Me.fraReg.Controls.Add(Me.Label7)
        Me.fraReg.Controls.Add(Me.cmbDiaSem)
        Me.fraReg.Controls.Add(Me.Label12)
        Me.fraReg.Controls.Add(Me.Label11)
        Me.fraReg.Controls.Add(Me.Label10)
        Me.fraReg.Controls.Add(Me.Label9)
        Me.fraReg.Controls.Add(Me.cmbNum)
        Me.fraReg.Controls.Add(Me.cmbMinIni)
        Me.fraReg.Controls.Add(Me.cmbHorIni)
        Me.fraReg.Location = New System.Drawing.Point(19, 174)
        Me.fraReg.Name = "fraReg"
        Me.fraReg.Size = New System.Drawing.Size(412, 65)
        Me.fraReg.TabIndex = 118
        Me.fraReg.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(220, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 13)
        Me.Label19.TabIndex = 53
        Me.Label19.Text = "------- Final -------"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(144, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 13)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "------ Inicial ------"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(258, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 16)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Min"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(220, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 16)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Hora"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbMinFin
        '
        Me.cmbMinFin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinFin.FormattingEnabled = True
        Me.cmbMinFin.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmbMinFin.Location = New System.Drawing.Point(258, 38)
        Me.cmbMinFin.Name = "cmbMinFin"
        Me.cmbMinFin.Size = New System.Drawing.Size(38, 21)
        Me.cmbMinFin.TabIndex = 49
        '
        'cmbHorFin
        '
        Me.cmbHorFin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHorFin.FormattingEnabled = True
        Me.cmbHorFin.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbHorFin.Location = New System.Drawing.Point(220, 38)
        Me.cmbHorFin.Name = "cmbHorFin"
        Me.cmbHorFin.Size = New System.Drawing.Size(38, 21)
        Me.cmbHorFin.TabIndex = 48
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.FormattingEnabled = True
        Me.cmbTab.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.cmbTab.Location = New System.Drawing.Point(296, 38)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(29, 21)
        Me.cmbTab.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(46, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 16)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Día / Sem"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbDiaSem
        '
        Me.cmbDiaSem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaSem.FormattingEnabled = True
        Me.cmbDiaSem.Items.AddRange(New Object() {"Lunes", "Martes", "Miércoles", "Jueves", "Viernes", "Sábado", "Domingo", "Semana"})
        Me.cmbDiaSem.Location = New System.Drawing.Point(46, 38)
        Me.cmbDiaSem.Name = "cmbDiaSem"
        Me.cmbDiaSem.Size = New System.Drawing.Size(69, 21)
        Me.cmbDiaSem.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(296, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 16)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Tab"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(182, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 16)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Min"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(144, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 16)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Hora"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(115, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 16)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "N"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbNum
        '
        Me.cmbNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum.FormattingEnabled = True
        Me.cmbNum.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cmbNum.Location = New System.Drawing.Point(115, 38)
        Me.cmbNum.Name = "cmbNum"
        Me.cmbNum.Size = New System.Drawing.Size(29, 21)
        Me.cmbNum.TabIndex = 17
        '
        'cmbMinIni
        '
        Me.cmbMinIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinIni.FormattingEnabled = True
        Me.cmbMinIni.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmbMinIni.Location = New System.Drawing.Point(182, 38)
        Me.cmbMinIni.Name = "cmbMinIni"
        Me.cmbMinIni.Size = New System.Drawing.Size(38, 21)
        Me.cmbMinIni.TabIndex = 16
        '
        'cmbHorIni
        '
        Me.cmbHorIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHorIni.FormattingEnabled = True
        Me.cmbHorIni.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbHorIni.Location = New System.Drawing.Point(144, 38)
        Me.cmbHorIni.Name = "cmbHorIni"
        Me.cmbHorIni.Size = New System.Drawing.Size(38, 21)
        Me.cmbHorIni.TabIndex = 15
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox11)
        Me.GroupBox4.Controls.Add(Me.GroupBox9)
        Me.GroupBox4.Controls.Add(Me.GroupBox8)
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 268)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(857, 160)
        Me.GroupBox4.TabIndex = 119
        Me.GroupBox4.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox11.Controls.Add(Me.lbl753)
        Me.GroupBox11.Controls.Add(Me.lbl752)
        Me.GroupBox11.Controls.Add(Me.lbl751)
        Me.GroupBox11.Controls.Add(Me.lbl743)
        Me.GroupBox11.Controls.Add(Me.lbl742)
        Me.GroupBox11.Controls.Add(Me.lbl741)
        Me.GroupBox11.Controls.Add(Me.lbl733)
        Me.GroupBox11.Controls.Add(Me.lbl732)
        Me.GroupBox11.Controls.Add(Me.lbl731)
        Me.GroupBox11.Controls.Add(Me.lbl723)
        Me.GroupBox11.Controls.Add(Me.lbl722)
        Me.GroupBox11.Controls.Add(Me.lbl721)
        Me.GroupBox11.Controls.Add(Me.lbl713)
        Me.GroupBox11.Controls.Add(Me.lbl712)
        Me.GroupBox11.Controls.Add(Me.lbl711)
        Me.GroupBox11.Controls.Add(Me.Label166)
        Me.GroupBox11.Controls.Add(Me.Label167)
        Me.GroupBox11.Controls.Add(Me.Label168)
        Me.GroupBox11.Controls.Add(Me.Label169)
        Me.GroupBox11.Controls.Add(Me.Label170)
        Me.GroupBox11.Controls.Add(Me.Label171)
        Me.GroupBox11.Controls.Add(Me.Label172)
        Me.GroupBox11.Controls.Add(Me.Label173)
        Me.GroupBox11.Controls.Add(Me.Label174)
        Me.GroupBox11.Location = New System.Drawing.Point(733, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox11.TabIndex = 116
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Domingo"
        '
        'lbl753
        '
        Me.lbl753.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl753.Location = New System.Drawing.Point(93, 114)
        Me.lbl753.Name = "lbl753"
        Me.lbl753.Size = New System.Drawing.Size(17, 20)
        Me.lbl753.TabIndex = 59
        Me.lbl753.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl752
        '
        Me.lbl752.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl752.Location = New System.Drawing.Point(55, 114)
        Me.lbl752.Name = "lbl752"
        Me.lbl752.Size = New System.Drawing.Size(38, 20)
        Me.lbl752.TabIndex = 58
        Me.lbl752.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl751
        '
        Me.lbl751.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl751.Location = New System.Drawing.Point(17, 114)
        Me.lbl751.Name = "lbl751"
        Me.lbl751.Size = New System.Drawing.Size(38, 20)
        Me.lbl751.TabIndex = 57
        Me.lbl751.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl743
        '
        Me.lbl743.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl743.Location = New System.Drawing.Point(93, 94)
        Me.lbl743.Name = "lbl743"
        Me.lbl743.Size = New System.Drawing.Size(17, 20)
        Me.lbl743.TabIndex = 56
        Me.lbl743.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl742
        '
        Me.lbl742.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl742.Location = New System.Drawing.Point(55, 94)
        Me.lbl742.Name = "lbl742"
        Me.lbl742.Size = New System.Drawing.Size(38, 20)
        Me.lbl742.TabIndex = 55
        Me.lbl742.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl741
        '
        Me.lbl741.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl741.Location = New System.Drawing.Point(17, 94)
        Me.lbl741.Name = "lbl741"
        Me.lbl741.Size = New System.Drawing.Size(38, 20)
        Me.lbl741.TabIndex = 54
        Me.lbl741.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl733
        '
        Me.lbl733.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl733.Location = New System.Drawing.Point(93, 74)
        Me.lbl733.Name = "lbl733"
        Me.lbl733.Size = New System.Drawing.Size(17, 20)
        Me.lbl733.TabIndex = 53
        Me.lbl733.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl732
        '
        Me.lbl732.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl732.Location = New System.Drawing.Point(55, 74)
        Me.lbl732.Name = "lbl732"
        Me.lbl732.Size = New System.Drawing.Size(38, 20)
        Me.lbl732.TabIndex = 52
        Me.lbl732.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl731
        '
        Me.lbl731.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl731.Location = New System.Drawing.Point(17, 74)
        Me.lbl731.Name = "lbl731"
        Me.lbl731.Size = New System.Drawing.Size(38, 20)
        Me.lbl731.TabIndex = 51
        Me.lbl731.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl723
        '
        Me.lbl723.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl723.Location = New System.Drawing.Point(93, 54)
        Me.lbl723.Name = "lbl723"
        Me.lbl723.Size = New System.Drawing.Size(17, 20)
        Me.lbl723.TabIndex = 50
        Me.lbl723.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl722
        '
        Me.lbl722.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl722.Location = New System.Drawing.Point(55, 54)
        Me.lbl722.Name = "lbl722"
        Me.lbl722.Size = New System.Drawing.Size(38, 20)
        Me.lbl722.TabIndex = 49
        Me.lbl722.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl721
        '
        Me.lbl721.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl721.Location = New System.Drawing.Point(17, 54)
        Me.lbl721.Name = "lbl721"
        Me.lbl721.Size = New System.Drawing.Size(38, 20)
        Me.lbl721.TabIndex = 48
        Me.lbl721.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl713
        '
        Me.lbl713.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl713.Location = New System.Drawing.Point(93, 34)
        Me.lbl713.Name = "lbl713"
        Me.lbl713.Size = New System.Drawing.Size(17, 20)
        Me.lbl713.TabIndex = 47
        Me.lbl713.Text = "1"
        Me.lbl713.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl712
        '
        Me.lbl712.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl712.Location = New System.Drawing.Point(55, 34)
        Me.lbl712.Name = "lbl712"
        Me.lbl712.Size = New System.Drawing.Size(38, 20)
        Me.lbl712.TabIndex = 46
        Me.lbl712.Text = "23:59"
        Me.lbl712.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl711
        '
        Me.lbl711.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl711.Location = New System.Drawing.Point(17, 34)
        Me.lbl711.Name = "lbl711"
        Me.lbl711.Size = New System.Drawing.Size(38, 20)
        Me.lbl711.TabIndex = 45
        Me.lbl711.Text = "00:00"
        Me.lbl711.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(4, 17)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(15, 13)
        Me.Label166.TabIndex = 43
        Me.Label166.Text = "N"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(95, 17)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(14, 13)
        Me.Label167.TabIndex = 42
        Me.Label167.Text = "T"
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(59, 17)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(29, 13)
        Me.Label168.TabIndex = 41
        Me.Label168.Text = "Final"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(20, 17)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(34, 13)
        Me.Label169.TabIndex = 40
        Me.Label169.Text = "Inicial"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(4, 117)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(13, 13)
        Me.Label170.TabIndex = 34
        Me.Label170.Text = "5"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(4, 97)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(13, 13)
        Me.Label171.TabIndex = 33
        Me.Label171.Text = "4"
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(4, 78)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(13, 13)
        Me.Label172.TabIndex = 32
        Me.Label172.Text = "3"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(4, 58)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(13, 13)
        Me.Label173.TabIndex = 31
        Me.Label173.Text = "2"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(4, 38)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(13, 13)
        Me.Label174.TabIndex = 30
        Me.Label174.Text = "1"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox9.Controls.Add(Me.lbl653)
        Me.GroupBox9.Controls.Add(Me.lbl652)
        Me.GroupBox9.Controls.Add(Me.lbl651)
        Me.GroupBox9.Controls.Add(Me.lbl643)
        Me.GroupBox9.Controls.Add(Me.lbl642)
        Me.GroupBox9.Controls.Add(Me.lbl641)
        Me.GroupBox9.Controls.Add(Me.lbl633)
        Me.GroupBox9.Controls.Add(Me.lbl632)
        Me.GroupBox9.Controls.Add(Me.lbl631)
        Me.GroupBox9.Controls.Add(Me.lbl623)
        Me.GroupBox9.Controls.Add(Me.lbl622)
        Me.GroupBox9.Controls.Add(Me.lbl621)
        Me.GroupBox9.Controls.Add(Me.lbl613)
        Me.GroupBox9.Controls.Add(Me.lbl612)
        Me.GroupBox9.Controls.Add(Me.lbl611)
        Me.GroupBox9.Controls.Add(Me.Label142)
        Me.GroupBox9.Controls.Add(Me.Label143)
        Me.GroupBox9.Controls.Add(Me.Label144)
        Me.GroupBox9.Controls.Add(Me.Label145)
        Me.GroupBox9.Controls.Add(Me.Label146)
        Me.GroupBox9.Controls.Add(Me.Label147)
        Me.GroupBox9.Controls.Add(Me.Label148)
        Me.GroupBox9.Controls.Add(Me.Label149)
        Me.GroupBox9.Controls.Add(Me.Label150)
        Me.GroupBox9.Location = New System.Drawing.Point(612, 10)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox9.TabIndex = 115
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Sábado"
        '
        'lbl653
        '
        Me.lbl653.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl653.Location = New System.Drawing.Point(93, 114)
        Me.lbl653.Name = "lbl653"
        Me.lbl653.Size = New System.Drawing.Size(17, 20)
        Me.lbl653.TabIndex = 59
        Me.lbl653.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl652
        '
        Me.lbl652.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl652.Location = New System.Drawing.Point(55, 114)
        Me.lbl652.Name = "lbl652"
        Me.lbl652.Size = New System.Drawing.Size(38, 20)
        Me.lbl652.TabIndex = 58
        Me.lbl652.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl651
        '
        Me.lbl651.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl651.Location = New System.Drawing.Point(17, 114)
        Me.lbl651.Name = "lbl651"
        Me.lbl651.Size = New System.Drawing.Size(38, 20)
        Me.lbl651.TabIndex = 57
        Me.lbl651.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl643
        '
        Me.lbl643.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl643.Location = New System.Drawing.Point(93, 94)
        Me.lbl643.Name = "lbl643"
        Me.lbl643.Size = New System.Drawing.Size(17, 20)
        Me.lbl643.TabIndex = 56
        Me.lbl643.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl642
        '
        Me.lbl642.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl642.Location = New System.Drawing.Point(55, 94)
        Me.lbl642.Name = "lbl642"
        Me.lbl642.Size = New System.Drawing.Size(38, 20)
        Me.lbl642.TabIndex = 55
        Me.lbl642.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl641
        '
        Me.lbl641.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl641.Location = New System.Drawing.Point(17, 94)
        Me.lbl641.Name = "lbl641"
        Me.lbl641.Size = New System.Drawing.Size(38, 20)
        Me.lbl641.TabIndex = 54
        Me.lbl641.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl633
        '
        Me.lbl633.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl633.Location = New System.Drawing.Point(93, 74)
        Me.lbl633.Name = "lbl633"
        Me.lbl633.Size = New System.Drawing.Size(17, 20)
        Me.lbl633.TabIndex = 53
        Me.lbl633.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl632
        '
        Me.lbl632.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl632.Location = New System.Drawing.Point(55, 74)
        Me.lbl632.Name = "lbl632"
        Me.lbl632.Size = New System.Drawing.Size(38, 20)
        Me.lbl632.TabIndex = 52
        Me.lbl632.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl631
        '
        Me.lbl631.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl631.Location = New System.Drawing.Point(17, 74)
        Me.lbl631.Name = "lbl631"
        Me.lbl631.Size = New System.Drawing.Size(38, 20)
        Me.lbl631.TabIndex = 51
        Me.lbl631.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl623
        '
        Me.lbl623.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl623.Location = New System.Drawing.Point(93, 54)
        Me.lbl623.Name = "lbl623"
        Me.lbl623.Size = New System.Drawing.Size(17, 20)
        Me.lbl623.TabIndex = 50
        Me.lbl623.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl622
        '
        Me.lbl622.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl622.Location = New System.Drawing.Point(55, 54)
        Me.lbl622.Name = "lbl622"
        Me.lbl622.Size = New System.Drawing.Size(38, 20)
        Me.lbl622.TabIndex = 49
        Me.lbl622.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl621
        '
        Me.lbl621.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl621.Location = New System.Drawing.Point(17, 54)
        Me.lbl621.Name = "lbl621"
        Me.lbl621.Size = New System.Drawing.Size(38, 20)
        Me.lbl621.TabIndex = 48
        Me.lbl621.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl613
        '
        Me.lbl613.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl613.Location = New System.Drawing.Point(93, 34)
        Me.lbl613.Name = "lbl613"
        Me.lbl613.Size = New System.Drawing.Size(17, 20)
        Me.lbl613.TabIndex = 47
        Me.lbl613.Text = "1"
        Me.lbl613.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl612
        '
        Me.lbl612.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl612.Location = New System.Drawing.Point(55, 34)
        Me.lbl612.Name = "lbl612"
        Me.lbl612.Size = New System.Drawing.Size(38, 20)
        Me.lbl612.TabIndex = 46
        Me.lbl612.Text = "23:59"
        Me.lbl612.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl611
        '
        Me.lbl611.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl611.Location = New System.Drawing.Point(17, 34)
        Me.lbl611.Name = "lbl611"
        Me.lbl611.Size = New System.Drawing.Size(38, 20)
        Me.lbl611.TabIndex = 45
        Me.lbl611.Text = "00:00"
        Me.lbl611.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(4, 17)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(15, 13)
        Me.Label142.TabIndex = 43
        Me.Label142.Text = "N"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(95, 17)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(14, 13)
        Me.Label143.TabIndex = 42
        Me.Label143.Text = "T"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(59, 17)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(29, 13)
        Me.Label144.TabIndex = 41
        Me.Label144.Text = "Final"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(20, 17)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(34, 13)
        Me.Label145.TabIndex = 40
        Me.Label145.Text = "Inicial"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(4, 117)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(13, 13)
        Me.Label146.TabIndex = 34
        Me.Label146.Text = "5"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(4, 97)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(13, 13)
        Me.Label147.TabIndex = 33
        Me.Label147.Text = "4"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(4, 78)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(13, 13)
        Me.Label148.TabIndex = 32
        Me.Label148.Text = "3"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(4, 58)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(13, 13)
        Me.Label149.TabIndex = 31
        Me.Label149.Text = "2"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(4, 38)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(13, 13)
        Me.Label150.TabIndex = 30
        Me.Label150.Text = "1"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox8.Controls.Add(Me.lbl553)
        Me.GroupBox8.Controls.Add(Me.lbl552)
        Me.GroupBox8.Controls.Add(Me.lbl551)
        Me.GroupBox8.Controls.Add(Me.lbl543)
        Me.GroupBox8.Controls.Add(Me.lbl542)
        Me.GroupBox8.Controls.Add(Me.lbl541)
        Me.GroupBox8.Controls.Add(Me.lbl533)
        Me.GroupBox8.Controls.Add(Me.lbl532)
        Me.GroupBox8.Controls.Add(Me.lbl531)
        Me.GroupBox8.Controls.Add(Me.lbl523)
        Me.GroupBox8.Controls.Add(Me.lbl522)
        Me.GroupBox8.Controls.Add(Me.lbl521)
        Me.GroupBox8.Controls.Add(Me.lbl513)
        Me.GroupBox8.Controls.Add(Me.lbl512)
        Me.GroupBox8.Controls.Add(Me.lbl511)
        Me.GroupBox8.Controls.Add(Me.Label118)
        Me.GroupBox8.Controls.Add(Me.Label119)
        Me.GroupBox8.Controls.Add(Me.Label120)
        Me.GroupBox8.Controls.Add(Me.Label121)
        Me.GroupBox8.Controls.Add(Me.Label122)
        Me.GroupBox8.Controls.Add(Me.Label123)
        Me.GroupBox8.Controls.Add(Me.Label124)
        Me.GroupBox8.Controls.Add(Me.Label125)
        Me.GroupBox8.Controls.Add(Me.Label126)
        Me.GroupBox8.Location = New System.Drawing.Point(491, 10)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox8.TabIndex = 114
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Viernes"
        '
        'lbl553
        '
        Me.lbl553.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl553.Location = New System.Drawing.Point(93, 114)
        Me.lbl553.Name = "lbl553"
        Me.lbl553.Size = New System.Drawing.Size(17, 20)
        Me.lbl553.TabIndex = 59
        Me.lbl553.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl552
        '
        Me.lbl552.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl552.Location = New System.Drawing.Point(55, 114)
        Me.lbl552.Name = "lbl552"
        Me.lbl552.Size = New System.Drawing.Size(38, 20)
        Me.lbl552.TabIndex = 58
        Me.lbl552.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl551
        '
        Me.lbl551.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl551.Location = New System.Drawing.Point(17, 114)
        Me.lbl551.Name = "lbl551"
        Me.lbl551.Size = New System.Drawing.Size(38, 20)
        Me.lbl551.TabIndex = 57
        Me.lbl551.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl543
        '
        Me.lbl543.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl543.Location = New System.Drawing.Point(93, 94)
        Me.lbl543.Name = "lbl543"
        Me.lbl543.Size = New System.Drawing.Size(17, 20)
        Me.lbl543.TabIndex = 56
        Me.lbl543.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl542
        '
        Me.lbl542.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl542.Location = New System.Drawing.Point(55, 94)
        Me.lbl542.Name = "lbl542"
        Me.lbl542.Size = New System.Drawing.Size(38, 20)
        Me.lbl542.TabIndex = 55
        Me.lbl542.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl541
        '
        Me.lbl541.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl541.Location = New System.Drawing.Point(17, 94)
        Me.lbl541.Name = "lbl541"
        Me.lbl541.Size = New System.Drawing.Size(38, 20)
        Me.lbl541.TabIndex = 54
        Me.lbl541.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl533
        '
        Me.lbl533.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl533.Location = New System.Drawing.Point(93, 74)
        Me.lbl533.Name = "lbl533"
        Me.lbl533.Size = New System.Drawing.Size(17, 20)
        Me.lbl533.TabIndex = 53
        Me.lbl533.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl532
        '
        Me.lbl532.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl532.Location = New System.Drawing.Point(55, 74)
        Me.lbl532.Name = "lbl532"
        Me.lbl532.Size = New System.Drawing.Size(38, 20)
        Me.lbl532.TabIndex = 52
        Me.lbl532.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl531
        '
        Me.lbl531.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl531.Location = New System.Drawing.Point(17, 74)
        Me.lbl531.Name = "lbl531"
        Me.lbl531.Size = New System.Drawing.Size(38, 20)
        Me.lbl531.TabIndex = 51
        Me.lbl531.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl523
        '
        Me.lbl523.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl523.Location = New System.Drawing.Point(93, 54)
        Me.lbl523.Name = "lbl523"
        Me.lbl523.Size = New System.Drawing.Size(17, 20)
        Me.lbl523.TabIndex = 50
        Me.lbl523.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl522
        '
        Me.lbl522.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl522.Location = New System.Drawing.Point(55, 54)
        Me.lbl522.Name = "lbl522"
        Me.lbl522.Size = New System.Drawing.Size(38, 20)
        Me.lbl522.TabIndex = 49
        Me.lbl522.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl521
        '
        Me.lbl521.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl521.Location = New System.Drawing.Point(17, 54)
        Me.lbl521.Name = "lbl521"
        Me.lbl521.Size = New System.Drawing.Size(38, 20)
        Me.lbl521.TabIndex = 48
        Me.lbl521.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl513
        '
        Me.lbl513.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl513.Location = New System.Drawing.Point(93, 34)
        Me.lbl513.Name = "lbl513"
        Me.lbl513.Size = New System.Drawing.Size(17, 20)
        Me.lbl513.TabIndex = 47
        Me.lbl513.Text = "1"
        Me.lbl513.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl512
        '
        Me.lbl512.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl512.Location = New System.Drawing.Point(55, 34)
        Me.lbl512.Name = "lbl512"
        Me.lbl512.Size = New System.Drawing.Size(38, 20)
        Me.lbl512.TabIndex = 46
        Me.lbl512.Text = "23:59"
        Me.lbl512.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl511
        '
        Me.lbl511.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl511.Location = New System.Drawing.Point(17, 34)
        Me.lbl511.Name = "lbl511"
        Me.lbl511.Size = New System.Drawing.Size(38, 20)
        Me.lbl511.TabIndex = 45
        Me.lbl511.Text = "00:00"
        Me.lbl511.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(4, 17)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(15, 13)
        Me.Label118.TabIndex = 43
        Me.Label118.Text = "N"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(95, 17)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(14, 13)
        Me.Label119.TabIndex = 42
        Me.Label119.Text = "T"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(59, 17)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(29, 13)
        Me.Label120.TabIndex = 41
        Me.Label120.Text = "Final"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(20, 17)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(34, 13)
        Me.Label121.TabIndex = 40
        Me.Label121.Text = "Inicial"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(4, 117)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(13, 13)
        Me.Label122.TabIndex = 34
        Me.Label122.Text = "5"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(4, 97)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(13, 13)
        Me.Label123.TabIndex = 33
        Me.Label123.Text = "4"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(4, 78)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(13, 13)
        Me.Label124.TabIndex = 32
        Me.Label124.Text = "3"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(4, 58)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(13, 13)
        Me.Label125.TabIndex = 31
        Me.Label125.Text = "2"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(4, 38)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(13, 13)
        Me.Label126.TabIndex = 30
        Me.Label126.Text = "1"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox7.Controls.Add(Me.lbl453)
        Me.GroupBox7.Controls.Add(Me.lbl452)
        Me.GroupBox7.Controls.Add(Me.lbl451)
        Me.GroupBox7.Controls.Add(Me.lbl443)
        Me.GroupBox7.Controls.Add(Me.lbl442)
        Me.GroupBox7.Controls.Add(Me.lbl441)
        Me.GroupBox7.Controls.Add(Me.lbl433)
        Me.GroupBox7.Controls.Add(Me.lbl432)
        Me.GroupBox7.Controls.Add(Me.lbl431)
        Me.GroupBox7.Controls.Add(Me.lbl423)
        Me.GroupBox7.Controls.Add(Me.lbl422)
        Me.GroupBox7.Controls.Add(Me.lbl421)
        Me.GroupBox7.Controls.Add(Me.lbl413)
        Me.GroupBox7.Controls.Add(Me.lbl412)
        Me.GroupBox7.Controls.Add(Me.lbl411)
        Me.GroupBox7.Controls.Add(Me.Label94)
        Me.GroupBox7.Controls.Add(Me.Label95)
        Me.GroupBox7.Controls.Add(Me.Label96)
        Me.GroupBox7.Controls.Add(Me.Label97)
        Me.GroupBox7.Controls.Add(Me.Label98)
        Me.GroupBox7.Controls.Add(Me.Label99)
        Me.GroupBox7.Controls.Add(Me.Label100)
        Me.GroupBox7.Controls.Add(Me.Label101)
        Me.GroupBox7.Controls.Add(Me.Label102)
        Me.GroupBox7.Location = New System.Drawing.Point(370, 10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox7.TabIndex = 113
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Jueves"
        '
        'lbl453
        '
        Me.lbl453.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl453.Location = New System.Drawing.Point(93, 114)
        Me.lbl453.Name = "lbl453"
        Me.lbl453.Size = New System.Drawing.Size(17, 20)
        Me.lbl453.TabIndex = 59
        Me.lbl453.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl452
        '
        Me.lbl452.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl452.Location = New System.Drawing.Point(55, 114)
        Me.lbl452.Name = "lbl452"
        Me.lbl452.Size = New System.Drawing.Size(38, 20)
        Me.lbl452.TabIndex = 58
        Me.lbl452.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl451
        '
        Me.lbl451.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl451.Location = New System.Drawing.Point(17, 114)
        Me.lbl451.Name = "lbl451"
        Me.lbl451.Size = New System.Drawing.Size(38, 20)
        Me.lbl451.TabIndex = 57
        Me.lbl451.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl443
        '
        Me.lbl443.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl443.Location = New System.Drawing.Point(93, 94)
        Me.lbl443.Name = "lbl443"
        Me.lbl443.Size = New System.Drawing.Size(17, 20)
        Me.lbl443.TabIndex = 56
        Me.lbl443.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl442
        '
        Me.lbl442.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl442.Location = New System.Drawing.Point(55, 94)
        Me.lbl442.Name = "lbl442"
        Me.lbl442.Size = New System.Drawing.Size(38, 20)
        Me.lbl442.TabIndex = 55
        Me.lbl442.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl441
        '
        Me.lbl441.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl441.Location = New System.Drawing.Point(17, 94)
        Me.lbl441.Name = "lbl441"
        Me.lbl441.Size = New System.Drawing.Size(38, 20)
        Me.lbl441.TabIndex = 54
        Me.lbl441.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl433
        '
        Me.lbl433.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl433.Location = New System.Drawing.Point(93, 74)
        Me.lbl433.Name = "lbl433"
        Me.lbl433.Size = New System.Drawing.Size(17, 20)
        Me.lbl433.TabIndex = 53
        Me.lbl433.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl432
        '
        Me.lbl432.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl432.Location = New System.Drawing.Point(55, 74)
        Me.lbl432.Name = "lbl432"
        Me.lbl432.Size = New System.Drawing.Size(38, 20)
        Me.lbl432.TabIndex = 52
        Me.lbl432.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl431
        '
        Me.lbl431.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl431.Location = New System.Drawing.Point(17, 74)
        Me.lbl431.Name = "lbl431"
        Me.lbl431.Size = New System.Drawing.Size(38, 20)
        Me.lbl431.TabIndex = 51
        Me.lbl431.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl423
        '
        Me.lbl423.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl423.Location = New System.Drawing.Point(93, 54)
        Me.lbl423.Name = "lbl423"
        Me.lbl423.Size = New System.Drawing.Size(17, 20)
        Me.lbl423.TabIndex = 50
        Me.lbl423.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl422
        '
        Me.lbl422.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl422.Location = New System.Drawing.Point(55, 54)
        Me.lbl422.Name = "lbl422"
        Me.lbl422.Size = New System.Drawing.Size(38, 20)
        Me.lbl422.TabIndex = 49
        Me.lbl422.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl421
        '
        Me.lbl421.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl421.Location = New System.Drawing.Point(17, 54)
        Me.lbl421.Name = "lbl421"
        Me.lbl421.Size = New System.Drawing.Size(38, 20)
        Me.lbl421.TabIndex = 48
        Me.lbl421.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl413
        '
        Me.lbl413.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl413.Location = New System.Drawing.Point(93, 34)
        Me.lbl413.Name = "lbl413"
        Me.lbl413.Size = New System.Drawing.Size(17, 20)
        Me.lbl413.TabIndex = 47
        Me.lbl413.Text = "1"
        Me.lbl413.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl412
        '
        Me.lbl412.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl412.Location = New System.Drawing.Point(55, 34)
        Me.lbl412.Name = "lbl412"
        Me.lbl412.Size = New System.Drawing.Size(38, 20)
        Me.lbl412.TabIndex = 46
        Me.lbl412.Text = "23:59"
        Me.lbl412.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl411
        '
        Me.lbl411.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl411.Location = New System.Drawing.Point(17, 34)
        Me.lbl411.Name = "lbl411"
        Me.lbl411.Size = New System.Drawing.Size(38, 20)
        Me.lbl411.TabIndex = 45
        Me.lbl411.Text = "00:00"
        Me.lbl411.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(4, 17)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(15, 13)
        Me.Label94.TabIndex = 43
        Me.Label94.Text = "N"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(95, 17)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(14, 13)
        Me.Label95.TabIndex = 42
        Me.Label95.Text = "T"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(59, 17)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(29, 13)
        Me.Label96.TabIndex = 41
        Me.Label96.Text = "Final"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(20, 17)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(34, 13)
        Me.Label97.TabIndex = 40
        Me.Label97.Text = "Inicial"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(4, 117)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(13, 13)
        Me.Label98.TabIndex = 34
        Me.Label98.Text = "5"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(4, 97)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(13, 13)
        Me.Label99.TabIndex = 33
        Me.Label99.Text = "4"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(4, 78)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(13, 13)
        Me.Label100.TabIndex = 32
        Me.Label100.Text = "3"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(4, 58)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(13, 13)
        Me.Label101.TabIndex = 31
        Me.Label101.Text = "2"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(4, 38)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(13, 13)
        Me.Label102.TabIndex = 30
        Me.Label102.Text = "1"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox6.Controls.Add(Me.lbl353)
        Me.GroupBox6.Controls.Add(Me.lbl352)
        Me.GroupBox6.Controls.Add(Me.lbl351)
        Me.GroupBox6.Controls.Add(Me.lbl343)
        Me.GroupBox6.Controls.Add(Me.lbl342)
        Me.GroupBox6.Controls.Add(Me.lbl341)
        Me.GroupBox6.Controls.Add(Me.lbl333)
        Me.GroupBox6.Controls.Add(Me.lbl332)
        Me.GroupBox6.Controls.Add(Me.lbl331)
        Me.GroupBox6.Controls.Add(Me.lbl323)
        Me.GroupBox6.Controls.Add(Me.lbl322)
        Me.GroupBox6.Controls.Add(Me.lbl321)
        Me.GroupBox6.Controls.Add(Me.lbl313)
        Me.GroupBox6.Controls.Add(Me.lbl312)
        Me.GroupBox6.Controls.Add(Me.lbl311)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Controls.Add(Me.Label58)
        Me.GroupBox6.Controls.Add(Me.Label59)
        Me.GroupBox6.Controls.Add(Me.Label60)
        Me.GroupBox6.Controls.Add(Me.Label61)
        Me.GroupBox6.Controls.Add(Me.Label62)
        Me.GroupBox6.Controls.Add(Me.Label63)
        Me.GroupBox6.Location = New System.Drawing.Point(249, 10)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox6.TabIndex = 112
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Miércoles"
        '
        'lbl353
        '
        Me.lbl353.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl353.Location = New System.Drawing.Point(93, 114)
        Me.lbl353.Name = "lbl353"
        Me.lbl353.Size = New System.Drawing.Size(17, 20)
        Me.lbl353.TabIndex = 59
        Me.lbl353.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl352
        '
        Me.lbl352.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl352.Location = New System.Drawing.Point(55, 114)
        Me.lbl352.Name = "lbl352"
        Me.lbl352.Size = New System.Drawing.Size(38, 20)
        Me.lbl352.TabIndex = 58
        Me.lbl352.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl351
        '
        Me.lbl351.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl351.Location = New System.Drawing.Point(17, 114)
        Me.lbl351.Name = "lbl351"
        Me.lbl351.Size = New System.Drawing.Size(38, 20)
        Me.lbl351.TabIndex = 57
        Me.lbl351.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl343
        '
        Me.lbl343.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl343.Location = New System.Drawing.Point(93, 94)
        Me.lbl343.Name = "lbl343"
        Me.lbl343.Size = New System.Drawing.Size(17, 20)
        Me.lbl343.TabIndex = 56
        Me.lbl343.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl342
        '
        Me.lbl342.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl342.Location = New System.Drawing.Point(55, 94)
        Me.lbl342.Name = "lbl342"
        Me.lbl342.Size = New System.Drawing.Size(38, 20)
        Me.lbl342.TabIndex = 55
        Me.lbl342.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl341
        '
        Me.lbl341.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl341.Location = New System.Drawing.Point(17, 94)
        Me.lbl341.Name = "lbl341"
        Me.lbl341.Size = New System.Drawing.Size(38, 20)
        Me.lbl341.TabIndex = 54
        Me.lbl341.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl333
        '
        Me.lbl333.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl333.Location = New System.Drawing.Point(93, 74)
        Me.lbl333.Name = "lbl333"
        Me.lbl333.Size = New System.Drawing.Size(17, 20)
        Me.lbl333.TabIndex = 53
        Me.lbl333.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl332
        '
        Me.lbl332.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl332.Location = New System.Drawing.Point(55, 74)
        Me.lbl332.Name = "lbl332"
        Me.lbl332.Size = New System.Drawing.Size(38, 20)
        Me.lbl332.TabIndex = 52
        Me.lbl332.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl331
        '
        Me.lbl331.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl331.Location = New System.Drawing.Point(17, 74)
        Me.lbl331.Name = "lbl331"
        Me.lbl331.Size = New System.Drawing.Size(38, 20)
        Me.lbl331.TabIndex = 51
        Me.lbl331.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl323
        '
        Me.lbl323.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl323.Location = New System.Drawing.Point(93, 54)
        Me.lbl323.Name = "lbl323"
        Me.lbl323.Size = New System.Drawing.Size(17, 20)
        Me.lbl323.TabIndex = 50
        Me.lbl323.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl322
        '
        Me.lbl322.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl322.Location = New System.Drawing.Point(55, 54)
        Me.lbl322.Name = "lbl322"
        Me.lbl322.Size = New System.Drawing.Size(38, 20)
        Me.lbl322.TabIndex = 49
        Me.lbl322.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl321
        '
        Me.lbl321.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl321.Location = New System.Drawing.Point(17, 54)
        Me.lbl321.Name = "lbl321"
        Me.lbl321.Size = New System.Drawing.Size(38, 20)
        Me.lbl321.TabIndex = 48
        Me.lbl321.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl313
        '
        Me.lbl313.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl313.Location = New System.Drawing.Point(93, 34)
        Me.lbl313.Name = "lbl313"
        Me.lbl313.Size = New System.Drawing.Size(17, 20)
        Me.lbl313.TabIndex = 47
        Me.lbl313.Text = "1"
        Me.lbl313.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl312
        '
        Me.lbl312.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl312.Location = New System.Drawing.Point(55, 34)
        Me.lbl312.Name = "lbl312"
        Me.lbl312.Size = New System.Drawing.Size(38, 20)
        Me.lbl312.TabIndex = 46
        Me.lbl312.Text = "23:59"
        Me.lbl312.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl311
        '
        Me.lbl311.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl311.Location = New System.Drawing.Point(17, 34)
        Me.lbl311.Name = "lbl311"
        Me.lbl311.Size = New System.Drawing.Size(38, 20)
        Me.lbl311.TabIndex = 45
        Me.lbl311.Text = "00:00"
        Me.lbl311.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(4, 17)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(15, 13)
        Me.Label55.TabIndex = 43
        Me.Label55.Text = "N"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(95, 17)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(14, 13)
        Me.Label56.TabIndex = 42
        Me.Label56.Text = "T"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(59, 17)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(29, 13)
        Me.Label57.TabIndex = 41
        Me.Label57.Text = "Final"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(20, 17)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(34, 13)
        Me.Label58.TabIndex = 40
        Me.Label58.Text = "Inicial"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(4, 117)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(13, 13)
        Me.Label59.TabIndex = 34
        Me.Label59.Text = "5"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(4, 97)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(13, 13)
        Me.Label60.TabIndex = 33
        Me.Label60.Text = "4"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(4, 78)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(13, 13)
        Me.Label61.TabIndex = 32
        Me.Label61.Text = "3"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(4, 58)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(13, 13)
        Me.Label62.TabIndex = 31
        Me.Label62.Text = "2"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(4, 38)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(13, 13)
        Me.Label63.TabIndex = 30
        Me.Label63.Text = "1"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox5.Controls.Add(Me.lbl253)
        Me.GroupBox5.Controls.Add(Me.lbl252)
        Me.GroupBox5.Controls.Add(Me.lbl251)
        Me.GroupBox5.Controls.Add(Me.lbl243)
        Me.GroupBox5.Controls.Add(Me.lbl242)
        Me.GroupBox5.Controls.Add(Me.lbl241)
        Me.GroupBox5.Controls.Add(Me.lbl233)
        Me.GroupBox5.Controls.Add(Me.lbl232)
        Me.GroupBox5.Controls.Add(Me.lbl231)
        Me.GroupBox5.Controls.Add(Me.lbl223)
        Me.GroupBox5.Controls.Add(Me.lbl222)
        Me.GroupBox5.Controls.Add(Me.lbl221)
        Me.GroupBox5.Controls.Add(Me.lbl213)
        Me.GroupBox5.Controls.Add(Me.lbl212)
        Me.GroupBox5.Controls.Add(Me.lbl211)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Location = New System.Drawing.Point(128, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(117, 142)
        Me.GroupBox5.TabIndex = 111
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Martes"
        '
        'lbl253
        '
        Me.lbl253.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl253.Location = New System.Drawing.Point(93, 114)
        Me.lbl253.Name = "lbl253"
        Me.lbl253.Size = New System.Drawing.Size(17, 20)
        Me.lbl253.TabIndex = 59
        Me.lbl253.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl252
        '
        Me.lbl252.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl252.Location = New System.Drawing.Point(55, 114)
        Me.lbl252.Name = "lbl252"
        Me.lbl252.Size = New System.Drawing.Size(38, 20)
        Me.lbl252.TabIndex = 58
        Me.lbl252.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl251
        '
        Me.lbl251.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl251.Location = New System.Drawing.Point(17, 114)
        Me.lbl251.Name = "lbl251"
        Me.lbl251.Size = New System.Drawing.Size(38, 20)
        Me.lbl251.TabIndex = 57
        Me.lbl251.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl243
        '
        Me.lbl243.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl243.Location = New System.Drawing.Point(93, 94)
        Me.lbl243.Name = "lbl243"
        Me.lbl243.Size = New System.Drawing.Size(17, 20)
        Me.lbl243.TabIndex = 56
        Me.lbl243.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl242
        '
        Me.lbl242.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl242.Location = New System.Drawing.Point(55, 94)
        Me.lbl242.Name = "lbl242"
        Me.lbl242.Size = New System.Drawing.Size(38, 20)
        Me.lbl242.TabIndex = 55
        Me.lbl242.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl241
        '
        Me.lbl241.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl241.Location = New System.Drawing.Point(17, 94)
        Me.lbl241.Name = "lbl241"
        Me.lbl241.Size = New System.Drawing.Size(38, 20)
        Me.lbl241.TabIndex = 54
        Me.lbl241.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl233
        '
        Me.lbl233.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl233.Location = New System.Drawing.Point(93, 74)
        Me.lbl233.Name = "lbl233"
        Me.lbl233.Size = New System.Drawing.Size(17, 20)
        Me.lbl233.TabIndex = 53
        Me.lbl233.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl232
        '
        Me.lbl232.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl232.Location = New System.Drawing.Point(55, 74)
        Me.lbl232.Name = "lbl232"
        Me.lbl232.Size = New System.Drawing.Size(38, 20)
        Me.lbl232.TabIndex = 52
        Me.lbl232.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl231
        '
        Me.lbl231.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl231.Location = New System.Drawing.Point(17, 74)
        Me.lbl231.Name = "lbl231"
        Me.lbl231.Size = New System.Drawing.Size(38, 20)
        Me.lbl231.TabIndex = 51
        Me.lbl231.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl223
        '
        Me.lbl223.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl223.Location = New System.Drawing.Point(93, 54)
        Me.lbl223.Name = "lbl223"
        Me.lbl223.Size = New System.Drawing.Size(17, 20)
        Me.lbl223.TabIndex = 50
        Me.lbl223.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl222
        '
        Me.lbl222.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl222.Location = New System.Drawing.Point(55, 54)
        Me.lbl222.Name = "lbl222"
        Me.lbl222.Size = New System.Drawing.Size(38, 20)
        Me.lbl222.TabIndex = 49
        Me.lbl222.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl221
        '
        Me.lbl221.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl221.Location = New System.Drawing.Point(17, 54)
        Me.lbl221.Name = "lbl221"
        Me.lbl221.Size = New System.Drawing.Size(38, 20)
        Me.lbl221.TabIndex = 48
        Me.lbl221.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl213
        '
        Me.lbl213.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl213.Location = New System.Drawing.Point(93, 34)
        Me.lbl213.Name = "lbl213"
        Me.lbl213.Size = New System.Drawing.Size(17, 20)
        Me.lbl213.TabIndex = 47
        Me.lbl213.Text = "1"
        Me.lbl213.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl212
        '
        Me.lbl212.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl212.Location = New System.Drawing.Point(55, 34)
        Me.lbl212.Name = "lbl212"
        Me.lbl212.Size = New System.Drawing.Size(38, 20)
        Me.lbl212.TabIndex = 46
        Me.lbl212.Text = "23:59"
        Me.lbl212.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl211
        '
        Me.lbl211.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl211.Location = New System.Drawing.Point(17, 34)
        Me.lbl211.Name = "lbl211"
        Me.lbl211.Size = New System.Drawing.Size(38, 20)
        Me.lbl211.TabIndex = 45
        Me.lbl211.Text = "00:00"
        Me.lbl211.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(4, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(15, 13)
        Me.Label31.TabIndex = 43
        Me.Label31.Text = "N"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(95, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 13)
        Me.Label32.TabIndex = 42
        Me.Label32.Text = "T"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(59, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 13)
        Me.Label33.TabIndex = 41
        Me.Label33.Text = "Final"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(20, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 40
        Me.Label34.Text = "Inicial"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(4, 117)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 34
        Me.Label35.Text = "5"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(4, 97)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(13, 13)
        Me.Label36.TabIndex = 33
        Me.Label36.Text = "4"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(4, 78)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(13, 13)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "3"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(4, 58)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(13, 13)
        Me.Label38.TabIndex = 31
        Me.Label38.Text = "2"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(4, 38)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(13, 13)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "1"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 483)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 120
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(876, 44)
        Me.ToolStrip1.TabIndex = 121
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
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GuardarToolStripButton.ToolTipText = "Guardar almacén"
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarToolStripButton.ToolTipText = "Borrar proveedor"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'frmPdv_AltaEstPre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(876, 517)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraReg)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaEstPre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Vantix  -  Alta Estrategia de Precios"
        Me.cmsPos.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.fraReg.ResumeLayout(False)
        Me.fraReg.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
