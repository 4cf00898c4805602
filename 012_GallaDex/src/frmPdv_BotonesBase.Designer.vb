Partial Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_BotonesBase))
        Me.fra2 = New System.Windows.Forms.GroupBox
        Me.btn0212 = New System.Windows.Forms.Button
        Me.btn0213 = New System.Windows.Forms.Button
        Me.grdCdx3 = New System.Windows.Forms.DataGridView
        Me.btn0224 = New System.Windows.Forms.Button
        Me.btn0223 = New System.Windows.Forms.Button
        Me.btn0222 = New System.Windows.Forms.Button
        Me.btn0211 = New System.Windows.Forms.Button
        Me.btn0221 = New System.Windows.Forms.Button
        Me.btn0204 = New System.Windows.Forms.Button
        Me.btn0207 = New System.Windows.Forms.Button
        Me.btn0220 = New System.Windows.Forms.Button
        Me.btn0219 = New System.Windows.Forms.Button
        Me.btn0203 = New System.Windows.Forms.Button
        Me.btn0218 = New System.Windows.Forms.Button
        Me.btn0202 = New System.Windows.Forms.Button
        Me.btn0201 = New System.Windows.Forms.Button
        Me.btn0217 = New System.Windows.Forms.Button
        Me.btn0216 = New System.Windows.Forms.Button
        Me.btn0214 = New System.Windows.Forms.Button
        Me.btn0215 = New System.Windows.Forms.Button
        Me.btn0209 = New System.Windows.Forms.Button
        Me.btn0210 = New System.Windows.Forms.Button
        Me.btn0208 = New System.Windows.Forms.Button
        Me.btn0206 = New System.Windows.Forms.Button
        Me.btn0205 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbNegBla = New System.Windows.Forms.ComboBox
        Me.chkTxt = New System.Windows.Forms.CheckBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.btnImg = New System.Windows.Forms.Button
        Me.fra1 = New System.Windows.Forms.GroupBox
        Me.btn0108 = New System.Windows.Forms.Button
        Me.btn0107 = New System.Windows.Forms.Button
        Me.btn0106 = New System.Windows.Forms.Button
        Me.btn0114 = New System.Windows.Forms.Button
        Me.btn0113 = New System.Windows.Forms.Button
        Me.btn0112 = New System.Windows.Forms.Button
        Me.btn0109 = New System.Windows.Forms.Button
        Me.btn0115 = New System.Windows.Forms.Button
        Me.btn0111 = New System.Windows.Forms.Button
        Me.btn0103 = New System.Windows.Forms.Button
        Me.btn0102 = New System.Windows.Forms.Button
        Me.btn0116 = New System.Windows.Forms.Button
        Me.btn0110 = New System.Windows.Forms.Button
        Me.btn0104 = New System.Windows.Forms.Button
        Me.btn0105 = New System.Windows.Forms.Button
        Me.btn0101 = New System.Windows.Forms.Button
        Me.fra0 = New System.Windows.Forms.GroupBox
        Me.btn0001 = New System.Windows.Forms.Button
        Me.btn0002 = New System.Windows.Forms.Button
        Me.btn0003 = New System.Windows.Forms.Button
        Me.btn0004 = New System.Windows.Forms.Button
        Me.btn0005 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cmbPan = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBtnOrig = New System.Windows.Forms.CheckBox
        Me.cmbTamLet = New System.Windows.Forms.ComboBox
        Me.CmbNorNeg = New System.Windows.Forms.ComboBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pic0 = New System.Windows.Forms.PictureBox
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.pic2 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblNorNeg = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblTamLet = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.fraInfo = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.fraNota = New System.Windows.Forms.GroupBox
        Me.btn0117 = New System.Windows.Forms.Button
        Me.btn0225 = New System.Windows.Forms.Button
        Me.BtnExp = New System.Windows.Forms.Button
        Me.btnImp = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TecladoNuméricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TiposDeVentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesCuentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesOrdenarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OtrosBotonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fra2.SuspendLayout()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fra1.SuspendLayout()
        Me.fra0.SuspendLayout()
        CType(Me.pic0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraInfo.SuspendLayout()
        Me.fraNota.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fra2
        '
        Me.fra2.BackColor = System.Drawing.Color.Blue
        Me.fra2.Controls.Add(Me.btn0212)
        Me.fra2.Controls.Add(Me.btn0213)
        Me.fra2.Controls.Add(Me.grdCdx3)
        Me.fra2.Controls.Add(Me.btn0224)
        Me.fra2.Controls.Add(Me.btn0223)
        Me.fra2.Controls.Add(Me.btn0222)
        Me.fra2.Controls.Add(Me.btn0211)
        Me.fra2.Controls.Add(Me.btn0221)
        Me.fra2.Controls.Add(Me.btn0204)
        Me.fra2.Controls.Add(Me.btn0207)
        Me.fra2.Controls.Add(Me.btn0220)
        Me.fra2.Controls.Add(Me.btn0219)
        Me.fra2.Controls.Add(Me.btn0203)
        Me.fra2.Controls.Add(Me.btn0218)
        Me.fra2.Controls.Add(Me.btn0202)
        Me.fra2.Controls.Add(Me.btn0201)
        Me.fra2.Controls.Add(Me.btn0217)
        Me.fra2.Controls.Add(Me.btn0216)
        Me.fra2.Controls.Add(Me.btn0214)
        Me.fra2.Controls.Add(Me.btn0215)
        Me.fra2.Controls.Add(Me.btn0209)
        Me.fra2.Controls.Add(Me.btn0210)
        Me.fra2.Controls.Add(Me.btn0208)
        Me.fra2.Controls.Add(Me.btn0206)
        Me.fra2.Controls.Add(Me.btn0205)
        Me.fra2.Location = New System.Drawing.Point(5, 482)
        Me.fra2.Name = "fra2"
        Me.fra2.Size = New System.Drawing.Size(1005, 213)
        Me.fra2.TabIndex = 61
        Me.fra2.TabStop = False
        '
        'btn0212
        '
        Me.btn0212.BackColor = System.Drawing.SystemColors.Control
        Me.btn0212.BackgroundImage = CType(resources.GetObject("btn0212.BackgroundImage"), System.Drawing.Image)
        Me.btn0212.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0212.FlatAppearance.BorderSize = 0
        Me.btn0212.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0212.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0212.ForeColor = System.Drawing.Color.White
        Me.btn0212.Location = New System.Drawing.Point(635, 143)
        Me.btn0212.Name = "btn0212"
        Me.btn0212.Size = New System.Drawing.Size(122, 65)
        Me.btn0212.TabIndex = 44
        Me.btn0212.UseVisualStyleBackColor = False
        '
        'btn0213
        '
        Me.btn0213.BackColor = System.Drawing.SystemColors.Control
        Me.btn0213.BackgroundImage = CType(resources.GetObject("btn0213.BackgroundImage"), System.Drawing.Image)
        Me.btn0213.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0213.FlatAppearance.BorderSize = 0
        Me.btn0213.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0213.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0213.ForeColor = System.Drawing.Color.Black
        Me.btn0213.Location = New System.Drawing.Point(758, 143)
        Me.btn0213.Name = "btn0213"
        Me.btn0213.Size = New System.Drawing.Size(122, 65)
        Me.btn0213.TabIndex = 36
        Me.btn0213.UseVisualStyleBackColor = False
        '
        'grdCdx3
        '
        Me.grdCdx3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCdx3.Location = New System.Drawing.Point(378, 191)
        Me.grdCdx3.Name = "grdCdx3"
        Me.grdCdx3.Size = New System.Drawing.Size(10, 15)
        Me.grdCdx3.TabIndex = 34
        Me.grdCdx3.Visible = False
        '
        'btn0224
        '
        Me.btn0224.BackColor = System.Drawing.Color.Blue
        Me.btn0224.BackgroundImage = CType(resources.GetObject("btn0224.BackgroundImage"), System.Drawing.Image)
        Me.btn0224.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0224.FlatAppearance.BorderSize = 0
        Me.btn0224.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0224.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0224.ForeColor = System.Drawing.Color.White
        Me.btn0224.Location = New System.Drawing.Point(941, 95)
        Me.btn0224.Name = "btn0224"
        Me.btn0224.Size = New System.Drawing.Size(60, 38)
        Me.btn0224.TabIndex = 33
        Me.btn0224.Text = "9"
        Me.btn0224.UseVisualStyleBackColor = False
        '
        'btn0223
        '
        Me.btn0223.BackColor = System.Drawing.Color.Blue
        Me.btn0223.BackgroundImage = CType(resources.GetObject("btn0223.BackgroundImage"), System.Drawing.Image)
        Me.btn0223.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0223.FlatAppearance.BorderSize = 0
        Me.btn0223.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0223.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0223.ForeColor = System.Drawing.Color.White
        Me.btn0223.Location = New System.Drawing.Point(880, 95)
        Me.btn0223.Name = "btn0223"
        Me.btn0223.Size = New System.Drawing.Size(60, 38)
        Me.btn0223.TabIndex = 32
        Me.btn0223.Text = "8"
        Me.btn0223.UseVisualStyleBackColor = False
        '
        'btn0222
        '
        Me.btn0222.BackColor = System.Drawing.Color.Blue
        Me.btn0222.BackgroundImage = CType(resources.GetObject("btn0222.BackgroundImage"), System.Drawing.Image)
        Me.btn0222.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0222.FlatAppearance.BorderSize = 0
        Me.btn0222.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0222.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0222.ForeColor = System.Drawing.Color.White
        Me.btn0222.Location = New System.Drawing.Point(819, 95)
        Me.btn0222.Name = "btn0222"
        Me.btn0222.Size = New System.Drawing.Size(60, 38)
        Me.btn0222.TabIndex = 31
        Me.btn0222.Text = "7"
        Me.btn0222.UseVisualStyleBackColor = False
        '
        'btn0211
        '
        Me.btn0211.BackColor = System.Drawing.SystemColors.Control
        Me.btn0211.BackgroundImage = CType(resources.GetObject("btn0211.BackgroundImage"), System.Drawing.Image)
        Me.btn0211.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0211.FlatAppearance.BorderSize = 0
        Me.btn0211.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0211.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0211.ForeColor = System.Drawing.Color.White
        Me.btn0211.Location = New System.Drawing.Point(511, 143)
        Me.btn0211.Name = "btn0211"
        Me.btn0211.Size = New System.Drawing.Size(122, 65)
        Me.btn0211.TabIndex = 26
        Me.btn0211.UseVisualStyleBackColor = False
        '
        'btn0221
        '
        Me.btn0221.BackColor = System.Drawing.Color.Blue
        Me.btn0221.BackgroundImage = CType(resources.GetObject("btn0221.BackgroundImage"), System.Drawing.Image)
        Me.btn0221.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0221.FlatAppearance.BorderSize = 0
        Me.btn0221.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0221.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0221.ForeColor = System.Drawing.Color.White
        Me.btn0221.Location = New System.Drawing.Point(758, 95)
        Me.btn0221.Name = "btn0221"
        Me.btn0221.Size = New System.Drawing.Size(60, 38)
        Me.btn0221.TabIndex = 30
        Me.btn0221.Text = "6"
        Me.btn0221.UseVisualStyleBackColor = False
        '
        'btn0204
        '
        Me.btn0204.BackColor = System.Drawing.SystemColors.Control
        Me.btn0204.BackgroundImage = CType(resources.GetObject("btn0204.BackgroundImage"), System.Drawing.Image)
        Me.btn0204.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0204.FlatAppearance.BorderSize = 0
        Me.btn0204.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0204.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0204.ForeColor = System.Drawing.Color.White
        Me.btn0204.Location = New System.Drawing.Point(7, 76)
        Me.btn0204.Name = "btn0204"
        Me.btn0204.Size = New System.Drawing.Size(122, 65)
        Me.btn0204.TabIndex = 25
        Me.btn0204.UseVisualStyleBackColor = False
        '
        'btn0207
        '
        Me.btn0207.BackColor = System.Drawing.SystemColors.Control
        Me.btn0207.BackgroundImage = CType(resources.GetObject("btn0207.BackgroundImage"), System.Drawing.Image)
        Me.btn0207.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0207.FlatAppearance.BorderSize = 0
        Me.btn0207.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0207.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0207.ForeColor = System.Drawing.Color.White
        Me.btn0207.Location = New System.Drawing.Point(7, 143)
        Me.btn0207.Name = "btn0207"
        Me.btn0207.Size = New System.Drawing.Size(122, 65)
        Me.btn0207.TabIndex = 24
        Me.btn0207.UseVisualStyleBackColor = False
        '
        'btn0220
        '
        Me.btn0220.BackColor = System.Drawing.Color.Blue
        Me.btn0220.BackgroundImage = CType(resources.GetObject("btn0220.BackgroundImage"), System.Drawing.Image)
        Me.btn0220.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0220.FlatAppearance.BorderSize = 0
        Me.btn0220.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0220.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0220.ForeColor = System.Drawing.Color.White
        Me.btn0220.Location = New System.Drawing.Point(697, 95)
        Me.btn0220.Name = "btn0220"
        Me.btn0220.Size = New System.Drawing.Size(60, 38)
        Me.btn0220.TabIndex = 29
        Me.btn0220.Text = "5"
        Me.btn0220.UseVisualStyleBackColor = False
        '
        'btn0219
        '
        Me.btn0219.BackColor = System.Drawing.Color.Blue
        Me.btn0219.BackgroundImage = CType(resources.GetObject("btn0219.BackgroundImage"), System.Drawing.Image)
        Me.btn0219.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0219.FlatAppearance.BorderSize = 0
        Me.btn0219.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0219.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0219.ForeColor = System.Drawing.Color.White
        Me.btn0219.Location = New System.Drawing.Point(636, 95)
        Me.btn0219.Name = "btn0219"
        Me.btn0219.Size = New System.Drawing.Size(60, 38)
        Me.btn0219.TabIndex = 28
        Me.btn0219.Text = "4"
        Me.btn0219.UseVisualStyleBackColor = False
        '
        'btn0203
        '
        Me.btn0203.BackColor = System.Drawing.SystemColors.Control
        Me.btn0203.BackgroundImage = CType(resources.GetObject("btn0203.BackgroundImage"), System.Drawing.Image)
        Me.btn0203.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0203.FlatAppearance.BorderSize = 0
        Me.btn0203.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0203.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0203.Location = New System.Drawing.Point(259, 9)
        Me.btn0203.Name = "btn0203"
        Me.btn0203.Size = New System.Drawing.Size(122, 65)
        Me.btn0203.TabIndex = 23
        Me.btn0203.UseVisualStyleBackColor = False
        '
        'btn0218
        '
        Me.btn0218.BackColor = System.Drawing.Color.Blue
        Me.btn0218.BackgroundImage = CType(resources.GetObject("btn0218.BackgroundImage"), System.Drawing.Image)
        Me.btn0218.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0218.FlatAppearance.BorderSize = 0
        Me.btn0218.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0218.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0218.ForeColor = System.Drawing.Color.White
        Me.btn0218.Location = New System.Drawing.Point(575, 95)
        Me.btn0218.Name = "btn0218"
        Me.btn0218.Size = New System.Drawing.Size(60, 38)
        Me.btn0218.TabIndex = 27
        Me.btn0218.Text = "3"
        Me.btn0218.UseVisualStyleBackColor = False
        '
        'btn0202
        '
        Me.btn0202.BackColor = System.Drawing.SystemColors.Control
        Me.btn0202.BackgroundImage = CType(resources.GetObject("btn0202.BackgroundImage"), System.Drawing.Image)
        Me.btn0202.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0202.FlatAppearance.BorderSize = 0
        Me.btn0202.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0202.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0202.ForeColor = System.Drawing.Color.White
        Me.btn0202.Location = New System.Drawing.Point(133, 9)
        Me.btn0202.Name = "btn0202"
        Me.btn0202.Size = New System.Drawing.Size(122, 65)
        Me.btn0202.TabIndex = 22
        Me.btn0202.UseVisualStyleBackColor = False
        '
        'btn0201
        '
        Me.btn0201.BackColor = System.Drawing.SystemColors.Control
        Me.btn0201.BackgroundImage = CType(resources.GetObject("btn0201.BackgroundImage"), System.Drawing.Image)
        Me.btn0201.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0201.FlatAppearance.BorderSize = 0
        Me.btn0201.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0201.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0201.ForeColor = System.Drawing.Color.White
        Me.btn0201.Location = New System.Drawing.Point(7, 9)
        Me.btn0201.Name = "btn0201"
        Me.btn0201.Size = New System.Drawing.Size(122, 65)
        Me.btn0201.TabIndex = 19
        Me.btn0201.UseVisualStyleBackColor = False
        '
        'btn0217
        '
        Me.btn0217.BackColor = System.Drawing.Color.Blue
        Me.btn0217.BackgroundImage = CType(resources.GetObject("btn0217.BackgroundImage"), System.Drawing.Image)
        Me.btn0217.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0217.FlatAppearance.BorderSize = 0
        Me.btn0217.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0217.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0217.ForeColor = System.Drawing.Color.White
        Me.btn0217.Location = New System.Drawing.Point(514, 95)
        Me.btn0217.Name = "btn0217"
        Me.btn0217.Size = New System.Drawing.Size(60, 38)
        Me.btn0217.TabIndex = 26
        Me.btn0217.Text = "2"
        Me.btn0217.UseVisualStyleBackColor = False
        '
        'btn0216
        '
        Me.btn0216.BackColor = System.Drawing.Color.Blue
        Me.btn0216.BackgroundImage = CType(resources.GetObject("btn0216.BackgroundImage"), System.Drawing.Image)
        Me.btn0216.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0216.FlatAppearance.BorderSize = 0
        Me.btn0216.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0216.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0216.ForeColor = System.Drawing.Color.White
        Me.btn0216.Location = New System.Drawing.Point(453, 95)
        Me.btn0216.Name = "btn0216"
        Me.btn0216.Size = New System.Drawing.Size(60, 38)
        Me.btn0216.TabIndex = 25
        Me.btn0216.Text = "1"
        Me.btn0216.UseVisualStyleBackColor = False
        '
        'btn0214
        '
        Me.btn0214.BackColor = System.Drawing.SystemColors.Control
        Me.btn0214.BackgroundImage = CType(resources.GetObject("btn0214.BackgroundImage"), System.Drawing.Image)
        Me.btn0214.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0214.FlatAppearance.BorderSize = 0
        Me.btn0214.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0214.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0214.Location = New System.Drawing.Point(880, 143)
        Me.btn0214.Name = "btn0214"
        Me.btn0214.Size = New System.Drawing.Size(122, 65)
        Me.btn0214.TabIndex = 18
        Me.btn0214.UseVisualStyleBackColor = False
        '
        'btn0215
        '
        Me.btn0215.BackColor = System.Drawing.Color.Blue
        Me.btn0215.BackgroundImage = CType(resources.GetObject("btn0215.BackgroundImage"), System.Drawing.Image)
        Me.btn0215.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0215.FlatAppearance.BorderSize = 0
        Me.btn0215.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0215.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0215.ForeColor = System.Drawing.Color.White
        Me.btn0215.Location = New System.Drawing.Point(392, 95)
        Me.btn0215.Name = "btn0215"
        Me.btn0215.Size = New System.Drawing.Size(60, 38)
        Me.btn0215.TabIndex = 24
        Me.btn0215.Text = "0"
        Me.btn0215.UseVisualStyleBackColor = False
        '
        'btn0209
        '
        Me.btn0209.BackColor = System.Drawing.SystemColors.Control
        Me.btn0209.BackgroundImage = CType(resources.GetObject("btn0209.BackgroundImage"), System.Drawing.Image)
        Me.btn0209.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0209.FlatAppearance.BorderSize = 0
        Me.btn0209.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0209.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0209.ForeColor = System.Drawing.Color.White
        Me.btn0209.Location = New System.Drawing.Point(259, 143)
        Me.btn0209.Name = "btn0209"
        Me.btn0209.Size = New System.Drawing.Size(122, 65)
        Me.btn0209.TabIndex = 16
        Me.btn0209.UseVisualStyleBackColor = False
        '
        'btn0210
        '
        Me.btn0210.BackColor = System.Drawing.SystemColors.Control
        Me.btn0210.BackgroundImage = CType(resources.GetObject("btn0210.BackgroundImage"), System.Drawing.Image)
        Me.btn0210.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0210.FlatAppearance.BorderSize = 0
        Me.btn0210.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0210.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0210.ForeColor = System.Drawing.Color.White
        Me.btn0210.Location = New System.Drawing.Point(389, 143)
        Me.btn0210.Name = "btn0210"
        Me.btn0210.Size = New System.Drawing.Size(122, 65)
        Me.btn0210.TabIndex = 15
        Me.btn0210.UseVisualStyleBackColor = False
        '
        'btn0208
        '
        Me.btn0208.BackColor = System.Drawing.SystemColors.Control
        Me.btn0208.BackgroundImage = CType(resources.GetObject("btn0208.BackgroundImage"), System.Drawing.Image)
        Me.btn0208.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0208.FlatAppearance.BorderSize = 0
        Me.btn0208.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0208.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0208.ForeColor = System.Drawing.Color.Black
        Me.btn0208.Location = New System.Drawing.Point(133, 143)
        Me.btn0208.Name = "btn0208"
        Me.btn0208.Size = New System.Drawing.Size(122, 65)
        Me.btn0208.TabIndex = 14
        Me.btn0208.UseVisualStyleBackColor = False
        '
        'btn0206
        '
        Me.btn0206.BackColor = System.Drawing.SystemColors.Control
        Me.btn0206.BackgroundImage = CType(resources.GetObject("btn0206.BackgroundImage"), System.Drawing.Image)
        Me.btn0206.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0206.FlatAppearance.BorderSize = 0
        Me.btn0206.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0206.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0206.ForeColor = System.Drawing.Color.Black
        Me.btn0206.Location = New System.Drawing.Point(259, 76)
        Me.btn0206.Name = "btn0206"
        Me.btn0206.Size = New System.Drawing.Size(122, 65)
        Me.btn0206.TabIndex = 13
        Me.btn0206.UseVisualStyleBackColor = False
        '
        'btn0205
        '
        Me.btn0205.BackColor = System.Drawing.SystemColors.Control
        Me.btn0205.BackgroundImage = CType(resources.GetObject("btn0205.BackgroundImage"), System.Drawing.Image)
        Me.btn0205.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0205.FlatAppearance.BorderSize = 0
        Me.btn0205.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0205.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0205.ForeColor = System.Drawing.Color.White
        Me.btn0205.Location = New System.Drawing.Point(133, 76)
        Me.btn0205.Name = "btn0205"
        Me.btn0205.Size = New System.Drawing.Size(122, 65)
        Me.btn0205.TabIndex = 12
        Me.btn0205.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.cmbNegBla)
        Me.GroupBox1.Controls.Add(Me.chkTxt)
        Me.GroupBox1.Controls.Add(Me.chkDup)
        Me.GroupBox1.Controls.Add(Me.btnImg)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(145, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(211, 92)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        '
        'cmbNegBla
        '
        Me.cmbNegBla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNegBla.FormattingEnabled = True
        Me.cmbNegBla.Items.AddRange(New Object() {"Negro", "Blanco"})
        Me.cmbNegBla.Location = New System.Drawing.Point(138, 56)
        Me.cmbNegBla.Name = "cmbNegBla"
        Me.cmbNegBla.Size = New System.Drawing.Size(67, 21)
        Me.cmbNegBla.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.cmbNegBla, "Seleccionar color de letra (negro o blanco)")
        '
        'chkTxt
        '
        Me.chkTxt.AutoSize = True
        Me.chkTxt.Location = New System.Drawing.Point(138, 34)
        Me.chkTxt.Name = "chkTxt"
        Me.chkTxt.Size = New System.Drawing.Size(53, 17)
        Me.chkTxt.TabIndex = 65
        Me.chkTxt.Text = "Texto"
        Me.ToolTip1.SetToolTip(Me.chkTxt, "Exhibir texto")
        Me.chkTxt.UseVisualStyleBackColor = True
        '
        'chkDup
        '
        Me.chkDup.AutoSize = True
        Me.chkDup.Location = New System.Drawing.Point(138, 14)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(46, 17)
        Me.chkDup.TabIndex = 66
        Me.chkDup.Text = "Dup"
        Me.ToolTip1.SetToolTip(Me.chkDup, "Duplicar botón")
        Me.chkDup.UseVisualStyleBackColor = True
        '
        'btnImg
        '
        Me.btnImg.BackColor = System.Drawing.SystemColors.Control
        Me.btnImg.BackgroundImage = CType(resources.GetObject("btnImg.BackgroundImage"), System.Drawing.Image)
        Me.btnImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImg.FlatAppearance.BorderSize = 0
        Me.btnImg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImg.Location = New System.Drawing.Point(9, 13)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(122, 65)
        Me.btnImg.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.btnImg, "Botón")
        Me.btnImg.UseVisualStyleBackColor = False
        '
        'fra1
        '
        Me.fra1.BackColor = System.Drawing.Color.Blue
        Me.fra1.Controls.Add(Me.btn0108)
        Me.fra1.Controls.Add(Me.btn0107)
        Me.fra1.Controls.Add(Me.btn0106)
        Me.fra1.Controls.Add(Me.btn0114)
        Me.fra1.Controls.Add(Me.btn0113)
        Me.fra1.Controls.Add(Me.btn0112)
        Me.fra1.Controls.Add(Me.btn0109)
        Me.fra1.Controls.Add(Me.btn0115)
        Me.fra1.Controls.Add(Me.btn0111)
        Me.fra1.Controls.Add(Me.btn0103)
        Me.fra1.Controls.Add(Me.btn0102)
        Me.fra1.Controls.Add(Me.btn0116)
        Me.fra1.Controls.Add(Me.btn0110)
        Me.fra1.Controls.Add(Me.btn0104)
        Me.fra1.Controls.Add(Me.btn0105)
        Me.fra1.Controls.Add(Me.btn0101)
        Me.fra1.Location = New System.Drawing.Point(7, 289)
        Me.fra1.Name = "fra1"
        Me.fra1.Size = New System.Drawing.Size(1005, 148)
        Me.fra1.TabIndex = 63
        Me.fra1.TabStop = False
        '
        'btn0108
        '
        Me.btn0108.BackColor = System.Drawing.SystemColors.Control
        Me.btn0108.BackgroundImage = CType(resources.GetObject("btn0108.BackgroundImage"), System.Drawing.Image)
        Me.btn0108.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0108.FlatAppearance.BorderSize = 0
        Me.btn0108.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0108.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0108.ForeColor = System.Drawing.Color.White
        Me.btn0108.Location = New System.Drawing.Point(870, 9)
        Me.btn0108.Name = "btn0108"
        Me.btn0108.Size = New System.Drawing.Size(120, 65)
        Me.btn0108.TabIndex = 42
        Me.btn0108.UseVisualStyleBackColor = False
        '
        'btn0107
        '
        Me.btn0107.BackColor = System.Drawing.SystemColors.Control
        Me.btn0107.BackgroundImage = CType(resources.GetObject("btn0107.BackgroundImage"), System.Drawing.Image)
        Me.btn0107.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0107.FlatAppearance.BorderSize = 0
        Me.btn0107.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0107.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0107.ForeColor = System.Drawing.Color.White
        Me.btn0107.Location = New System.Drawing.Point(747, 9)
        Me.btn0107.Name = "btn0107"
        Me.btn0107.Size = New System.Drawing.Size(120, 65)
        Me.btn0107.TabIndex = 41
        Me.btn0107.UseVisualStyleBackColor = False
        '
        'btn0106
        '
        Me.btn0106.BackColor = System.Drawing.SystemColors.Control
        Me.btn0106.BackgroundImage = CType(resources.GetObject("btn0106.BackgroundImage"), System.Drawing.Image)
        Me.btn0106.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0106.FlatAppearance.BorderSize = 0
        Me.btn0106.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0106.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0106.ForeColor = System.Drawing.Color.White
        Me.btn0106.Location = New System.Drawing.Point(624, 9)
        Me.btn0106.Name = "btn0106"
        Me.btn0106.Size = New System.Drawing.Size(120, 65)
        Me.btn0106.TabIndex = 40
        Me.btn0106.UseVisualStyleBackColor = False
        '
        'btn0114
        '
        Me.btn0114.BackColor = System.Drawing.SystemColors.Control
        Me.btn0114.BackgroundImage = CType(resources.GetObject("btn0114.BackgroundImage"), System.Drawing.Image)
        Me.btn0114.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0114.FlatAppearance.BorderSize = 0
        Me.btn0114.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0114.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0114.ForeColor = System.Drawing.Color.White
        Me.btn0114.Location = New System.Drawing.Point(624, 77)
        Me.btn0114.Name = "btn0114"
        Me.btn0114.Size = New System.Drawing.Size(120, 65)
        Me.btn0114.TabIndex = 39
        Me.btn0114.UseVisualStyleBackColor = False
        '
        'btn0113
        '
        Me.btn0113.BackColor = System.Drawing.SystemColors.Control
        Me.btn0113.BackgroundImage = CType(resources.GetObject("btn0113.BackgroundImage"), System.Drawing.Image)
        Me.btn0113.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0113.FlatAppearance.BorderSize = 0
        Me.btn0113.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0113.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0113.ForeColor = System.Drawing.Color.White
        Me.btn0113.Location = New System.Drawing.Point(499, 77)
        Me.btn0113.Name = "btn0113"
        Me.btn0113.Size = New System.Drawing.Size(120, 65)
        Me.btn0113.TabIndex = 27
        Me.btn0113.UseVisualStyleBackColor = False
        '
        'btn0112
        '
        Me.btn0112.BackColor = System.Drawing.SystemColors.Control
        Me.btn0112.BackgroundImage = CType(resources.GetObject("btn0112.BackgroundImage"), System.Drawing.Image)
        Me.btn0112.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0112.FlatAppearance.BorderSize = 0
        Me.btn0112.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0112.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0112.ForeColor = System.Drawing.Color.White
        Me.btn0112.Location = New System.Drawing.Point(376, 77)
        Me.btn0112.Name = "btn0112"
        Me.btn0112.Size = New System.Drawing.Size(120, 65)
        Me.btn0112.TabIndex = 26
        Me.btn0112.UseVisualStyleBackColor = False
        '
        'btn0109
        '
        Me.btn0109.BackColor = System.Drawing.SystemColors.Control
        Me.btn0109.BackgroundImage = CType(resources.GetObject("btn0109.BackgroundImage"), System.Drawing.Image)
        Me.btn0109.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0109.FlatAppearance.BorderSize = 0
        Me.btn0109.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0109.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0109.ForeColor = System.Drawing.Color.Black
        Me.btn0109.Location = New System.Drawing.Point(7, 77)
        Me.btn0109.Name = "btn0109"
        Me.btn0109.Size = New System.Drawing.Size(120, 65)
        Me.btn0109.TabIndex = 25
        Me.btn0109.UseVisualStyleBackColor = False
        '
        'btn0115
        '
        Me.btn0115.BackColor = System.Drawing.SystemColors.Control
        Me.btn0115.BackgroundImage = CType(resources.GetObject("btn0115.BackgroundImage"), System.Drawing.Image)
        Me.btn0115.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0115.FlatAppearance.BorderSize = 0
        Me.btn0115.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0115.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0115.ForeColor = System.Drawing.Color.White
        Me.btn0115.Location = New System.Drawing.Point(747, 77)
        Me.btn0115.Name = "btn0115"
        Me.btn0115.Size = New System.Drawing.Size(120, 65)
        Me.btn0115.TabIndex = 24
        Me.btn0115.UseVisualStyleBackColor = False
        '
        'btn0111
        '
        Me.btn0111.BackColor = System.Drawing.SystemColors.Control
        Me.btn0111.BackgroundImage = CType(resources.GetObject("btn0111.BackgroundImage"), System.Drawing.Image)
        Me.btn0111.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0111.FlatAppearance.BorderSize = 0
        Me.btn0111.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0111.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0111.ForeColor = System.Drawing.Color.White
        Me.btn0111.Location = New System.Drawing.Point(253, 77)
        Me.btn0111.Name = "btn0111"
        Me.btn0111.Size = New System.Drawing.Size(120, 65)
        Me.btn0111.TabIndex = 23
        Me.btn0111.UseVisualStyleBackColor = False
        '
        'btn0103
        '
        Me.btn0103.BackColor = System.Drawing.SystemColors.Control
        Me.btn0103.BackgroundImage = CType(resources.GetObject("btn0103.BackgroundImage"), System.Drawing.Image)
        Me.btn0103.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0103.FlatAppearance.BorderSize = 0
        Me.btn0103.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0103.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0103.ForeColor = System.Drawing.Color.White
        Me.btn0103.Location = New System.Drawing.Point(253, 9)
        Me.btn0103.Name = "btn0103"
        Me.btn0103.Size = New System.Drawing.Size(120, 65)
        Me.btn0103.TabIndex = 22
        Me.btn0103.UseVisualStyleBackColor = False
        '
        'btn0102
        '
        Me.btn0102.BackColor = System.Drawing.SystemColors.Control
        Me.btn0102.BackgroundImage = CType(resources.GetObject("btn0102.BackgroundImage"), System.Drawing.Image)
        Me.btn0102.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0102.FlatAppearance.BorderSize = 0
        Me.btn0102.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0102.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0102.ForeColor = System.Drawing.Color.White
        Me.btn0102.Location = New System.Drawing.Point(130, 9)
        Me.btn0102.Name = "btn0102"
        Me.btn0102.Size = New System.Drawing.Size(120, 65)
        Me.btn0102.TabIndex = 21
        Me.btn0102.UseVisualStyleBackColor = False
        '
        'btn0116
        '
        Me.btn0116.BackColor = System.Drawing.SystemColors.Control
        Me.btn0116.BackgroundImage = CType(resources.GetObject("btn0116.BackgroundImage"), System.Drawing.Image)
        Me.btn0116.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0116.FlatAppearance.BorderSize = 0
        Me.btn0116.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0116.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0116.Location = New System.Drawing.Point(870, 77)
        Me.btn0116.Name = "btn0116"
        Me.btn0116.Size = New System.Drawing.Size(120, 65)
        Me.btn0116.TabIndex = 18
        Me.btn0116.UseVisualStyleBackColor = False
        '
        'btn0110
        '
        Me.btn0110.BackColor = System.Drawing.SystemColors.Control
        Me.btn0110.BackgroundImage = CType(resources.GetObject("btn0110.BackgroundImage"), System.Drawing.Image)
        Me.btn0110.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0110.FlatAppearance.BorderSize = 0
        Me.btn0110.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0110.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0110.ForeColor = System.Drawing.Color.White
        Me.btn0110.Location = New System.Drawing.Point(130, 77)
        Me.btn0110.Name = "btn0110"
        Me.btn0110.Size = New System.Drawing.Size(120, 65)
        Me.btn0110.TabIndex = 16
        Me.btn0110.UseVisualStyleBackColor = False
        '
        'btn0104
        '
        Me.btn0104.BackColor = System.Drawing.SystemColors.Control
        Me.btn0104.BackgroundImage = CType(resources.GetObject("btn0104.BackgroundImage"), System.Drawing.Image)
        Me.btn0104.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0104.FlatAppearance.BorderSize = 0
        Me.btn0104.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0104.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0104.ForeColor = System.Drawing.Color.White
        Me.btn0104.Location = New System.Drawing.Point(376, 9)
        Me.btn0104.Name = "btn0104"
        Me.btn0104.Size = New System.Drawing.Size(120, 65)
        Me.btn0104.TabIndex = 14
        Me.btn0104.UseVisualStyleBackColor = False
        '
        'btn0105
        '
        Me.btn0105.BackColor = System.Drawing.SystemColors.Control
        Me.btn0105.BackgroundImage = CType(resources.GetObject("btn0105.BackgroundImage"), System.Drawing.Image)
        Me.btn0105.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0105.FlatAppearance.BorderSize = 0
        Me.btn0105.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0105.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0105.Location = New System.Drawing.Point(499, 9)
        Me.btn0105.Name = "btn0105"
        Me.btn0105.Size = New System.Drawing.Size(120, 65)
        Me.btn0105.TabIndex = 13
        Me.btn0105.UseVisualStyleBackColor = False
        '
        'btn0101
        '
        Me.btn0101.BackColor = System.Drawing.SystemColors.Control
        Me.btn0101.BackgroundImage = CType(resources.GetObject("btn0101.BackgroundImage"), System.Drawing.Image)
        Me.btn0101.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0101.FlatAppearance.BorderSize = 0
        Me.btn0101.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0101.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0101.ForeColor = System.Drawing.Color.White
        Me.btn0101.Location = New System.Drawing.Point(7, 9)
        Me.btn0101.Name = "btn0101"
        Me.btn0101.Size = New System.Drawing.Size(120, 65)
        Me.btn0101.TabIndex = 11
        Me.btn0101.UseVisualStyleBackColor = False
        '
        'fra0
        '
        Me.fra0.BackColor = System.Drawing.Color.Blue
        Me.fra0.Controls.Add(Me.btn0001)
        Me.fra0.Controls.Add(Me.btn0002)
        Me.fra0.Controls.Add(Me.btn0003)
        Me.fra0.Controls.Add(Me.btn0004)
        Me.fra0.Controls.Add(Me.btn0005)
        Me.fra0.Location = New System.Drawing.Point(392, 159)
        Me.fra0.Name = "fra0"
        Me.fra0.Size = New System.Drawing.Size(618, 82)
        Me.fra0.TabIndex = 64
        Me.fra0.TabStop = False
        '
        'btn0001
        '
        Me.btn0001.BackColor = System.Drawing.SystemColors.Control
        Me.btn0001.BackgroundImage = CType(resources.GetObject("btn0001.BackgroundImage"), System.Drawing.Image)
        Me.btn0001.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0001.FlatAppearance.BorderSize = 0
        Me.btn0001.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0001.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0001.Location = New System.Drawing.Point(4, 11)
        Me.btn0001.Name = "btn0001"
        Me.btn0001.Size = New System.Drawing.Size(120, 65)
        Me.btn0001.TabIndex = 118
        Me.btn0001.UseVisualStyleBackColor = False
        '
        'btn0002
        '
        Me.btn0002.BackColor = System.Drawing.SystemColors.Control
        Me.btn0002.BackgroundImage = CType(resources.GetObject("btn0002.BackgroundImage"), System.Drawing.Image)
        Me.btn0002.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0002.FlatAppearance.BorderSize = 0
        Me.btn0002.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0002.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0002.ForeColor = System.Drawing.Color.White
        Me.btn0002.Location = New System.Drawing.Point(127, 11)
        Me.btn0002.Name = "btn0002"
        Me.btn0002.Size = New System.Drawing.Size(120, 65)
        Me.btn0002.TabIndex = 117
        Me.btn0002.UseVisualStyleBackColor = False
        '
        'btn0003
        '
        Me.btn0003.BackColor = System.Drawing.SystemColors.Control
        Me.btn0003.BackgroundImage = CType(resources.GetObject("btn0003.BackgroundImage"), System.Drawing.Image)
        Me.btn0003.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0003.FlatAppearance.BorderSize = 0
        Me.btn0003.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0003.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0003.ForeColor = System.Drawing.Color.White
        Me.btn0003.Location = New System.Drawing.Point(250, 11)
        Me.btn0003.Name = "btn0003"
        Me.btn0003.Size = New System.Drawing.Size(120, 65)
        Me.btn0003.TabIndex = 78
        Me.btn0003.UseVisualStyleBackColor = False
        '
        'btn0004
        '
        Me.btn0004.BackColor = System.Drawing.SystemColors.Control
        Me.btn0004.BackgroundImage = CType(resources.GetObject("btn0004.BackgroundImage"), System.Drawing.Image)
        Me.btn0004.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0004.FlatAppearance.BorderSize = 0
        Me.btn0004.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0004.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0004.ForeColor = System.Drawing.Color.White
        Me.btn0004.Location = New System.Drawing.Point(372, 11)
        Me.btn0004.Name = "btn0004"
        Me.btn0004.Size = New System.Drawing.Size(120, 65)
        Me.btn0004.TabIndex = 77
        Me.btn0004.UseVisualStyleBackColor = False
        '
        'btn0005
        '
        Me.btn0005.BackColor = System.Drawing.SystemColors.Control
        Me.btn0005.BackgroundImage = CType(resources.GetObject("btn0005.BackgroundImage"), System.Drawing.Image)
        Me.btn0005.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0005.FlatAppearance.BorderSize = 0
        Me.btn0005.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0005.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0005.Location = New System.Drawing.Point(495, 11)
        Me.btn0005.Name = "btn0005"
        Me.btn0005.Size = New System.Drawing.Size(120, 65)
        Me.btn0005.TabIndex = 76
        Me.btn0005.UseVisualStyleBackColor = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.Location = New System.Drawing.Point(872, 125)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(135, 31)
        Me.lbl0.TabIndex = 65
        Me.lbl0.Text = "ACCESO"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(877, 255)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(133, 31)
        Me.lbl1.TabIndex = 66
        Me.lbl1.Text = "CUENTA"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(852, 448)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(158, 31)
        Me.lbl2.TabIndex = 67
        Me.lbl2.Text = "ORDENAR"
        '
        'cmbPan
        '
        Me.cmbPan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPan.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPan.FormattingEnabled = True
        Me.cmbPan.Items.AddRange(New Object() {"Acceso", "Cuenta", "Ordenar"})
        Me.cmbPan.Location = New System.Drawing.Point(5, 29)
        Me.cmbPan.Name = "cmbPan"
        Me.cmbPan.Size = New System.Drawing.Size(124, 37)
        Me.cmbPan.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.cmbPan, "Forma en Pos")
        '
        'chkBtnOrig
        '
        Me.chkBtnOrig.AutoSize = True
        Me.chkBtnOrig.Location = New System.Drawing.Point(29, 94)
        Me.chkBtnOrig.Name = "chkBtnOrig"
        Me.chkBtnOrig.Size = New System.Drawing.Size(90, 17)
        Me.chkBtnOrig.TabIndex = 76
        Me.chkBtnOrig.Text = "Botón original"
        Me.ToolTip1.SetToolTip(Me.chkBtnOrig, "Botón original")
        Me.chkBtnOrig.UseVisualStyleBackColor = True
        '
        'cmbTamLet
        '
        Me.cmbTamLet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTamLet.FormattingEnabled = True
        Me.cmbTamLet.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34"})
        Me.cmbTamLet.Location = New System.Drawing.Point(94, 59)
        Me.cmbTamLet.Name = "cmbTamLet"
        Me.cmbTamLet.Size = New System.Drawing.Size(40, 21)
        Me.cmbTamLet.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.cmbTamLet, "Seleccionar tamaño de letra")
        '
        'CmbNorNeg
        '
        Me.CmbNorNeg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNorNeg.FormattingEnabled = True
        Me.CmbNorNeg.Items.AddRange(New Object() {"Normal", "Negrita"})
        Me.CmbNorNeg.Location = New System.Drawing.Point(94, 37)
        Me.CmbNorNeg.Name = "CmbNorNeg"
        Me.CmbNorNeg.Size = New System.Drawing.Size(67, 21)
        Me.CmbNorNeg.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.CmbNorNeg, "Seleccionar tipo de letra (normal o negrita)")
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(94, 13)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(178, 21)
        Me.cmbWebColor.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.cmbWebColor, "Seleccionar color")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 18)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Pantalla en Pos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pic0
        '
        Me.pic0.Image = CType(resources.GetObject("pic0.Image"), System.Drawing.Image)
        Me.pic0.Location = New System.Drawing.Point(796, 130)
        Me.pic0.Name = "pic0"
        Me.pic0.Size = New System.Drawing.Size(50, 20)
        Me.pic0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic0.TabIndex = 72
        Me.pic0.TabStop = False
        '
        'pic1
        '
        Me.pic1.Image = CType(resources.GetObject("pic1.Image"), System.Drawing.Image)
        Me.pic1.Location = New System.Drawing.Point(796, 261)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(50, 20)
        Me.pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic1.TabIndex = 73
        Me.pic1.TabStop = False
        '
        'pic2
        '
        Me.pic2.Image = CType(resources.GetObject("pic2.Image"), System.Drawing.Image)
        Me.pic2.Location = New System.Drawing.Point(796, 454)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(50, 20)
        Me.pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic2.TabIndex = 74
        Me.pic2.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbPan)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(134, 73)
        Me.GroupBox2.TabIndex = 75
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.chkBtnOrig)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 25)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(650, 120)
        Me.GroupBox3.TabIndex = 76
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox4.Controls.Add(Me.cmbWebColor)
        Me.GroupBox4.Controls.Add(Me.CmbNorNeg)
        Me.GroupBox4.Controls.Add(Me.lblNorNeg)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.cmbTamLet)
        Me.GroupBox4.Controls.Add(Me.lblTamLet)
        Me.GroupBox4.Location = New System.Drawing.Point(359, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 92)
        Me.GroupBox4.TabIndex = 85
        Me.GroupBox4.TabStop = False
        '
        'lblNorNeg
        '
        Me.lblNorNeg.Location = New System.Drawing.Point(6, 37)
        Me.lblNorNeg.Name = "lblNorNeg"
        Me.lblNorNeg.Size = New System.Drawing.Size(93, 21)
        Me.lblNorNeg.TabIndex = 86
        Me.lblNorNeg.Text = "Normal / Negrita"
        Me.lblNorNeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 21)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Fondo / Color"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTamLet
        '
        Me.lblTamLet.Location = New System.Drawing.Point(6, 59)
        Me.lblTamLet.Name = "lblTamLet"
        Me.lblTamLet.Size = New System.Drawing.Size(83, 21)
        Me.lblTamLet.TabIndex = 82
        Me.lblTamLet.Text = "Tamaño "
        Me.lblTamLet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "1.  Clic en Botón"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 13)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "2.  Seleccione el botón personalizado"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(195, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "3.  Si el botón personalizado tiene texto,"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(6, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 13)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "     no seleccionar Texto  ( no incluir )."
        '
        'fraInfo
        '
        Me.fraInfo.Controls.Add(Me.Label8)
        Me.fraInfo.Controls.Add(Me.Label7)
        Me.fraInfo.Controls.Add(Me.Label6)
        Me.fraInfo.Controls.Add(Me.Label5)
        Me.fraInfo.Controls.Add(Me.Label2)
        Me.fraInfo.Controls.Add(Me.Label4)
        Me.fraInfo.Controls.Add(Me.Label3)
        Me.fraInfo.Location = New System.Drawing.Point(905, 40)
        Me.fraInfo.Name = "fraInfo"
        Me.fraInfo.Size = New System.Drawing.Size(98, 47)
        Me.fraInfo.TabIndex = 81
        Me.fraInfo.TabStop = False
        Me.fraInfo.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Blue
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(22, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(165, 13)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "SELECCIONAR   Pantalla en Pos"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightYellow
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(20, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(190, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "Dup y clic en botón Pos, para duplicar."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(6, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 13)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "4.  Clic en botón de Pos."
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(1, "info.gif")
        Me.imlToolBar.Images.SetKeyName(2, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(3, "teclado.png")
        Me.imlToolBar.Images.SetKeyName(4, "TecladoNumerico.jfif")
        Me.imlToolBar.Images.SetKeyName(5, "Tecladonumerico2.jfif")
        Me.imlToolBar.Images.SetKeyName(6, "TecladoNUmerico37.ico")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(6, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(280, 13)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "NOTA:  El texto de un botón personalizado, debe respetar"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(45, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(139, 13)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "la función del botón original."
        '
        'fraNota
        '
        Me.fraNota.Controls.Add(Me.Label10)
        Me.fraNota.Controls.Add(Me.Label9)
        Me.fraNota.Location = New System.Drawing.Point(24, 159)
        Me.fraNota.Name = "fraNota"
        Me.fraNota.Size = New System.Drawing.Size(294, 45)
        Me.fraNota.TabIndex = 85
        Me.fraNota.TabStop = False
        Me.fraNota.Visible = False
        '
        'btn0117
        '
        Me.btn0117.BackColor = System.Drawing.SystemColors.Control
        Me.btn0117.BackgroundImage = CType(resources.GetObject("btn0117.BackgroundImage"), System.Drawing.Image)
        Me.btn0117.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0117.FlatAppearance.BorderSize = 0
        Me.btn0117.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0117.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0117.ForeColor = System.Drawing.Color.Black
        Me.btn0117.Location = New System.Drawing.Point(14, 216)
        Me.btn0117.Name = "btn0117"
        Me.btn0117.Size = New System.Drawing.Size(120, 65)
        Me.btn0117.TabIndex = 86
        Me.btn0117.UseVisualStyleBackColor = False
        '
        'btn0225
        '
        Me.btn0225.BackColor = System.Drawing.SystemColors.Control
        Me.btn0225.BackgroundImage = CType(resources.GetObject("btn0225.BackgroundImage"), System.Drawing.Image)
        Me.btn0225.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0225.FlatAppearance.BorderSize = 0
        Me.btn0225.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0225.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0225.ForeColor = System.Drawing.Color.White
        Me.btn0225.Location = New System.Drawing.Point(136, 216)
        Me.btn0225.Name = "btn0225"
        Me.btn0225.Size = New System.Drawing.Size(122, 65)
        Me.btn0225.TabIndex = 87
        Me.btn0225.UseVisualStyleBackColor = False
        '
        'BtnExp
        '
        Me.BtnExp.BackgroundImage = CType(resources.GetObject("BtnExp.BackgroundImage"), System.Drawing.Image)
        Me.BtnExp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnExp.FlatAppearance.BorderSize = 0
        Me.BtnExp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExp.Location = New System.Drawing.Point(932, 701)
        Me.BtnExp.Name = "BtnExp"
        Me.BtnExp.Size = New System.Drawing.Size(75, 32)
        Me.BtnExp.TabIndex = 90
        Me.BtnExp.Text = "Exportar"
        Me.BtnExp.UseVisualStyleBackColor = True
        Me.BtnExp.Visible = False
        '
        'btnImp
        '
        Me.btnImp.BackgroundImage = CType(resources.GetObject("btnImp.BackgroundImage"), System.Drawing.Image)
        Me.btnImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImp.FlatAppearance.BorderSize = 0
        Me.btnImp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImp.Location = New System.Drawing.Point(138, 701)
        Me.btnImp.Name = "btnImp"
        Me.btnImp.Size = New System.Drawing.Size(75, 32)
        Me.btnImp.TabIndex = 91
        Me.btnImp.Text = "Importar"
        Me.btnImp.UseVisualStyleBackColor = True
        Me.btnImp.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1014, 24)
        Me.MenuStrip1.TabIndex = 92
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TecladoNuméricoToolStripMenuItem, Me.TiposDeVentaToolStripMenuItem, Me.OpcionesCuentaToolStripMenuItem, Me.OpcionesOrdenarToolStripMenuItem, Me.OtrosBotonesToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OpcionesToolStripMenuItem.Text = "Opciones"
        '
        'TecladoNuméricoToolStripMenuItem
        '
        Me.TecladoNuméricoToolStripMenuItem.Name = "TecladoNuméricoToolStripMenuItem"
        Me.TecladoNuméricoToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TecladoNuméricoToolStripMenuItem.Text = "Teclado numérico"
        '
        'TiposDeVentaToolStripMenuItem
        '
        Me.TiposDeVentaToolStripMenuItem.Name = "TiposDeVentaToolStripMenuItem"
        Me.TiposDeVentaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TiposDeVentaToolStripMenuItem.Text = "Tipos de venta"
        '
        'OpcionesCuentaToolStripMenuItem
        '
        Me.OpcionesCuentaToolStripMenuItem.Name = "OpcionesCuentaToolStripMenuItem"
        Me.OpcionesCuentaToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OpcionesCuentaToolStripMenuItem.Text = "Opciones cuenta"
        '
        'OpcionesOrdenarToolStripMenuItem
        '
        Me.OpcionesOrdenarToolStripMenuItem.Name = "OpcionesOrdenarToolStripMenuItem"
        Me.OpcionesOrdenarToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OpcionesOrdenarToolStripMenuItem.Text = "Opciones ordenar"
        '
        'OtrosBotonesToolStripMenuItem
        '
        Me.OtrosBotonesToolStripMenuItem.Name = "OtrosBotonesToolStripMenuItem"
        Me.OtrosBotonesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OtrosBotonesToolStripMenuItem.Text = "Otros botones"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 711)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'frmPdv_BotonesBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 735)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnImp)
        Me.Controls.Add(Me.BtnExp)
        Me.Controls.Add(Me.btn0225)
        Me.Controls.Add(Me.btn0117)
        Me.Controls.Add(Me.fraNota)
        Me.Controls.Add(Me.fraInfo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pic2)
        Me.Controls.Add(Me.pic1)
        Me.Controls.Add(Me.pic0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.fra0)
        Me.Controls.Add(Me.fra1)
        Me.Controls.Add(Me.fra2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_BotonesBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Modificar Botones Base Personalizados"
        Me.fra2.ResumeLayout(False)
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fra1.ResumeLayout(False)
        Me.fra0.ResumeLayout(False)
        CType(Me.pic0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.fraInfo.ResumeLayout(False)
        Me.fraInfo.PerformLayout()
        Me.fraNota.ResumeLayout(False)
        Me.fraNota.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
