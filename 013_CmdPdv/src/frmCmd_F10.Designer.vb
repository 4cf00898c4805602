Partial Class frmCmd_F10
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCmd_F10))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRealFontSize = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NudPage = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NudRefresh = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.NudFont = New System.Windows.Forms.NumericUpDown
        Me.DataGridView8 = New System.Windows.Forms.DataGridView
        Me.DataGridView7 = New System.Windows.Forms.DataGridView
        Me.DataGridView6 = New System.Windows.Forms.DataGridView
        Me.DataGridView5 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView10 = New System.Windows.Forms.DataGridView
        Me.DataGridView9 = New System.Windows.Forms.DataGridView
        Me.DataGrid11 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle11 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGrid12 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle12 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnDow = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.LblImp = New System.Windows.Forms.Label
        Me.btnPag = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.btn10 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer0 = New System.Windows.Forms.Timer(Me.components)
        Me.bw1 = New System.ComponentModel.BackgroundWorker
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Cuenta = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Pos = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Hora = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Cant = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des1 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can1 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des6 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can5 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.aDes4 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.aCan4 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.aDes3 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.aCan3 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des2 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can2 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NudPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.DataGridView8)
        Me.GroupBox2.Controls.Add(Me.DataGridView7)
        Me.GroupBox2.Controls.Add(Me.DataGridView6)
        Me.GroupBox2.Controls.Add(Me.DataGridView5)
        Me.GroupBox2.Controls.Add(Me.DataGridView4)
        Me.GroupBox2.Controls.Add(Me.DataGridView3)
        Me.GroupBox2.Controls.Add(Me.DataGridView2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.DataGridView10)
        Me.GroupBox2.Controls.Add(Me.DataGridView9)
        Me.GroupBox2.Controls.Add(Me.DataGrid11)
        Me.GroupBox2.Controls.Add(Me.DataGrid12)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(999, 650)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRealFontSize)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.NudPage)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.NudRefresh)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.NudFont)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 242)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 167)
        Me.GroupBox1.TabIndex = 118
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'lblRealFontSize
        '
        Me.lblRealFontSize.Location = New System.Drawing.Point(18, 11)
        Me.lblRealFontSize.Name = "lblRealFontSize"
        Me.lblRealFontSize.Size = New System.Drawing.Size(247, 13)
        Me.lblRealFontSize.TabIndex = 118
        Me.lblRealFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Retorno a pagina inicial"
        '
        'NudPage
        '
        Me.NudPage.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudPage.Location = New System.Drawing.Point(205, 109)
        Me.NudPage.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NudPage.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NudPage.Name = "NudPage"
        Me.NudPage.ReadOnly = True
        Me.NudPage.Size = New System.Drawing.Size(60, 30)
        Me.NudPage.TabIndex = 4
        Me.NudPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudPage.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(185, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Tiempo de actualizacion"
        '
        'NudRefresh
        '
        Me.NudRefresh.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudRefresh.Location = New System.Drawing.Point(205, 68)
        Me.NudRefresh.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NudRefresh.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NudRefresh.Name = "NudRefresh"
        Me.NudRefresh.ReadOnly = True
        Me.NudRefresh.Size = New System.Drawing.Size(60, 30)
        Me.NudRefresh.TabIndex = 2
        Me.NudRefresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudRefresh.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tamaño de letra"
        '
        'NudFont
        '
        Me.NudFont.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudFont.Location = New System.Drawing.Point(205, 27)
        Me.NudFont.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.NudFont.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NudFont.Name = "NudFont"
        Me.NudFont.ReadOnly = True
        Me.NudFont.Size = New System.Drawing.Size(60, 30)
        Me.NudFont.TabIndex = 0
        Me.NudFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudFont.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'DataGridView8
        '
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Location = New System.Drawing.Point(400, 331)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView8.TabIndex = 91
        '
        'DataGridView7
        '
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Location = New System.Drawing.Point(203, 331)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView7.TabIndex = 90
        '
        'DataGridView6
        '
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Location = New System.Drawing.Point(6, 331)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView6.TabIndex = 89
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(794, 11)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView5.TabIndex = 88
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(597, 11)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView4.TabIndex = 87
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(400, 11)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView3.TabIndex = 86
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(203, 11)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView2.TabIndex = 85
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(10, 294)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(190, 30)
        Me.Button1.TabIndex = 60
        Me.Button1.Text = " "
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.White
        Me.Button10.Location = New System.Drawing.Point(798, 614)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(190, 30)
        Me.Button10.TabIndex = 80
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.White
        Me.Button9.Location = New System.Drawing.Point(601, 614)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(190, 30)
        Me.Button9.TabIndex = 78
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(404, 614)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(190, 30)
        Me.Button8.TabIndex = 76
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(207, 614)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(190, 30)
        Me.Button7.TabIndex = 74
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(10, 614)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(190, 30)
        Me.Button6.TabIndex = 72
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(798, 294)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(190, 30)
        Me.Button5.TabIndex = 70
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(601, 294)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(190, 30)
        Me.Button4.TabIndex = 68
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(404, 294)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(190, 30)
        Me.Button3.TabIndex = 66
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(207, 294)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(190, 30)
        Me.Button2.TabIndex = 64
        Me.Button2.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 11)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView1.TabIndex = 84
        '
        'DataGridView10
        '
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Location = New System.Drawing.Point(794, 331)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView10.TabIndex = 93
        '
        'DataGridView9
        '
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView9.Location = New System.Drawing.Point(597, 331)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.Size = New System.Drawing.Size(198, 283)
        Me.DataGridView9.TabIndex = 92
        '
        'DataGrid11
        '
        Me.DataGrid11.CaptionVisible = False
        Me.DataGrid11.DataMember = ""
        Me.DataGrid11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid11.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid11.Location = New System.Drawing.Point(597, 331)
        Me.DataGrid11.Name = "DataGrid11"
        Me.DataGrid11.ReadOnly = True
        Me.DataGrid11.Size = New System.Drawing.Size(198, 283)
        Me.DataGrid11.TabIndex = 82
        Me.DataGrid11.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle11})
        Me.DataGrid11.Visible = False
        '
        'DataGridTableStyle11
        '
        Me.DataGridTableStyle11.AllowSorting = False
        Me.DataGridTableStyle11.DataGrid = Me.DataGrid11
        Me.DataGridTableStyle11.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Pos, Me.Hora})
        Me.DataGridTableStyle11.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle11.MappingName = "tabCtas"
        Me.DataGridTableStyle11.ReadOnly = True
        Me.DataGridTableStyle11.RowHeadersVisible = False
        '
        'DataGrid12
        '
        Me.DataGrid12.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid12.CaptionVisible = False
        Me.DataGrid12.DataMember = ""
        Me.DataGrid12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid12.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid12.Location = New System.Drawing.Point(794, 331)
        Me.DataGrid12.Name = "DataGrid12"
        Me.DataGrid12.ReadOnly = True
        Me.DataGrid12.Size = New System.Drawing.Size(198, 283)
        Me.DataGrid12.TabIndex = 83
        Me.DataGrid12.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle12})
        Me.DataGrid12.Visible = False
        '
        'DataGridTableStyle12
        '
        Me.DataGridTableStyle12.AllowSorting = False
        Me.DataGridTableStyle12.DataGrid = Me.DataGrid12
        Me.DataGridTableStyle12.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cant, Me.Desc})
        Me.DataGridTableStyle12.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle12.MappingName = "tabNot"
        Me.DataGridTableStyle12.ReadOnly = True
        Me.DataGridTableStyle12.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnConsultar)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.btnDow)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        Me.GroupBox3.Controls.Add(Me.LblImp)
        Me.GroupBox3.Controls.Add(Me.btnPag)
        Me.GroupBox3.Controls.Add(Me.btnBorrar)
        Me.GroupBox3.Controls.Add(Me.btn10)
        Me.GroupBox3.Controls.Add(Me.btn3)
        Me.GroupBox3.Controls.Add(Me.btnSalir)
        Me.GroupBox3.Controls.Add(Me.btn2)
        Me.GroupBox3.Controls.Add(Me.btn1)
        Me.GroupBox3.Controls.Add(Me.btn7)
        Me.GroupBox3.Controls.Add(Me.btn6)
        Me.GroupBox3.Controls.Add(Me.btn8)
        Me.GroupBox3.Controls.Add(Me.btn5)
        Me.GroupBox3.Controls.Add(Me.btn9)
        Me.GroupBox3.Controls.Add(Me.btn4)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 651)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(999, 74)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsultar.BackgroundImage = CType(resources.GetObject("btnConsultar.BackgroundImage"), System.Drawing.Image)
        Me.btnConsultar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConsultar.FlatAppearance.BorderSize = 0
        Me.btnConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsultar.Font = New System.Drawing.Font("Roboto", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultar.ForeColor = System.Drawing.Color.White
        Me.btnConsultar.Location = New System.Drawing.Point(830, 12)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(55, 55)
        Me.btnConsultar.TabIndex = 114
        Me.btnConsultar.Text = "Consulta"
        Me.btnConsultar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(952, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 22)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "25"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDow
        '
        Me.btnDow.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnDow.BackgroundImage = CType(resources.GetObject("btnDow.BackgroundImage"), System.Drawing.Image)
        Me.btnDow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDow.FlatAppearance.BorderSize = 0
        Me.btnDow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDow.Font = New System.Drawing.Font("Roboto", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDow.ForeColor = System.Drawing.Color.White
        Me.btnDow.Location = New System.Drawing.Point(662, 12)
        Me.btnDow.Name = "btnDow"
        Me.btnDow.Size = New System.Drawing.Size(40, 55)
        Me.btnDow.TabIndex = 115
        Me.btnDow.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.FlatAppearance.BorderSize = 0
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Roboto", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.White
        Me.btnUp.Location = New System.Drawing.Point(616, 12)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(40, 55)
        Me.btnUp.TabIndex = 116
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'LblImp
        '
        Me.LblImp.BackColor = System.Drawing.SystemColors.Control
        Me.LblImp.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImp.ForeColor = System.Drawing.Color.Black
        Me.LblImp.Location = New System.Drawing.Point(952, 45)
        Me.LblImp.Name = "LblImp"
        Me.LblImp.Size = New System.Drawing.Size(40, 22)
        Me.LblImp.TabIndex = 58
        Me.LblImp.Text = "008"
        Me.LblImp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPag
        '
        Me.btnPag.BackColor = System.Drawing.SystemColors.Control
        Me.btnPag.BackgroundImage = CType(resources.GetObject("btnPag.BackgroundImage"), System.Drawing.Image)
        Me.btnPag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPag.FlatAppearance.BorderSize = 0
        Me.btnPag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPag.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPag.ForeColor = System.Drawing.Color.White
        Me.btnPag.Location = New System.Drawing.Point(708, 12)
        Me.btnPag.Name = "btnPag"
        Me.btnPag.Size = New System.Drawing.Size(55, 55)
        Me.btnPag.TabIndex = 117
        Me.btnPag.Text = "Pag 1"
        Me.btnPag.UseVisualStyleBackColor = False
        '
        'btnBorrar
        '
        Me.btnBorrar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBorrar.BackgroundImage = CType(resources.GetObject("btnBorrar.BackgroundImage"), System.Drawing.Image)
        Me.btnBorrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorrar.FlatAppearance.BorderSize = 0
        Me.btnBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrar.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(769, 12)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(55, 55)
        Me.btnBorrar.TabIndex = 22
        Me.btnBorrar.Text = "Borrar"
        Me.btnBorrar.UseVisualStyleBackColor = False
        '
        'btn10
        '
        Me.btn10.BackColor = System.Drawing.SystemColors.Control
        Me.btn10.BackgroundImage = CType(resources.GetObject("btn10.BackgroundImage"), System.Drawing.Image)
        Me.btn10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn10.FlatAppearance.BorderSize = 0
        Me.btn10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn10.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn10.Location = New System.Drawing.Point(546, 12)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(55, 55)
        Me.btn10.TabIndex = 20
        Me.btn10.Text = "10"
        Me.btn10.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(126, 12)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(55, 55)
        Me.btn3.TabIndex = 19
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.Location = New System.Drawing.Point(891, 12)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(55, 55)
        Me.btnSalir.TabIndex = 21
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.SystemColors.Control
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn2.FlatAppearance.BorderSize = 0
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(66, 12)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(55, 55)
        Me.btn2.TabIndex = 18
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(6, 12)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(55, 55)
        Me.btn1.TabIndex = 17
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.SystemColors.Control
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn7.FlatAppearance.BorderSize = 0
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(366, 12)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(55, 55)
        Me.btn7.TabIndex = 11
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(306, 12)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(55, 55)
        Me.btn6.TabIndex = 16
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(426, 12)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(55, 55)
        Me.btn8.TabIndex = 12
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(246, 12)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(55, 55)
        Me.btn5.TabIndex = 15
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.SystemColors.Control
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(486, 12)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(55, 55)
        Me.btn9.TabIndex = 13
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn4.FlatAppearance.BorderSize = 0
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(186, 12)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(55, 55)
        Me.btn4.TabIndex = 14
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(8, 722)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(155, 11)
        Me.lblVersion.TabIndex = 57
        Me.lblVersion.Text = "Versión  1.5.0.10501  06/01/2016  "
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer0
        '
        Me.Timer0.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Cuenta
        '
        Me.Cuenta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 75
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Ps"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.Width = 35
        '
        'Hora
        '
        Me.Hora.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Hora.Format = ""
        Me.Hora.FormatInfo = Nothing
        Me.Hora.HeaderText = "Hora"
        Me.Hora.MappingName = "aHor"
        Me.Hora.NullText = ""
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 83
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cant.Format = ""
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "C"
        Me.Cant.MappingName = "aCan2"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 27
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "     Descripción"
        Me.Desc.MappingName = "aNomL"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 167
        '
        'Des1
        '
        Me.Des1.Format = ""
        Me.Des1.FormatInfo = Nothing
        Me.Des1.MappingName = "aNomL"
        Me.Des1.NullText = ""
        Me.Des1.ReadOnly = True
        Me.Des1.Width = 167
        '
        'Can1
        '
        Me.Can1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can1.Format = ""
        Me.Can1.FormatInfo = Nothing
        Me.Can1.MappingName = "aCan2"
        Me.Can1.NullText = ""
        Me.Can1.ReadOnly = True
        Me.Can1.Width = 27
        '
        'Des6
        '
        Me.Des6.Format = ""
        Me.Des6.FormatInfo = Nothing
        Me.Des6.MappingName = "aNomL"
        Me.Des6.NullText = ""
        Me.Des6.ReadOnly = True
        Me.Des6.Width = 167
        '
        'Can5
        '
        Me.Can5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can5.Format = ""
        Me.Can5.FormatInfo = Nothing
        Me.Can5.MappingName = "aCan2"
        Me.Can5.NullText = ""
        Me.Can5.ReadOnly = True
        Me.Can5.Width = 27
        '
        'aDes4
        '
        Me.aDes4.Format = ""
        Me.aDes4.FormatInfo = Nothing
        Me.aDes4.MappingName = "aNomL"
        Me.aDes4.NullText = ""
        Me.aDes4.ReadOnly = True
        Me.aDes4.Width = 167
        '
        'aCan4
        '
        Me.aCan4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.aCan4.Format = ""
        Me.aCan4.FormatInfo = Nothing
        Me.aCan4.MappingName = "aCan2"
        Me.aCan4.NullText = ""
        Me.aCan4.ReadOnly = True
        Me.aCan4.Width = 27
        '
        'aDes3
        '
        Me.aDes3.Format = ""
        Me.aDes3.FormatInfo = Nothing
        Me.aDes3.MappingName = "aNomL"
        Me.aDes3.NullText = ""
        Me.aDes3.ReadOnly = True
        Me.aDes3.Width = 167
        '
        'aCan3
        '
        Me.aCan3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.aCan3.Format = ""
        Me.aCan3.FormatInfo = Nothing
        Me.aCan3.MappingName = "aCan2"
        Me.aCan3.NullText = ""
        Me.aCan3.ReadOnly = True
        Me.aCan3.Width = 27
        '
        'Des2
        '
        Me.Des2.Format = ""
        Me.Des2.FormatInfo = Nothing
        Me.Des2.MappingName = "aNomL"
        Me.Des2.NullText = ""
        Me.Des2.ReadOnly = True
        Me.Des2.Width = 167
        '
        'Can2
        '
        Me.Can2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can2.Format = ""
        Me.Can2.FormatInfo = Nothing
        Me.Can2.MappingName = "aCan2"
        Me.Can2.NullText = ""
        Me.Can2.ReadOnly = True
        Me.Can2.Width = 27
        '
        'frmCmd_F10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1008, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmCmd_F10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NudPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
