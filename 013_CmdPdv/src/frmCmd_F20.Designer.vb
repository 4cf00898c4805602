' InitializeComponent of frmCmd_F20: its designer file held only the control declarations (kept in frmCmd_F20.vb);
' this lays the declared controls out on the 1024x768 design the form resizes from, as frmCmd_F10's designer does.
Partial Class frmCmd_F20
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRealFontSize = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.DataGridView5 = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.DataGrid11 = New System.Windows.Forms.DataGrid
        Me.DataGrid12 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle6 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTableStyle7 = New System.Windows.Forms.DataGridTableStyle
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.set1 = New System.Windows.Forms.Button
        Me.ChkTab1 = New System.Windows.Forms.CheckBox
        Me.set2 = New System.Windows.Forms.Button
        Me.ChkTab2 = New System.Windows.Forms.CheckBox
        Me.set3 = New System.Windows.Forms.Button
        Me.ChkTab3 = New System.Windows.Forms.CheckBox
        Me.set4 = New System.Windows.Forms.Button
        Me.ChkTab4 = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDow = New System.Windows.Forms.Button
        Me.btnPag = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer0 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.bw1 = New System.ComponentModel.BackgroundWorker
        Me.Cta = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Pos = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Hora = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.DataGridView2)
        Me.GroupBox2.Controls.Add(Me.DataGridView3)
        Me.GroupBox2.Controls.Add(Me.DataGridView4)
        Me.GroupBox2.Controls.Add(Me.DataGridView5)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.Button14)
        Me.GroupBox2.Controls.Add(Me.Button15)
        Me.GroupBox2.Controls.Add(Me.Button16)
        Me.GroupBox2.Controls.Add(Me.Button17)
        Me.GroupBox2.Controls.Add(Me.Button18)
        Me.GroupBox2.Controls.Add(Me.Button19)
        Me.GroupBox2.Controls.Add(Me.Button20)
        Me.GroupBox2.Controls.Add(Me.DataGrid11)
        Me.GroupBox2.Controls.Add(Me.DataGrid12)
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox2.Size = New System.Drawing.Size(999, 650)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Name = "GroupBox2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btn1)
        Me.GroupBox3.Controls.Add(Me.btn2)
        Me.GroupBox3.Controls.Add(Me.btn3)
        Me.GroupBox3.Controls.Add(Me.btn4)
        Me.GroupBox3.Controls.Add(Me.btn5)
        Me.GroupBox3.Controls.Add(Me.set1)
        Me.GroupBox3.Controls.Add(Me.ChkTab1)
        Me.GroupBox3.Controls.Add(Me.set2)
        Me.GroupBox3.Controls.Add(Me.ChkTab2)
        Me.GroupBox3.Controls.Add(Me.set3)
        Me.GroupBox3.Controls.Add(Me.ChkTab3)
        Me.GroupBox3.Controls.Add(Me.set4)
        Me.GroupBox3.Controls.Add(Me.ChkTab4)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        Me.GroupBox3.Controls.Add(Me.btnDow)
        Me.GroupBox3.Controls.Add(Me.btnPag)
        Me.GroupBox3.Controls.Add(Me.btnBorrar)
        Me.GroupBox3.Controls.Add(Me.btnConsultar)
        Me.GroupBox3.Controls.Add(Me.btnSalir)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 651)
        Me.GroupBox3.Size = New System.Drawing.Size(999, 74)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Name = "GroupBox3"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRealFontSize)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 242)
        Me.GroupBox1.Size = New System.Drawing.Size(279, 90)
        Me.GroupBox1.TabIndex = 118
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        Me.GroupBox1.Name = "GroupBox1"
        '
        'lblRealFontSize
        '
        Me.lblRealFontSize.Location = New System.Drawing.Point(18, 11)
        Me.lblRealFontSize.Size = New System.Drawing.Size(247, 13)
        Me.lblRealFontSize.TabIndex = 118
        Me.lblRealFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRealFontSize.Name = "lblRealFontSize"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 32)
        Me.Label3.Size = New System.Drawing.Size(127, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tamaño de letra"
        Me.Label3.Name = "Label3"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(205, 27)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 30)
        Me.NumericUpDown1.TabIndex = 0
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 11)
        Me.DataGridView1.Size = New System.Drawing.Size(199, 463)
        Me.DataGridView1.TabIndex = 84
        Me.DataGridView1.Name = "DataGridView1"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(204, 11)
        Me.DataGridView2.Size = New System.Drawing.Size(199, 463)
        Me.DataGridView2.TabIndex = 85
        Me.DataGridView2.Name = "DataGridView2"
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(402, 11)
        Me.DataGridView3.Size = New System.Drawing.Size(199, 463)
        Me.DataGridView3.TabIndex = 86
        Me.DataGridView3.Name = "DataGridView3"
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(600, 11)
        Me.DataGridView4.Size = New System.Drawing.Size(199, 463)
        Me.DataGridView4.TabIndex = 87
        Me.DataGridView4.Name = "DataGridView4"
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(798, 11)
        Me.DataGridView5.Size = New System.Drawing.Size(199, 463)
        Me.DataGridView5.TabIndex = 88
        Me.DataGridView5.Name = "DataGridView5"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(10, 478)
        Me.Button1.Size = New System.Drawing.Size(191, 30)
        Me.Button1.TabIndex = 60
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Name = "Button1"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(208, 478)
        Me.Button2.Size = New System.Drawing.Size(191, 30)
        Me.Button2.TabIndex = 61
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Name = "Button2"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(406, 478)
        Me.Button3.Size = New System.Drawing.Size(191, 30)
        Me.Button3.TabIndex = 62
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Name = "Button3"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(604, 478)
        Me.Button4.Size = New System.Drawing.Size(191, 30)
        Me.Button4.TabIndex = 63
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Name = "Button4"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(802, 478)
        Me.Button5.Size = New System.Drawing.Size(191, 30)
        Me.Button5.TabIndex = 64
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Name = "Button5"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(10, 512)
        Me.Button6.Size = New System.Drawing.Size(191, 30)
        Me.Button6.TabIndex = 65
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Name = "Button6"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(208, 512)
        Me.Button7.Size = New System.Drawing.Size(191, 30)
        Me.Button7.TabIndex = 66
        Me.Button7.UseVisualStyleBackColor = False
        Me.Button7.Name = "Button7"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(406, 512)
        Me.Button8.Size = New System.Drawing.Size(191, 30)
        Me.Button8.TabIndex = 67
        Me.Button8.UseVisualStyleBackColor = False
        Me.Button8.Name = "Button8"
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.White
        Me.Button9.Location = New System.Drawing.Point(604, 512)
        Me.Button9.Size = New System.Drawing.Size(191, 30)
        Me.Button9.TabIndex = 68
        Me.Button9.UseVisualStyleBackColor = False
        Me.Button9.Name = "Button9"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.White
        Me.Button10.Location = New System.Drawing.Point(802, 512)
        Me.Button10.Size = New System.Drawing.Size(191, 30)
        Me.Button10.TabIndex = 69
        Me.Button10.UseVisualStyleBackColor = False
        Me.Button10.Name = "Button10"
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.White
        Me.Button11.Location = New System.Drawing.Point(10, 546)
        Me.Button11.Size = New System.Drawing.Size(191, 30)
        Me.Button11.TabIndex = 70
        Me.Button11.UseVisualStyleBackColor = False
        Me.Button11.Name = "Button11"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.SystemColors.Control
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.White
        Me.Button12.Location = New System.Drawing.Point(208, 546)
        Me.Button12.Size = New System.Drawing.Size(191, 30)
        Me.Button12.TabIndex = 71
        Me.Button12.UseVisualStyleBackColor = False
        Me.Button12.Name = "Button12"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.White
        Me.Button13.Location = New System.Drawing.Point(406, 546)
        Me.Button13.Size = New System.Drawing.Size(191, 30)
        Me.Button13.TabIndex = 72
        Me.Button13.UseVisualStyleBackColor = False
        Me.Button13.Name = "Button13"
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.SystemColors.Control
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.White
        Me.Button14.Location = New System.Drawing.Point(604, 546)
        Me.Button14.Size = New System.Drawing.Size(191, 30)
        Me.Button14.TabIndex = 73
        Me.Button14.UseVisualStyleBackColor = False
        Me.Button14.Name = "Button14"
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.SystemColors.Control
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.White
        Me.Button15.Location = New System.Drawing.Point(802, 546)
        Me.Button15.Size = New System.Drawing.Size(191, 30)
        Me.Button15.TabIndex = 74
        Me.Button15.UseVisualStyleBackColor = False
        Me.Button15.Name = "Button15"
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.SystemColors.Control
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.White
        Me.Button16.Location = New System.Drawing.Point(10, 580)
        Me.Button16.Size = New System.Drawing.Size(191, 30)
        Me.Button16.TabIndex = 75
        Me.Button16.UseVisualStyleBackColor = False
        Me.Button16.Name = "Button16"
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.SystemColors.Control
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.White
        Me.Button17.Location = New System.Drawing.Point(208, 580)
        Me.Button17.Size = New System.Drawing.Size(191, 30)
        Me.Button17.TabIndex = 76
        Me.Button17.UseVisualStyleBackColor = False
        Me.Button17.Name = "Button17"
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.SystemColors.Control
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.White
        Me.Button18.Location = New System.Drawing.Point(406, 580)
        Me.Button18.Size = New System.Drawing.Size(191, 30)
        Me.Button18.TabIndex = 77
        Me.Button18.UseVisualStyleBackColor = False
        Me.Button18.Name = "Button18"
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.SystemColors.Control
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.White
        Me.Button19.Location = New System.Drawing.Point(604, 580)
        Me.Button19.Size = New System.Drawing.Size(191, 30)
        Me.Button19.TabIndex = 78
        Me.Button19.UseVisualStyleBackColor = False
        Me.Button19.Name = "Button19"
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.SystemColors.Control
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.White
        Me.Button20.Location = New System.Drawing.Point(802, 580)
        Me.Button20.Size = New System.Drawing.Size(191, 30)
        Me.Button20.TabIndex = 79
        Me.Button20.UseVisualStyleBackColor = False
        Me.Button20.Name = "Button20"
        '
        'DataGrid11
        '
        Me.DataGrid11.CaptionVisible = False
        Me.DataGrid11.DataMember = ""
        Me.DataGrid11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid11.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid11.Location = New System.Drawing.Point(600, 11)
        Me.DataGrid11.ReadOnly = True
        Me.DataGrid11.Size = New System.Drawing.Size(199, 463)
        Me.DataGrid11.TabIndex = 82
        Me.DataGrid11.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle6})
        Me.DataGrid11.Visible = False
        Me.DataGrid11.Name = "DataGrid11"
        '
        'DataGrid12
        '
        Me.DataGrid12.CaptionVisible = False
        Me.DataGrid12.DataMember = ""
        Me.DataGrid12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid12.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid12.Location = New System.Drawing.Point(798, 11)
        Me.DataGrid12.ReadOnly = True
        Me.DataGrid12.Size = New System.Drawing.Size(199, 463)
        Me.DataGrid12.TabIndex = 83
        Me.DataGrid12.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle7})
        Me.DataGrid12.Visible = False
        Me.DataGrid12.Name = "DataGrid12"
        '
        'DataGridTableStyle6
        '
        Me.DataGridTableStyle6.AllowSorting = False
        Me.DataGridTableStyle6.DataGrid = Me.DataGrid11
        Me.DataGridTableStyle6.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Pos, Me.Hora})
        Me.DataGridTableStyle6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle6.MappingName = "tabCtas"
        Me.DataGridTableStyle6.ReadOnly = True
        Me.DataGridTableStyle6.RowHeadersVisible = False
        '
        'DataGridTableStyle7
        '
        Me.DataGridTableStyle7.AllowSorting = False
        Me.DataGridTableStyle7.DataGrid = Me.DataGrid12
        Me.DataGridTableStyle7.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can, Me.Des})
        Me.DataGridTableStyle7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle7.MappingName = "tabNot"
        Me.DataGridTableStyle7.ReadOnly = True
        Me.DataGridTableStyle7.RowHeadersVisible = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(6, 12)
        Me.btn1.Size = New System.Drawing.Size(55, 55)
        Me.btn1.TabIndex = 11
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        Me.btn1.Name = "btn1"
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.SystemColors.Control
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(66, 12)
        Me.btn2.Size = New System.Drawing.Size(55, 55)
        Me.btn2.TabIndex = 12
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = False
        Me.btn2.Name = "btn2"
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(126, 12)
        Me.btn3.Size = New System.Drawing.Size(55, 55)
        Me.btn3.TabIndex = 13
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = False
        Me.btn3.Name = "btn3"
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(186, 12)
        Me.btn4.Size = New System.Drawing.Size(55, 55)
        Me.btn4.TabIndex = 14
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        Me.btn4.Name = "btn4"
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(246, 12)
        Me.btn5.Size = New System.Drawing.Size(55, 55)
        Me.btn5.TabIndex = 15
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = False
        Me.btn5.Name = "btn5"
        '
        'set1
        '
        Me.set1.BackColor = System.Drawing.SystemColors.Control
        Me.set1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.set1.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set1.ForeColor = System.Drawing.Color.White
        Me.set1.Location = New System.Drawing.Point(306, 12)
        Me.set1.Size = New System.Drawing.Size(55, 38)
        Me.set1.TabIndex = 30
        Me.set1.Text = "1"
        Me.set1.UseVisualStyleBackColor = False
        Me.set1.Name = "set1"
        '
        'ChkTab1
        '
        Me.ChkTab1.AutoCheck = False
        Me.ChkTab1.Location = New System.Drawing.Point(326, 52)
        Me.ChkTab1.Size = New System.Drawing.Size(16, 16)
        Me.ChkTab1.TabIndex = 40
        Me.ChkTab1.UseVisualStyleBackColor = True
        Me.ChkTab1.Name = "ChkTab1"
        '
        'set2
        '
        Me.set2.BackColor = System.Drawing.SystemColors.Control
        Me.set2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.set2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set2.ForeColor = System.Drawing.Color.White
        Me.set2.Location = New System.Drawing.Point(366, 12)
        Me.set2.Size = New System.Drawing.Size(55, 38)
        Me.set2.TabIndex = 31
        Me.set2.Text = "2"
        Me.set2.UseVisualStyleBackColor = False
        Me.set2.Name = "set2"
        '
        'ChkTab2
        '
        Me.ChkTab2.AutoCheck = False
        Me.ChkTab2.Location = New System.Drawing.Point(386, 52)
        Me.ChkTab2.Size = New System.Drawing.Size(16, 16)
        Me.ChkTab2.TabIndex = 41
        Me.ChkTab2.UseVisualStyleBackColor = True
        Me.ChkTab2.Name = "ChkTab2"
        '
        'set3
        '
        Me.set3.BackColor = System.Drawing.SystemColors.Control
        Me.set3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.set3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set3.ForeColor = System.Drawing.Color.White
        Me.set3.Location = New System.Drawing.Point(426, 12)
        Me.set3.Size = New System.Drawing.Size(55, 38)
        Me.set3.TabIndex = 32
        Me.set3.Text = "3"
        Me.set3.UseVisualStyleBackColor = False
        Me.set3.Name = "set3"
        '
        'ChkTab3
        '
        Me.ChkTab3.AutoCheck = False
        Me.ChkTab3.Location = New System.Drawing.Point(446, 52)
        Me.ChkTab3.Size = New System.Drawing.Size(16, 16)
        Me.ChkTab3.TabIndex = 42
        Me.ChkTab3.UseVisualStyleBackColor = True
        Me.ChkTab3.Name = "ChkTab3"
        '
        'set4
        '
        Me.set4.BackColor = System.Drawing.SystemColors.Control
        Me.set4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.set4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set4.ForeColor = System.Drawing.Color.White
        Me.set4.Location = New System.Drawing.Point(486, 12)
        Me.set4.Size = New System.Drawing.Size(55, 38)
        Me.set4.TabIndex = 33
        Me.set4.Text = "4"
        Me.set4.UseVisualStyleBackColor = False
        Me.set4.Name = "set4"
        '
        'ChkTab4
        '
        Me.ChkTab4.AutoCheck = False
        Me.ChkTab4.Location = New System.Drawing.Point(506, 52)
        Me.ChkTab4.Size = New System.Drawing.Size(16, 16)
        Me.ChkTab4.TabIndex = 43
        Me.ChkTab4.UseVisualStyleBackColor = True
        Me.ChkTab4.Name = "ChkTab4"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(552, 12)
        Me.PictureBox1.Size = New System.Drawing.Size(52, 55)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Name = "PictureBox1"
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Roboto", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Black
        Me.btnUp.Location = New System.Drawing.Point(616, 12)
        Me.btnUp.Size = New System.Drawing.Size(40, 55)
        Me.btnUp.TabIndex = 114
        Me.btnUp.UseVisualStyleBackColor = False
        Me.btnUp.Text = "▲"
        Me.btnUp.Name = "btnUp"
        '
        'btnDow
        '
        Me.btnDow.BackColor = System.Drawing.SystemColors.Control
        Me.btnDow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDow.Font = New System.Drawing.Font("Roboto", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDow.ForeColor = System.Drawing.Color.Black
        Me.btnDow.Location = New System.Drawing.Point(662, 12)
        Me.btnDow.Size = New System.Drawing.Size(40, 55)
        Me.btnDow.TabIndex = 115
        Me.btnDow.UseVisualStyleBackColor = False
        Me.btnDow.Text = "▼"
        Me.btnDow.Name = "btnDow"
        '
        'btnPag
        '
        Me.btnPag.BackColor = System.Drawing.SystemColors.Control
        Me.btnPag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPag.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPag.ForeColor = System.Drawing.Color.Black
        Me.btnPag.Location = New System.Drawing.Point(708, 12)
        Me.btnPag.Size = New System.Drawing.Size(55, 55)
        Me.btnPag.TabIndex = 116
        Me.btnPag.UseVisualStyleBackColor = False
        Me.btnPag.Text = "Pag 1"
        Me.btnPag.Name = "btnPag"
        '
        'btnBorrar
        '
        Me.btnBorrar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrar.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrar.ForeColor = System.Drawing.Color.Black
        Me.btnBorrar.Location = New System.Drawing.Point(769, 12)
        Me.btnBorrar.Size = New System.Drawing.Size(55, 55)
        Me.btnBorrar.TabIndex = 117
        Me.btnBorrar.UseVisualStyleBackColor = False
        Me.btnBorrar.Text = "Borrar"
        Me.btnBorrar.Name = "btnBorrar"
        '
        'btnConsultar
        '
        Me.btnConsultar.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsultar.Font = New System.Drawing.Font("Roboto", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultar.ForeColor = System.Drawing.Color.Black
        Me.btnConsultar.Location = New System.Drawing.Point(830, 12)
        Me.btnConsultar.Size = New System.Drawing.Size(55, 55)
        Me.btnConsultar.TabIndex = 118
        Me.btnConsultar.UseVisualStyleBackColor = False
        Me.btnConsultar.Text = "Consulta"
        Me.btnConsultar.Name = "btnConsultar"
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.Location = New System.Drawing.Point(891, 12)
        Me.btnSalir.Size = New System.Drawing.Size(55, 55)
        Me.btnSalir.TabIndex = 119
        Me.btnSalir.UseVisualStyleBackColor = False
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.Name = "btnSalir"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(952, 12)
        Me.Label2.Size = New System.Drawing.Size(40, 22)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "0"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(952, 45)
        Me.Label1.Size = New System.Drawing.Size(40, 22)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Name = "Label1"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(8, 722)
        Me.lblVersion.Size = New System.Drawing.Size(155, 11)
        Me.lblVersion.TabIndex = 57
        Me.lblVersion.Text = ""
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVersion.Name = "lblVersion"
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
        'bw1
        '
        '
        'Cta
        '
        Me.Cta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "Cuenta"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 75
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Ps"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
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
        'Can
        '
        Me.Can.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can.Format = ""
        Me.Can.FormatInfo = Nothing
        Me.Can.HeaderText = "C"
        Me.Can.MappingName = "aCan2"
        Me.Can.NullText = ""
        Me.Can.ReadOnly = True
        Me.Can.Width = 27
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "     Descripción"
        Me.Des.MappingName = "aNomL"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 167
        '
        'frmCmd_F20
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1008, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmCmd_F20"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
