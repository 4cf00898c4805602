' InitializeComponent of frmCmd_F08: its designer file held only the control declarations (kept in frmCmd_F08.vb);
' this lays the declared controls out on the 1024x768 design the form resizes from, as frmCmd_F10's designer does.
Partial Class frmCmd_F08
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
        Me.DataGridView7 = New System.Windows.Forms.DataGridView
        Me.Button7 = New System.Windows.Forms.Button
        Me.DataGridView8 = New System.Windows.Forms.DataGridView
        Me.Button8 = New System.Windows.Forms.Button
        Me.DataGrid11 = New System.Windows.Forms.DataGrid
        Me.DataGrid12 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle10 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTableStyle9 = New System.Windows.Forms.DataGridTableStyle
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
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
        Me.Hora = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Des1 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
        Me.Can1 = New CmdPdv.DataGridTextBoxColumnNoActiveCell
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
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox2.Controls.Add(Me.DataGridView7)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.DataGridView8)
        Me.GroupBox2.Controls.Add(Me.Button8)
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
        Me.GroupBox3.Controls.Add(Me.btn7)
        Me.GroupBox3.Controls.Add(Me.btn8)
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
        Me.DataGridView1.Size = New System.Drawing.Size(249, 283)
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
        Me.Button1.Size = New System.Drawing.Size(241, 30)
        Me.Button1.TabIndex = 60
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Name = "Button1"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(254, 11)
        Me.DataGridView2.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView2.TabIndex = 85
        Me.DataGridView2.Name = "DataGridView2"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(258, 294)
        Me.Button2.Size = New System.Drawing.Size(241, 30)
        Me.Button2.TabIndex = 62
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Name = "Button2"
        '
        'DataGridView3
        '
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(502, 11)
        Me.DataGridView3.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView3.TabIndex = 86
        Me.DataGridView3.Name = "DataGridView3"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(506, 294)
        Me.Button3.Size = New System.Drawing.Size(241, 30)
        Me.Button3.TabIndex = 64
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Name = "Button3"
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(750, 11)
        Me.DataGridView4.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView4.TabIndex = 87
        Me.DataGridView4.Name = "DataGridView4"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Location = New System.Drawing.Point(754, 294)
        Me.Button4.Size = New System.Drawing.Size(241, 30)
        Me.Button4.TabIndex = 66
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Name = "Button4"
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(6, 331)
        Me.DataGridView5.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView5.TabIndex = 88
        Me.DataGridView5.Name = "DataGridView5"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Location = New System.Drawing.Point(10, 614)
        Me.Button5.Size = New System.Drawing.Size(241, 30)
        Me.Button5.TabIndex = 68
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Name = "Button5"
        '
        'DataGridView6
        '
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Location = New System.Drawing.Point(254, 331)
        Me.DataGridView6.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView6.TabIndex = 89
        Me.DataGridView6.Name = "DataGridView6"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.Location = New System.Drawing.Point(258, 614)
        Me.Button6.Size = New System.Drawing.Size(241, 30)
        Me.Button6.TabIndex = 70
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Name = "Button6"
        '
        'DataGridView7
        '
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Location = New System.Drawing.Point(502, 331)
        Me.DataGridView7.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView7.TabIndex = 90
        Me.DataGridView7.Name = "DataGridView7"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.Location = New System.Drawing.Point(506, 614)
        Me.Button7.Size = New System.Drawing.Size(241, 30)
        Me.Button7.TabIndex = 72
        Me.Button7.UseVisualStyleBackColor = False
        Me.Button7.Name = "Button7"
        '
        'DataGridView8
        '
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Location = New System.Drawing.Point(750, 331)
        Me.DataGridView8.Size = New System.Drawing.Size(249, 283)
        Me.DataGridView8.TabIndex = 91
        Me.DataGridView8.Name = "DataGridView8"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(754, 614)
        Me.Button8.Size = New System.Drawing.Size(241, 30)
        Me.Button8.TabIndex = 74
        Me.Button8.UseVisualStyleBackColor = False
        Me.Button8.Name = "Button8"
        '
        'DataGrid11
        '
        Me.DataGrid11.CaptionVisible = False
        Me.DataGrid11.DataMember = ""
        Me.DataGrid11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid11.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid11.Location = New System.Drawing.Point(502, 331)
        Me.DataGrid11.ReadOnly = True
        Me.DataGrid11.Size = New System.Drawing.Size(249, 283)
        Me.DataGrid11.TabIndex = 82
        Me.DataGrid11.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle10})
        Me.DataGrid11.Visible = False
        Me.DataGrid11.Name = "DataGrid11"
        '
        'DataGrid12
        '
        Me.DataGrid12.CaptionVisible = False
        Me.DataGrid12.DataMember = ""
        Me.DataGrid12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid12.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid12.Location = New System.Drawing.Point(750, 331)
        Me.DataGrid12.ReadOnly = True
        Me.DataGrid12.Size = New System.Drawing.Size(249, 283)
        Me.DataGrid12.TabIndex = 83
        Me.DataGrid12.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle9})
        Me.DataGrid12.Visible = False
        Me.DataGrid12.Name = "DataGrid12"
        '
        'DataGridTableStyle10
        '
        Me.DataGridTableStyle10.AllowSorting = False
        Me.DataGridTableStyle10.DataGrid = Me.DataGrid11
        Me.DataGridTableStyle10.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Pos, Me.Hora})
        Me.DataGridTableStyle10.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle10.MappingName = "tabCtas"
        Me.DataGridTableStyle10.ReadOnly = True
        Me.DataGridTableStyle10.RowHeadersVisible = False
        '
        'DataGridTableStyle9
        '
        Me.DataGridTableStyle9.AllowSorting = False
        Me.DataGridTableStyle9.DataGrid = Me.DataGrid12
        Me.DataGridTableStyle9.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Can, Me.Des})
        Me.DataGridTableStyle9.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle9.MappingName = "tabNot"
        Me.DataGridTableStyle9.ReadOnly = True
        Me.DataGridTableStyle9.RowHeadersVisible = False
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
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.SystemColors.Control
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(366, 12)
        Me.btn7.Size = New System.Drawing.Size(55, 55)
        Me.btn7.TabIndex = 17
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        Me.btn7.Name = "btn7"
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(426, 12)
        Me.btn8.Size = New System.Drawing.Size(55, 55)
        Me.btn8.TabIndex = 18
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = False
        Me.btn8.Name = "btn8"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(492, 12)
        Me.PicLogo.Size = New System.Drawing.Size(112, 55)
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
        'frmCmd_F08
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
        Me.Name = "frmCmd_F08"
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
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
