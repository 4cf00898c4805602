Partial Class frmPos_SepararNotas
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_SepararNotas))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblEmp = New System.Windows.Forms.Label
        Me.lblCta = New System.Windows.Forms.Label
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnUnaNot = New System.Windows.Forms.Button
        Me.btnAsigNot = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblTot9 = New System.Windows.Forms.Label
        Me.lblTot8 = New System.Windows.Forms.Label
        Me.lblTot7 = New System.Windows.Forms.Label
        Me.lblTot6 = New System.Windows.Forms.Label
        Me.lblTot5 = New System.Windows.Forms.Label
        Me.lblTot4 = New System.Windows.Forms.Label
        Me.lblTot3 = New System.Windows.Forms.Label
        Me.lblTot2 = New System.Windows.Forms.Label
        Me.lblTot1 = New System.Windows.Forms.Label
        Me.DataGrid9 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle9 = New System.Windows.Forms.DataGridTableStyle
        Me.Can9 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom9 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext9 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid8 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle8 = New System.Windows.Forms.DataGridTableStyle
        Me.Can8 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom8 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext8 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid7 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle7 = New System.Windows.Forms.DataGridTableStyle
        Me.Can7 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom7 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext7 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid6 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle6 = New System.Windows.Forms.DataGridTableStyle
        Me.Can6 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom6 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext6 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid5 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle5 = New System.Windows.Forms.DataGridTableStyle
        Me.Can5 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom5 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext5 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid4 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle
        Me.Can4 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom4 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext4 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid3 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.Can3 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom3 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext3 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Can2 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom2 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext2 = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Can = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Nom = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.Ext = New PosPdv.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGrid9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox1.Controls.Add(Me.btn3)
        Me.GroupBox1.Controls.Add(Me.btn2)
        Me.GroupBox1.Controls.Add(Me.btn1)
        Me.GroupBox1.Controls.Add(Me.btn6)
        Me.GroupBox1.Controls.Add(Me.btn5)
        Me.GroupBox1.Controls.Add(Me.btn4)
        Me.GroupBox1.Controls.Add(Me.btn9)
        Me.GroupBox1.Controls.Add(Me.btn8)
        Me.GroupBox1.Controls.Add(Me.btn7)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(990, 99)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(228, 13)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(105, 80)
        Me.btn3.TabIndex = 19
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.SystemColors.Control
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn2.FlatAppearance.BorderSize = 0
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(120, 13)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(105, 80)
        Me.btn2.TabIndex = 18
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(12, 13)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(105, 80)
        Me.btn1.TabIndex = 17
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(552, 13)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(105, 80)
        Me.btn6.TabIndex = 16
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(444, 13)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(105, 80)
        Me.btn5.TabIndex = 15
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn4.FlatAppearance.BorderSize = 0
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(336, 13)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(105, 80)
        Me.btn4.TabIndex = 14
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.SystemColors.Control
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(876, 13)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(105, 80)
        Me.btn9.TabIndex = 13
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(768, 13)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(105, 80)
        Me.btn8.TabIndex = 12
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.SystemColors.Control
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn7.FlatAppearance.BorderSize = 0
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(660, 13)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(105, 80)
        Me.btn7.TabIndex = 11
        Me.btn7.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Controls.Add(Me.PicLogo)
        Me.GroupBox2.Controls.Add(Me.cmbWebColor)
        Me.GroupBox2.Controls.Add(Me.lblTot)
        Me.GroupBox2.Controls.Add(Me.lblEmp)
        Me.GroupBox2.Controls.Add(Me.lblCta)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Controls.Add(Me.btnUnaNot)
        Me.GroupBox2.Controls.Add(Me.btnAsigNot)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 624)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(990, 126)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(120, 99)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'lblTot
        '
        Me.lblTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.ForeColor = System.Drawing.Color.White
        Me.lblTot.Location = New System.Drawing.Point(396, 48)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(143, 31)
        Me.lblTot.TabIndex = 112
        Me.lblTot.Text = "999,999.99"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEmp
        '
        Me.lblEmp.ForeColor = System.Drawing.Color.White
        Me.lblEmp.Location = New System.Drawing.Point(156, 77)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(257, 13)
        Me.lblEmp.TabIndex = 22
        Me.lblEmp.Text = "1071  CARLOS RUIZ"
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCta
        '
        Me.lblCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCta.ForeColor = System.Drawing.Color.White
        Me.lblCta.Location = New System.Drawing.Point(156, 48)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(257, 23)
        Me.lblCta.TabIndex = 21
        Me.lblCta.Text = "Cuenta  000010"
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.Location = New System.Drawing.Point(845, 35)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(124, 65)
        Me.btnSalir.TabIndex = 20
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnUnaNot
        '
        Me.btnUnaNot.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnaNot.BackgroundImage = CType(resources.GetObject("btnUnaNot.BackgroundImage"), System.Drawing.Image)
        Me.btnUnaNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUnaNot.FlatAppearance.BorderSize = 0
        Me.btnUnaNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnaNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnaNot.ForeColor = System.Drawing.Color.White
        Me.btnUnaNot.Location = New System.Drawing.Point(545, 35)
        Me.btnUnaNot.Name = "btnUnaNot"
        Me.btnUnaNot.Size = New System.Drawing.Size(124, 65)
        Me.btnUnaNot.TabIndex = 17
        Me.btnUnaNot.UseVisualStyleBackColor = False
        '
        'btnAsigNot
        '
        Me.btnAsigNot.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsigNot.BackgroundImage = CType(resources.GetObject("btnAsigNot.BackgroundImage"), System.Drawing.Image)
        Me.btnAsigNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsigNot.FlatAppearance.BorderSize = 0
        Me.btnAsigNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsigNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsigNot.ForeColor = System.Drawing.Color.White
        Me.btnAsigNot.Location = New System.Drawing.Point(696, 35)
        Me.btnAsigNot.Name = "btnAsigNot"
        Me.btnAsigNot.Size = New System.Drawing.Size(124, 65)
        Me.btnAsigNot.TabIndex = 14
        Me.btnAsigNot.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox3.Controls.Add(Me.lblTot9)
        Me.GroupBox3.Controls.Add(Me.lblTot8)
        Me.GroupBox3.Controls.Add(Me.lblTot7)
        Me.GroupBox3.Controls.Add(Me.lblTot6)
        Me.GroupBox3.Controls.Add(Me.lblTot5)
        Me.GroupBox3.Controls.Add(Me.lblTot4)
        Me.GroupBox3.Controls.Add(Me.lblTot3)
        Me.GroupBox3.Controls.Add(Me.lblTot2)
        Me.GroupBox3.Controls.Add(Me.lblTot1)
        Me.GroupBox3.Controls.Add(Me.DataGrid9)
        Me.GroupBox3.Controls.Add(Me.DataGrid8)
        Me.GroupBox3.Controls.Add(Me.DataGrid7)
        Me.GroupBox3.Controls.Add(Me.DataGrid6)
        Me.GroupBox3.Controls.Add(Me.DataGrid5)
        Me.GroupBox3.Controls.Add(Me.DataGrid4)
        Me.GroupBox3.Controls.Add(Me.DataGrid3)
        Me.GroupBox3.Controls.Add(Me.DataGrid2)
        Me.GroupBox3.Controls.Add(Me.DataGrid1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 109)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(990, 509)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'lblTot9
        '
        Me.lblTot9.BackColor = System.Drawing.Color.White
        Me.lblTot9.Location = New System.Drawing.Point(892, 267)
        Me.lblTot9.Name = "lblTot9"
        Me.lblTot9.Size = New System.Drawing.Size(68, 14)
        Me.lblTot9.TabIndex = 75
        Me.lblTot9.Text = "999,999.99"
        Me.lblTot9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot8
        '
        Me.lblTot8.BackColor = System.Drawing.Color.White
        Me.lblTot8.Location = New System.Drawing.Point(698, 267)
        Me.lblTot8.Name = "lblTot8"
        Me.lblTot8.Size = New System.Drawing.Size(68, 14)
        Me.lblTot8.TabIndex = 74
        Me.lblTot8.Text = "999,999.99"
        Me.lblTot8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot7
        '
        Me.lblTot7.BackColor = System.Drawing.Color.White
        Me.lblTot7.Location = New System.Drawing.Point(501, 268)
        Me.lblTot7.Name = "lblTot7"
        Me.lblTot7.Size = New System.Drawing.Size(68, 14)
        Me.lblTot7.TabIndex = 73
        Me.lblTot7.Text = "999,999.99"
        Me.lblTot7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot6
        '
        Me.lblTot6.BackColor = System.Drawing.Color.White
        Me.lblTot6.Location = New System.Drawing.Point(306, 266)
        Me.lblTot6.Name = "lblTot6"
        Me.lblTot6.Size = New System.Drawing.Size(68, 14)
        Me.lblTot6.TabIndex = 72
        Me.lblTot6.Text = "999,999.99"
        Me.lblTot6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot5
        '
        Me.lblTot5.BackColor = System.Drawing.Color.White
        Me.lblTot5.Location = New System.Drawing.Point(893, 23)
        Me.lblTot5.Name = "lblTot5"
        Me.lblTot5.Size = New System.Drawing.Size(68, 14)
        Me.lblTot5.TabIndex = 71
        Me.lblTot5.Text = "999,999.99"
        Me.lblTot5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot4
        '
        Me.lblTot4.BackColor = System.Drawing.Color.White
        Me.lblTot4.Location = New System.Drawing.Point(698, 23)
        Me.lblTot4.Name = "lblTot4"
        Me.lblTot4.Size = New System.Drawing.Size(68, 14)
        Me.lblTot4.TabIndex = 70
        Me.lblTot4.Text = "999,999.99"
        Me.lblTot4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot3
        '
        Me.lblTot3.BackColor = System.Drawing.Color.White
        Me.lblTot3.Location = New System.Drawing.Point(502, 23)
        Me.lblTot3.Name = "lblTot3"
        Me.lblTot3.Size = New System.Drawing.Size(68, 14)
        Me.lblTot3.TabIndex = 69
        Me.lblTot3.Text = "999,999.99"
        Me.lblTot3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot2
        '
        Me.lblTot2.BackColor = System.Drawing.Color.White
        Me.lblTot2.Location = New System.Drawing.Point(307, 23)
        Me.lblTot2.Name = "lblTot2"
        Me.lblTot2.Size = New System.Drawing.Size(68, 14)
        Me.lblTot2.TabIndex = 68
        Me.lblTot2.Text = "999,999.99"
        Me.lblTot2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot1
        '
        Me.lblTot1.BackColor = System.Drawing.Color.White
        Me.lblTot1.Location = New System.Drawing.Point(112, 23)
        Me.lblTot1.Name = "lblTot1"
        Me.lblTot1.Size = New System.Drawing.Size(68, 14)
        Me.lblTot1.TabIndex = 67
        Me.lblTot1.Text = "999,999.99"
        Me.lblTot1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataGrid9
        '
        Me.DataGrid9.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid9.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid9.CaptionText = "          Nota   9"
        Me.DataGrid9.DataMember = ""
        Me.DataGrid9.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid9.Location = New System.Drawing.Point(790, 263)
        Me.DataGrid9.Name = "DataGrid9"
        Me.DataGrid9.ReadOnly = True
        Me.DataGrid9.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid9.TabIndex = 66
        Me.DataGrid9.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle9})
        '
        'DataGridTableStyle9
        '
        Me.DataGridTableStyle9.ColumnHeadersVisible = False
        Me.DataGridTableStyle9.DataGrid = Me.DataGrid9
        Me.DataGridTableStyle9.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can9, Me.Nom9, Me.Ext9})
        Me.DataGridTableStyle9.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle9.MappingName = "tabCdx9"
        Me.DataGridTableStyle9.ReadOnly = True
        Me.DataGridTableStyle9.RowHeadersVisible = False
        '
        'Can9
        '
        Me.Can9.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can9.Format = "#0"
        Me.Can9.FormatInfo = Nothing
        Me.Can9.HeaderText = "C"
        Me.Can9.MappingName = "aCan"
        Me.Can9.NullText = ""
        Me.Can9.ReadOnly = True
        Me.Can9.Width = 30
        '
        'Nom9
        '
        Me.Nom9.Format = ""
        Me.Nom9.FormatInfo = Nothing
        Me.Nom9.HeaderText = "   Descripción"
        Me.Nom9.MappingName = "aNomPluC"
        Me.Nom9.NullText = ""
        Me.Nom9.ReadOnly = True
        Me.Nom9.Width = 86
        '
        'Ext9
        '
        Me.Ext9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext9.Format = "##0.00"
        Me.Ext9.FormatInfo = Nothing
        Me.Ext9.HeaderText = "Total  ."
        Me.Ext9.MappingName = "aSub"
        Me.Ext9.NullText = ""
        Me.Ext9.ReadOnly = True
        Me.Ext9.Width = 53
        '
        'DataGrid8
        '
        Me.DataGrid8.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid8.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid8.CaptionText = "          Nota   8"
        Me.DataGrid8.DataMember = ""
        Me.DataGrid8.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid8.Location = New System.Drawing.Point(595, 263)
        Me.DataGrid8.Name = "DataGrid8"
        Me.DataGrid8.ReadOnly = True
        Me.DataGrid8.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid8.TabIndex = 65
        Me.DataGrid8.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle8})
        '
        'DataGridTableStyle8
        '
        Me.DataGridTableStyle8.ColumnHeadersVisible = False
        Me.DataGridTableStyle8.DataGrid = Me.DataGrid8
        Me.DataGridTableStyle8.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can8, Me.Nom8, Me.Ext8})
        Me.DataGridTableStyle8.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle8.MappingName = "tabCdx8"
        Me.DataGridTableStyle8.ReadOnly = True
        Me.DataGridTableStyle8.RowHeadersVisible = False
        '
        'Can8
        '
        Me.Can8.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can8.Format = "#0"
        Me.Can8.FormatInfo = Nothing
        Me.Can8.HeaderText = "C"
        Me.Can8.MappingName = "aCan"
        Me.Can8.NullText = ""
        Me.Can8.ReadOnly = True
        Me.Can8.Width = 30
        '
        'Nom8
        '
        Me.Nom8.Format = ""
        Me.Nom8.FormatInfo = Nothing
        Me.Nom8.HeaderText = "   Descripción"
        Me.Nom8.MappingName = "aNomPluC"
        Me.Nom8.NullText = ""
        Me.Nom8.ReadOnly = True
        Me.Nom8.Width = 86
        '
        'Ext8
        '
        Me.Ext8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext8.Format = "##0.00"
        Me.Ext8.FormatInfo = Nothing
        Me.Ext8.HeaderText = "Total  ."
        Me.Ext8.MappingName = "aSub"
        Me.Ext8.NullText = ""
        Me.Ext8.ReadOnly = True
        Me.Ext8.Width = 53
        '
        'DataGrid7
        '
        Me.DataGrid7.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid7.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid7.CaptionText = "          Nota   7"
        Me.DataGrid7.DataMember = ""
        Me.DataGrid7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid7.Location = New System.Drawing.Point(399, 263)
        Me.DataGrid7.Name = "DataGrid7"
        Me.DataGrid7.ReadOnly = True
        Me.DataGrid7.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid7.TabIndex = 64
        Me.DataGrid7.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle7})
        '
        'DataGridTableStyle7
        '
        Me.DataGridTableStyle7.ColumnHeadersVisible = False
        Me.DataGridTableStyle7.DataGrid = Me.DataGrid7
        Me.DataGridTableStyle7.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can7, Me.Nom7, Me.Ext7})
        Me.DataGridTableStyle7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle7.MappingName = "tabCdx7"
        Me.DataGridTableStyle7.ReadOnly = True
        Me.DataGridTableStyle7.RowHeadersVisible = False
        '
        'Can7
        '
        Me.Can7.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can7.Format = "#0"
        Me.Can7.FormatInfo = Nothing
        Me.Can7.HeaderText = "C"
        Me.Can7.MappingName = "aCan"
        Me.Can7.NullText = ""
        Me.Can7.ReadOnly = True
        Me.Can7.Width = 30
        '
        'Nom7
        '
        Me.Nom7.Format = ""
        Me.Nom7.FormatInfo = Nothing
        Me.Nom7.HeaderText = "   Descripción"
        Me.Nom7.MappingName = "aNomPluC"
        Me.Nom7.NullText = ""
        Me.Nom7.ReadOnly = True
        Me.Nom7.Width = 86
        '
        'Ext7
        '
        Me.Ext7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext7.Format = "##0.00"
        Me.Ext7.FormatInfo = Nothing
        Me.Ext7.HeaderText = "Total  ."
        Me.Ext7.MappingName = "aSub"
        Me.Ext7.NullText = ""
        Me.Ext7.ReadOnly = True
        Me.Ext7.Width = 53
        '
        'DataGrid6
        '
        Me.DataGrid6.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid6.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid6.CaptionText = "          Nota   6"
        Me.DataGrid6.DataMember = ""
        Me.DataGrid6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid6.Location = New System.Drawing.Point(204, 263)
        Me.DataGrid6.Name = "DataGrid6"
        Me.DataGrid6.ReadOnly = True
        Me.DataGrid6.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid6.TabIndex = 63
        Me.DataGrid6.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle6})
        '
        'DataGridTableStyle6
        '
        Me.DataGridTableStyle6.ColumnHeadersVisible = False
        Me.DataGridTableStyle6.DataGrid = Me.DataGrid6
        Me.DataGridTableStyle6.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can6, Me.Nom6, Me.Ext6})
        Me.DataGridTableStyle6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle6.MappingName = "TabCdx6"
        Me.DataGridTableStyle6.ReadOnly = True
        Me.DataGridTableStyle6.RowHeadersVisible = False
        '
        'Can6
        '
        Me.Can6.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can6.Format = "#0"
        Me.Can6.FormatInfo = Nothing
        Me.Can6.HeaderText = "C"
        Me.Can6.MappingName = "aCan"
        Me.Can6.NullText = ""
        Me.Can6.ReadOnly = True
        Me.Can6.Width = 30
        '
        'Nom6
        '
        Me.Nom6.Format = ""
        Me.Nom6.FormatInfo = Nothing
        Me.Nom6.HeaderText = "   Descripción"
        Me.Nom6.MappingName = "aNomPluC"
        Me.Nom6.NullText = ""
        Me.Nom6.ReadOnly = True
        Me.Nom6.Width = 86
        '
        'Ext6
        '
        Me.Ext6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext6.Format = "##0.00"
        Me.Ext6.FormatInfo = Nothing
        Me.Ext6.HeaderText = "Total  ."
        Me.Ext6.MappingName = "aSub"
        Me.Ext6.NullText = ""
        Me.Ext6.ReadOnly = True
        Me.Ext6.Width = 53
        '
        'DataGrid5
        '
        Me.DataGrid5.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid5.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid5.CaptionText = "          Nota   5"
        Me.DataGrid5.DataMember = ""
        Me.DataGrid5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid5.Location = New System.Drawing.Point(790, 19)
        Me.DataGrid5.Name = "DataGrid5"
        Me.DataGrid5.ReadOnly = True
        Me.DataGrid5.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid5.TabIndex = 62
        Me.DataGrid5.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.ColumnHeadersVisible = False
        Me.DataGridTableStyle5.DataGrid = Me.DataGrid5
        Me.DataGridTableStyle5.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can5, Me.Nom5, Me.Ext5})
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle5.MappingName = "tabCdx5"
        Me.DataGridTableStyle5.ReadOnly = True
        Me.DataGridTableStyle5.RowHeadersVisible = False
        '
        'Can5
        '
        Me.Can5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can5.Format = "#0"
        Me.Can5.FormatInfo = Nothing
        Me.Can5.HeaderText = "C"
        Me.Can5.MappingName = "aCan"
        Me.Can5.NullText = ""
        Me.Can5.ReadOnly = True
        Me.Can5.Width = 30
        '
        'Nom5
        '
        Me.Nom5.Format = ""
        Me.Nom5.FormatInfo = Nothing
        Me.Nom5.HeaderText = "   Descripción"
        Me.Nom5.MappingName = "aNomPluC"
        Me.Nom5.NullText = ""
        Me.Nom5.ReadOnly = True
        Me.Nom5.Width = 86
        '
        'Ext5
        '
        Me.Ext5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext5.Format = "##0.00"
        Me.Ext5.FormatInfo = Nothing
        Me.Ext5.HeaderText = "Total  ."
        Me.Ext5.MappingName = "aSub"
        Me.Ext5.NullText = ""
        Me.Ext5.ReadOnly = True
        Me.Ext5.Width = 53
        '
        'DataGrid4
        '
        Me.DataGrid4.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid4.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid4.CaptionText = "          Nota   4"
        Me.DataGrid4.DataMember = ""
        Me.DataGrid4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid4.Location = New System.Drawing.Point(595, 19)
        Me.DataGrid4.Name = "DataGrid4"
        Me.DataGrid4.ReadOnly = True
        Me.DataGrid4.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid4.TabIndex = 61
        Me.DataGrid4.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.ColumnHeadersVisible = False
        Me.DataGridTableStyle4.DataGrid = Me.DataGrid4
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can4, Me.Nom4, Me.Ext4})
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "tabCdx4"
        Me.DataGridTableStyle4.ReadOnly = True
        Me.DataGridTableStyle4.RowHeadersVisible = False
        '
        'Can4
        '
        Me.Can4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can4.Format = "#0"
        Me.Can4.FormatInfo = Nothing
        Me.Can4.HeaderText = "C"
        Me.Can4.MappingName = "aCan"
        Me.Can4.NullText = ""
        Me.Can4.ReadOnly = True
        Me.Can4.Width = 30
        '
        'Nom4
        '
        Me.Nom4.Format = ""
        Me.Nom4.FormatInfo = Nothing
        Me.Nom4.HeaderText = "   Descripción"
        Me.Nom4.MappingName = "aNomPluC"
        Me.Nom4.NullText = ""
        Me.Nom4.ReadOnly = True
        Me.Nom4.Width = 86
        '
        'Ext4
        '
        Me.Ext4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext4.Format = "##0.00"
        Me.Ext4.FormatInfo = Nothing
        Me.Ext4.HeaderText = "Total  ."
        Me.Ext4.MappingName = "aSub"
        Me.Ext4.NullText = ""
        Me.Ext4.ReadOnly = True
        Me.Ext4.Width = 53
        '
        'DataGrid3
        '
        Me.DataGrid3.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid3.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid3.CaptionText = "          Nota   3"
        Me.DataGrid3.DataMember = ""
        Me.DataGrid3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid3.Location = New System.Drawing.Point(399, 19)
        Me.DataGrid3.Name = "DataGrid3"
        Me.DataGrid3.ReadOnly = True
        Me.DataGrid3.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid3.TabIndex = 60
        Me.DataGrid3.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.ColumnHeadersVisible = False
        Me.DataGridTableStyle3.DataGrid = Me.DataGrid3
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can3, Me.Nom3, Me.Ext3})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tabCdx3"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'Can3
        '
        Me.Can3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can3.Format = "#0"
        Me.Can3.FormatInfo = Nothing
        Me.Can3.HeaderText = "C"
        Me.Can3.MappingName = "aCan"
        Me.Can3.NullText = ""
        Me.Can3.ReadOnly = True
        Me.Can3.Width = 30
        '
        'Nom3
        '
        Me.Nom3.Format = ""
        Me.Nom3.FormatInfo = Nothing
        Me.Nom3.HeaderText = "   Descripción"
        Me.Nom3.MappingName = "aNomPluC"
        Me.Nom3.NullText = ""
        Me.Nom3.ReadOnly = True
        Me.Nom3.Width = 86
        '
        'Ext3
        '
        Me.Ext3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext3.Format = "##0.00"
        Me.Ext3.FormatInfo = Nothing
        Me.Ext3.HeaderText = "Total  ."
        Me.Ext3.MappingName = "aSub"
        Me.Ext3.NullText = ""
        Me.Ext3.ReadOnly = True
        Me.Ext3.Width = 53
        '
        'DataGrid2
        '
        Me.DataGrid2.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid2.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid2.CaptionText = "          Nota   2"
        Me.DataGrid2.DataMember = ""
        Me.DataGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid2.Location = New System.Drawing.Point(204, 19)
        Me.DataGrid2.Name = "DataGrid2"
        Me.DataGrid2.ReadOnly = True
        Me.DataGrid2.Size = New System.Drawing.Size(190, 238)
        Me.DataGrid2.TabIndex = 59
        Me.DataGrid2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.ColumnHeadersVisible = False
        Me.DataGridTableStyle2.DataGrid = Me.DataGrid2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can2, Me.Nom2, Me.Ext2})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Can2
        '
        Me.Can2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can2.Format = "#0"
        Me.Can2.FormatInfo = Nothing
        Me.Can2.HeaderText = "C"
        Me.Can2.MappingName = "aCan"
        Me.Can2.NullText = ""
        Me.Can2.ReadOnly = True
        Me.Can2.Width = 30
        '
        'Nom2
        '
        Me.Nom2.Format = ""
        Me.Nom2.FormatInfo = Nothing
        Me.Nom2.HeaderText = "   Descripción"
        Me.Nom2.MappingName = "aNomPluC"
        Me.Nom2.NullText = ""
        Me.Nom2.ReadOnly = True
        Me.Nom2.Width = 86
        '
        'Ext2
        '
        Me.Ext2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext2.Format = "##0.00"
        Me.Ext2.FormatInfo = Nothing
        Me.Ext2.HeaderText = "Total  ."
        Me.Ext2.MappingName = "aSub"
        Me.Ext2.NullText = ""
        Me.Ext2.ReadOnly = True
        Me.Ext2.Width = 53
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid1.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid1.CaptionText = "          Nota   1"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(9, 19)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.Size = New System.Drawing.Size(190, 482)
        Me.DataGrid1.TabIndex = 58
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.ColumnHeadersVisible = False
        Me.DataGridTableStyle1.DataGrid = Me.DataGrid1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can, Me.Nom, Me.Ext})
        Me.DataGridTableStyle1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "TabCdx1"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Can
        '
        Me.Can.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can.Format = "#0"
        Me.Can.FormatInfo = Nothing
        Me.Can.HeaderText = "C"
        Me.Can.MappingName = "aCan"
        Me.Can.NullText = ""
        Me.Can.ReadOnly = True
        Me.Can.Width = 30
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "   Descripción"
        Me.Nom.MappingName = "aNomPluC"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 86
        '
        'Ext
        '
        Me.Ext.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ext.Format = "#0.00"
        Me.Ext.FormatInfo = Nothing
        Me.Ext.HeaderText = "Total  ."
        Me.Ext.MappingName = "aSub"
        Me.Ext.NullText = ""
        Me.Ext.ReadOnly = True
        Me.Ext.Width = 53
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 98)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_SepararNotas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_SepararNotas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DataGrid9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ' Controls this designer creates and no piece declared.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnUnaNot As System.Windows.Forms.Button
    Friend WithEvents btnAsigNot As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot9 As System.Windows.Forms.Label
    Friend WithEvents lblTot8 As System.Windows.Forms.Label
    Friend WithEvents lblTot7 As System.Windows.Forms.Label
    Friend WithEvents lblTot6 As System.Windows.Forms.Label
    Friend WithEvents lblTot5 As System.Windows.Forms.Label
    Friend WithEvents lblTot4 As System.Windows.Forms.Label
    Friend WithEvents lblTot3 As System.Windows.Forms.Label
    Friend WithEvents lblTot2 As System.Windows.Forms.Label
    Friend WithEvents lblTot1 As System.Windows.Forms.Label
    Friend WithEvents DataGrid9 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle9 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can9 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom9 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext9 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid8 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle8 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can8 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom8 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext8 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid7 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle7 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can7 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom7 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext7 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid6 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle6 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can6 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom6 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext6 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid5 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle5 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can5 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom5 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext5 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid4 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can4 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom4 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext4 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can3 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom3 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext3 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can2 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom2 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext2 As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As PosPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
