Partial Class frmCmd_F06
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
        Me.NudFont = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NudRefresh = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.NudPage = New System.Windows.Forms.NumericUpDown
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Button2 = New System.Windows.Forms.Button
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.Button3 = New System.Windows.Forms.Button
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.Button4 = New System.Windows.Forms.Button
        Me.DataGridView5 = New System.Windows.Forms.DataGridView
        Me.Button5 = New System.Windows.Forms.Button
        Me.DataGridView6 = New System.Windows.Forms.DataGridView
        Me.Button6 = New System.Windows.Forms.Button
        Me.DataGrid11 = New System.Windows.Forms.DataGrid
        Me.DataGrid12 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle7 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTableStyle8 = New System.Windows.Forms.DataGridTableStyle
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDow = New System.Windows.Forms.Button
        Me.btnPag = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.LblImp = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer0 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.bw1 = New System.ComponentModel.BackgroundWorker
        Me.Cta = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Pos = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Hor = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can12 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des12 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Desc6 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can6 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NudFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.DataGridView2)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.DataGridView3)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.DataGridView4)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.DataGridView5)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.DataGridView6)
        Me.GroupBox2.Controls.Add(Me.Button6)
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
        Me.GroupBox3.Controls.Add(Me.btn6)
        Me.GroupBox3.Controls.Add(Me.PicLogo)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        Me.GroupBox3.Controls.Add(Me.btnDow)
        Me.GroupBox3.Controls.Add(Me.btnPag)
        Me.GroupBox3.Controls.Add(Me.btnBorrar)
        Me.GroupBox3.Controls.Add(Me.btnConsultar)
        Me.GroupBox3.Controls.Add(Me.btnSalir)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.LblImp)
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
        Me.GroupBox1.Controls.Add(Me.NudFont)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.NudRefresh)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.NudPage)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 242)
        Me.GroupBox1.Size = New System.Drawing.Size(279, 167)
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
        'NudFont
        '
        Me.NudFont.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudFont.Location = New System.Drawing.Point(205, 27)
        Me.NudFont.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.NudFont.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NudFont.ReadOnly = True
        Me.NudFont.Size = New System.Drawing.Size(60, 30)
        Me.NudFont.TabIndex = 0
        Me.NudFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudFont.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NudFont.Name = "NudFont"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 73)
        Me.Label4.Size = New System.Drawing.Size(185, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Tiempo de actualizacion"
        Me.Label4.Name = "Label4"
        '
        'NudRefresh
        '
        Me.NudRefresh.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudRefresh.Location = New System.Drawing.Point(205, 68)
        Me.NudRefresh.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NudRefresh.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NudRefresh.ReadOnly = True
        Me.NudRefresh.Size = New System.Drawing.Size(60, 30)
        Me.NudRefresh.TabIndex = 2
        Me.NudRefresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudRefresh.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NudRefresh.Name = "NudRefresh"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 114)
        Me.Label5.Size = New System.Drawing.Size(185, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Retorno a pagina inicial"
        Me.Label5.Name = "Label5"
        '
        'NudPage
        '
        Me.NudPage.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NudPage.Location = New System.Drawing.Point(205, 109)
        Me.NudPage.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NudPage.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NudPage.ReadOnly = True
        Me.NudPage.Size = New System.Drawing.Size(60, 30)
        Me.NudPage.TabIndex = 4
        Me.NudPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudPage.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NudPage.Name = "NudPage"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 11)
        Me.DataGridView1.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView1.TabIndex = 84
        Me.DataGridView1.Name = "DataGridView1"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(10, 294)
        Me.Button1.Size = New System.Drawing.Size(325, 30)
        Me.Button1.TabIndex = 60
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Name = "Button1"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(338, 11)
        Me.DataGridView2.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView2.TabIndex = 85
        Me.DataGridView2.Name = "DataGridView2"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(342, 294)
        Me.Button2.Size = New System.Drawing.Size(325, 30)
        Me.Button2.TabIndex = 62
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Name = "Button2"
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(670, 11)
        Me.DataGridView3.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView3.TabIndex = 86
        Me.DataGridView3.Name = "DataGridView3"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(674, 294)
        Me.Button3.Size = New System.Drawing.Size(325, 30)
        Me.Button3.TabIndex = 64
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Name = "Button3"
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(6, 331)
        Me.DataGridView4.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView4.TabIndex = 87
        Me.DataGridView4.Name = "DataGridView4"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(10, 614)
        Me.Button4.Size = New System.Drawing.Size(325, 30)
        Me.Button4.TabIndex = 66
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Name = "Button4"
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(338, 331)
        Me.DataGridView5.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView5.TabIndex = 88
        Me.DataGridView5.Name = "DataGridView5"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(342, 614)
        Me.Button5.Size = New System.Drawing.Size(325, 30)
        Me.Button5.TabIndex = 68
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Name = "Button5"
        '
        'DataGridView6
        '
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Location = New System.Drawing.Point(670, 331)
        Me.DataGridView6.Size = New System.Drawing.Size(333, 283)
        Me.DataGridView6.TabIndex = 89
        Me.DataGridView6.Name = "DataGridView6"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(674, 614)
        Me.Button6.Size = New System.Drawing.Size(325, 30)
        Me.Button6.TabIndex = 70
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Name = "Button6"
        '
        'DataGrid11
        '
        Me.DataGrid11.CaptionVisible = False
        Me.DataGrid11.DataMember = ""
        Me.DataGrid11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid11.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid11.Location = New System.Drawing.Point(338, 331)
        Me.DataGrid11.ReadOnly = True
        Me.DataGrid11.Size = New System.Drawing.Size(333, 283)
        Me.DataGrid11.TabIndex = 82
        Me.DataGrid11.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle7})
        Me.DataGrid11.Visible = False
        Me.DataGrid11.Name = "DataGrid11"
        '
        'DataGrid12
        '
        Me.DataGrid12.CaptionVisible = False
        Me.DataGrid12.DataMember = ""
        Me.DataGrid12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid12.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid12.Location = New System.Drawing.Point(670, 331)
        Me.DataGrid12.ReadOnly = True
        Me.DataGrid12.Size = New System.Drawing.Size(333, 283)
        Me.DataGrid12.TabIndex = 83
        Me.DataGrid12.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle8})
        Me.DataGrid12.Visible = False
        Me.DataGrid12.Name = "DataGrid12"
        '
        'DataGridTableStyle7
        '
        Me.DataGridTableStyle7.AllowSorting = False
        Me.DataGridTableStyle7.DataGrid = Me.DataGrid11
        Me.DataGridTableStyle7.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Pos, Me.Hor})
        Me.DataGridTableStyle7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle7.MappingName = "tabCtas"
        Me.DataGridTableStyle7.ReadOnly = True
        Me.DataGridTableStyle7.RowHeadersVisible = False
        '
        'DataGridTableStyle8
        '
        Me.DataGridTableStyle8.AllowSorting = False
        Me.DataGridTableStyle8.DataGrid = Me.DataGrid12
        Me.DataGridTableStyle8.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can12, Me.Des12})
        Me.DataGridTableStyle8.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle8.MappingName = "tabNot"
        Me.DataGridTableStyle8.ReadOnly = True
        Me.DataGridTableStyle8.RowHeadersVisible = False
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
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(306, 12)
        Me.btn6.Size = New System.Drawing.Size(55, 55)
        Me.btn6.TabIndex = 16
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = False
        Me.btn6.Name = "btn6"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(372, 12)
        Me.PicLogo.Size = New System.Drawing.Size(232, 55)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLogo.TabIndex = 56
        Me.PicLogo.TabStop = False
        Me.PicLogo.Name = "PicLogo"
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
        'LblImp
        '
        Me.LblImp.BackColor = System.Drawing.SystemColors.Control
        Me.LblImp.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImp.ForeColor = System.Drawing.Color.Black
        Me.LblImp.Location = New System.Drawing.Point(952, 45)
        Me.LblImp.Size = New System.Drawing.Size(40, 22)
        Me.LblImp.TabIndex = 58
        Me.LblImp.Text = ""
        Me.LblImp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblImp.Name = "LblImp"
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
        'Hor
        '
        Me.Hor.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Hor.Format = ""
        Me.Hor.FormatInfo = Nothing
        Me.Hor.HeaderText = "Hora"
        Me.Hor.MappingName = "aHor"
        Me.Hor.NullText = ""
        Me.Hor.ReadOnly = True
        Me.Hor.Width = 83
        '
        'Can12
        '
        Me.Can12.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can12.Format = ""
        Me.Can12.FormatInfo = Nothing
        Me.Can12.HeaderText = "C"
        Me.Can12.MappingName = "aCan2"
        Me.Can12.NullText = ""
        Me.Can12.ReadOnly = True
        Me.Can12.Width = 27
        '
        'Des12
        '
        Me.Des12.Format = ""
        Me.Des12.FormatInfo = Nothing
        Me.Des12.HeaderText = "     Descripción"
        Me.Des12.MappingName = "aNomL"
        Me.Des12.NullText = ""
        Me.Des12.ReadOnly = True
        Me.Des12.Width = 167
        '
        'Desc6
        '
        Me.Desc6.Format = ""
        Me.Desc6.FormatInfo = Nothing
        Me.Desc6.MappingName = "aNomL"
        Me.Desc6.NullText = ""
        Me.Desc6.ReadOnly = True
        Me.Desc6.Width = 167
        '
        'Can6
        '
        Me.Can6.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Can6.Format = ""
        Me.Can6.FormatInfo = Nothing
        Me.Can6.MappingName = "aCan2"
        Me.Can6.NullText = ""
        Me.Can6.ReadOnly = True
        Me.Can6.Width = 27
        '
        'frmCmd_F06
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
        Me.Name = "frmCmd_F06"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.PerformLayout()
        CType(Me.NudFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer0 As System.Windows.Forms.Timer
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Desc6 As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can6 As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGrid12 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid11 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle7 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hor As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle8 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Can12 As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des12 As CmdPdv.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnPag As System.Windows.Forms.Button
    Friend WithEvents btnDow As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRealFontSize As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NudPage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NudRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
