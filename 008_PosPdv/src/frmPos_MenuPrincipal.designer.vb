Partial Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_MenuPrincipal))
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btn00 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.tmrHora = New System.Windows.Forms.Timer(Me.components)
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.lblloc = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrPanPre = New System.Windows.Forms.Timer(Me.components)
        Me.lblBDOpe = New System.Windows.Forms.GroupBox()
        Me.btnMinimizar = New System.Windows.Forms.Button()
        Me.lblBd = New System.Windows.Forms.Label()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.lblSvrBak = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblReserva = New System.Windows.Forms.Label()
        Me.lblBDWeb = New System.Windows.Forms.Label()
        Me.lblBD6 = New System.Windows.Forms.Label()
        Me.lblBdOpe2 = New System.Windows.Forms.Label()
        Me.lblBD5 = New System.Windows.Forms.Label()
        Me.lblBDCxc = New System.Windows.Forms.Label()
        Me.lblBD4 = New System.Windows.Forms.Label()
        Me.lblPluNoEnr = New System.Windows.Forms.Label()
        Me.lblCtasAbi = New System.Windows.Forms.Label()
        Me.VerificationControl = New DPFP.Gui.Verification.VerificationControl()
        Me.btnArqCaj = New System.Windows.Forms.Button()
        Me.lblBDRfc = New System.Windows.Forms.Label()
        Me.lblBDCer = New System.Windows.Forms.Label()
        Me.lblBDVip = New System.Windows.Forms.Label()
        Me.btnSal = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.btnInfZalvirio = New System.Windows.Forms.Button()
        Me.btnCerApl = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.lblBD3 = New System.Windows.Forms.Label()
        Me.lblBD1 = New System.Windows.Forms.Label()
        Me.lblBD2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnInstLoc = New System.Windows.Forms.Button()
        Me.txtInstLoc = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.lblBDOpe.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(12, 52)
        Me.txtCve.MaxLength = 30
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(243, 35)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "9999"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnEnter)
        Me.GroupBox1.Controls.Add(Me.btnBack)
        Me.GroupBox1.Controls.Add(Me.btn00)
        Me.GroupBox1.Controls.Add(Me.btn0)
        Me.GroupBox1.Controls.Add(Me.btn9)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.btn8)
        Me.GroupBox1.Controls.Add(Me.btn7)
        Me.GroupBox1.Controls.Add(Me.btn6)
        Me.GroupBox1.Controls.Add(Me.btn5)
        Me.GroupBox1.Controls.Add(Me.btn4)
        Me.GroupBox1.Controls.Add(Me.btn3)
        Me.GroupBox1.Controls.Add(Me.btn2)
        Me.GroupBox1.Controls.Add(Me.btn1)
        Me.GroupBox1.Location = New System.Drawing.Point(554, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 509)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(278, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Para entrar, deslizar tarjeta o ingresar número"
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(258, 402)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(120, 100)
        Me.btnEnter.TabIndex = 12
        Me.btnEnter.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBack.Location = New System.Drawing.Point(258, 52)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(120, 35)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btn00
        '
        Me.btn00.BackColor = System.Drawing.SystemColors.Control
        Me.btn00.BackgroundImage = CType(resources.GetObject("btn00.BackgroundImage"), System.Drawing.Image)
        Me.btn00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn00.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn00.FlatAppearance.BorderSize = 0
        Me.btn00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn00.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn00.Location = New System.Drawing.Point(135, 402)
        Me.btn00.Name = "btn00"
        Me.btn00.Size = New System.Drawing.Size(120, 100)
        Me.btn00.TabIndex = 11
        Me.btn00.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(12, 402)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(120, 100)
        Me.btn0.TabIndex = 10
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.SystemColors.Control
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn9.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(258, 93)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(120, 100)
        Me.btn9.TabIndex = 9
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(135, 93)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(120, 100)
        Me.btn8.TabIndex = 8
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
        Me.btn7.Location = New System.Drawing.Point(12, 93)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(120, 100)
        Me.btn7.TabIndex = 7
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn6.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(258, 196)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(120, 100)
        Me.btn6.TabIndex = 6
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn5.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(135, 196)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(120, 100)
        Me.btn5.TabIndex = 5
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn4.FlatAppearance.BorderSize = 0
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(12, 196)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(120, 100)
        Me.btn4.TabIndex = 4
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(258, 299)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(120, 100)
        Me.btn3.TabIndex = 3
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.SystemColors.Control
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn2.FlatAppearance.BorderSize = 0
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(135, 299)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(120, 100)
        Me.btn2.TabIndex = 2
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(12, 299)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(120, 100)
        Me.btn1.TabIndex = 1
        Me.btn1.UseVisualStyleBackColor = False
        '
        'tmrHora
        '
        Me.tmrHora.Interval = 1000
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Blue
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Location = New System.Drawing.Point(595, 39)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(300, 22)
        Me.lblVersion.TabIndex = 56
        Me.lblVersion.Text = "Versión  06/01/2016  1.5.0.10501"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Blue
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(238, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 21)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Pos"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHora
        '
        Me.lblHora.BackColor = System.Drawing.Color.Blue
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.White
        Me.lblHora.Location = New System.Drawing.Point(113, 9)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(125, 21)
        Me.lblHora.TabIndex = 64
        Me.lblHora.Text = "03:49:43 p.m."
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFecha
        '
        Me.lblFecha.BackColor = System.Drawing.Color.Blue
        Me.lblFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.White
        Me.lblFecha.Location = New System.Drawing.Point(3, 9)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(110, 21)
        Me.lblFecha.TabIndex = 65
        Me.lblFecha.Text = "06/01/2016"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPos
        '
        Me.lblPos.BackColor = System.Drawing.Color.Blue
        Me.lblPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.ForeColor = System.Drawing.Color.White
        Me.lblPos.Location = New System.Drawing.Point(274, 9)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(36, 21)
        Me.lblPos.TabIndex = 67
        Me.lblPos.Text = " 05"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblloc
        '
        Me.lblloc.BackColor = System.Drawing.Color.Blue
        Me.lblloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblloc.ForeColor = System.Drawing.Color.White
        Me.lblloc.Location = New System.Drawing.Point(346, 9)
        Me.lblloc.Name = "lblloc"
        Me.lblloc.Size = New System.Drawing.Size(19, 21)
        Me.lblloc.TabIndex = 69
        Me.lblloc.Text = "1"
        Me.lblloc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(310, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 21)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Loc"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrPanPre
        '
        Me.tmrPanPre.Interval = 1000
        '
        'lblBDOpe
        '
        Me.lblBDOpe.BackColor = System.Drawing.Color.Blue
        Me.lblBDOpe.Controls.Add(Me.btnMinimizar)
        Me.lblBDOpe.Controls.Add(Me.lblBd)
        Me.lblBDOpe.Controls.Add(Me.cmbWebColor)
        Me.lblBDOpe.Controls.Add(Me.lblSvrBak)
        Me.lblBDOpe.Controls.Add(Me.GroupBox2)
        Me.lblBDOpe.Controls.Add(Me.lblBDWeb)
        Me.lblBDOpe.Controls.Add(Me.lblBD6)
        Me.lblBDOpe.Controls.Add(Me.lblBdOpe2)
        Me.lblBDOpe.Controls.Add(Me.lblBD5)
        Me.lblBDOpe.Controls.Add(Me.lblBDCxc)
        Me.lblBDOpe.Controls.Add(Me.lblBD4)
        Me.lblBDOpe.Controls.Add(Me.lblPluNoEnr)
        Me.lblBDOpe.Controls.Add(Me.lblCtasAbi)
        Me.lblBDOpe.Controls.Add(Me.VerificationControl)
        Me.lblBDOpe.Controls.Add(Me.btnArqCaj)
        Me.lblBDOpe.Controls.Add(Me.lblBDRfc)
        Me.lblBDOpe.Controls.Add(Me.lblBDCer)
        Me.lblBDOpe.Controls.Add(Me.lblBDVip)
        Me.lblBDOpe.Controls.Add(Me.btnSal)
        Me.lblBDOpe.Controls.Add(Me.btnMin)
        Me.lblBDOpe.Controls.Add(Me.btnInfZalvirio)
        Me.lblBDOpe.Controls.Add(Me.btnCerApl)
        Me.lblBDOpe.Controls.Add(Me.GroupBox1)
        Me.lblBDOpe.Controls.Add(Me.lblVersion)
        Me.lblBDOpe.Controls.Add(Me.btnSalir)
        Me.lblBDOpe.Controls.Add(Me.lblBD3)
        Me.lblBDOpe.Controls.Add(Me.lblBD1)
        Me.lblBDOpe.Controls.Add(Me.lblBD2)
        Me.lblBDOpe.Controls.Add(Me.Panel1)
        Me.lblBDOpe.Location = New System.Drawing.Point(12, 12)
        Me.lblBDOpe.Name = "lblBDOpe"
        Me.lblBDOpe.Size = New System.Drawing.Size(994, 742)
        Me.lblBDOpe.TabIndex = 104
        Me.lblBDOpe.TabStop = False
        '
        'btnMinimizar
        '
        Me.btnMinimizar.BackgroundImage = CType(resources.GetObject("btnMinimizar.BackgroundImage"), System.Drawing.Image)
        Me.btnMinimizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMinimizar.Location = New System.Drawing.Point(901, 27)
        Me.btnMinimizar.Name = "btnMinimizar"
        Me.btnMinimizar.Size = New System.Drawing.Size(45, 42)
        Me.btnMinimizar.TabIndex = 156
        Me.btnMinimizar.UseVisualStyleBackColor = True
        Me.btnMinimizar.Visible = False
        '
        'lblBd
        '
        Me.lblBd.AutoSize = True
        Me.lblBd.ForeColor = System.Drawing.Color.White
        Me.lblBd.Location = New System.Drawing.Point(969, 720)
        Me.lblBd.Name = "lblBd"
        Me.lblBd.Size = New System.Drawing.Size(20, 13)
        Me.lblBd.TabIndex = 155
        Me.lblBd.Text = "Bd"
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(129, 712)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 151
        Me.cmbWebColor.Visible = False
        '
        'lblSvrBak
        '
        Me.lblSvrBak.BackColor = System.Drawing.Color.White
        Me.lblSvrBak.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSvrBak.ForeColor = System.Drawing.Color.Red
        Me.lblSvrBak.Location = New System.Drawing.Point(62, 704)
        Me.lblSvrBak.Name = "lblSvrBak"
        Me.lblSvrBak.Size = New System.Drawing.Size(58, 25)
        Me.lblSvrBak.TabIndex = 150
        Me.lblSvrBak.Text = "SvrEsp"
        Me.lblSvrBak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblReserva)
        Me.GroupBox2.Location = New System.Drawing.Point(123, 641)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(188, 59)
        Me.GroupBox2.TabIndex = 128
        Me.GroupBox2.TabStop = False
        '
        'lblReserva
        '
        Me.lblReserva.BackColor = System.Drawing.Color.Blue
        Me.lblReserva.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReserva.ForeColor = System.Drawing.Color.White
        Me.lblReserva.Location = New System.Drawing.Point(1, 17)
        Me.lblReserva.Name = "lblReserva"
        Me.lblReserva.Size = New System.Drawing.Size(185, 28)
        Me.lblReserva.TabIndex = 127
        Me.lblReserva.Text = "12 Reservaciones"
        Me.lblReserva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBDWeb
        '
        Me.lblBDWeb.AutoSize = True
        Me.lblBDWeb.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDWeb.ForeColor = System.Drawing.Color.Black
        Me.lblBDWeb.Location = New System.Drawing.Point(692, 720)
        Me.lblBDWeb.Name = "lblBDWeb"
        Me.lblBDWeb.Size = New System.Drawing.Size(63, 13)
        Me.lblBDWeb.TabIndex = 126
        Me.lblBDWeb.Text = "BDWeb = 1"
        '
        'lblBD6
        '
        Me.lblBD6.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD6.ForeColor = System.Drawing.Color.Black
        Me.lblBD6.Location = New System.Drawing.Point(678, 719)
        Me.lblBD6.Name = "lblBD6"
        Me.lblBD6.Size = New System.Drawing.Size(85, 14)
        Me.lblBD6.TabIndex = 125
        '
        'lblBdOpe2
        '
        Me.lblBdOpe2.AutoSize = True
        Me.lblBdOpe2.BackColor = System.Drawing.SystemColors.Control
        Me.lblBdOpe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBdOpe2.ForeColor = System.Drawing.Color.Black
        Me.lblBdOpe2.Location = New System.Drawing.Point(243, 720)
        Me.lblBdOpe2.Name = "lblBdOpe2"
        Me.lblBdOpe2.Size = New System.Drawing.Size(132, 13)
        Me.lblBdOpe2.TabIndex = 124
        Me.lblBdOpe2.Text = "BDOpe_000999_2020 = 1"
        '
        'lblBD5
        '
        Me.lblBD5.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD5.ForeColor = System.Drawing.Color.Black
        Me.lblBD5.Location = New System.Drawing.Point(231, 719)
        Me.lblBD5.Name = "lblBD5"
        Me.lblBD5.Size = New System.Drawing.Size(148, 14)
        Me.lblBD5.TabIndex = 123
        '
        'lblBDCxc
        '
        Me.lblBDCxc.AutoSize = True
        Me.lblBDCxc.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDCxc.ForeColor = System.Drawing.Color.Black
        Me.lblBDCxc.Location = New System.Drawing.Point(390, 720)
        Me.lblBDCxc.Name = "lblBDCxc"
        Me.lblBDCxc.Size = New System.Drawing.Size(130, 13)
        Me.lblBDCxc.TabIndex = 122
        Me.lblBDCxc.Text = "BDCxc_000999_2020 = 1"
        '
        'lblBD4
        '
        Me.lblBD4.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD4.ForeColor = System.Drawing.Color.Black
        Me.lblBD4.Location = New System.Drawing.Point(380, 719)
        Me.lblBD4.Name = "lblBD4"
        Me.lblBD4.Size = New System.Drawing.Size(148, 14)
        Me.lblBD4.TabIndex = 121
        '
        'lblPluNoEnr
        '
        Me.lblPluNoEnr.BackColor = System.Drawing.Color.Blue
        Me.lblPluNoEnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluNoEnr.ForeColor = System.Drawing.Color.White
        Me.lblPluNoEnr.Location = New System.Drawing.Point(752, 616)
        Me.lblPluNoEnr.Name = "lblPluNoEnr"
        Me.lblPluNoEnr.Size = New System.Drawing.Size(192, 21)
        Me.lblPluNoEnr.TabIndex = 119
        Me.lblPluNoEnr.Text = "10  Plus no enrutados"
        Me.lblPluNoEnr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCtasAbi
        '
        Me.lblCtasAbi.BackColor = System.Drawing.Color.Blue
        Me.lblCtasAbi.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCtasAbi.ForeColor = System.Drawing.Color.White
        Me.lblCtasAbi.Location = New System.Drawing.Point(554, 616)
        Me.lblCtasAbi.Name = "lblCtasAbi"
        Me.lblCtasAbi.Size = New System.Drawing.Size(196, 21)
        Me.lblCtasAbi.TabIndex = 118
        Me.lblCtasAbi.Text = "10  Cuentas abiertas"
        Me.lblCtasAbi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VerificationControl
        '
        Me.VerificationControl.Active = True
        Me.VerificationControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.VerificationControl.Location = New System.Drawing.Point(69, 650)
        Me.VerificationControl.Name = "VerificationControl"
        Me.VerificationControl.ReaderSerialNumber = "00000000-0000-0000-0000-000000000000"
        Me.VerificationControl.Size = New System.Drawing.Size(48, 51)
        Me.VerificationControl.TabIndex = 117
        '
        'btnArqCaj
        '
        Me.btnArqCaj.BackColor = System.Drawing.SystemColors.Control
        Me.btnArqCaj.BackgroundImage = CType(resources.GetObject("btnArqCaj.BackgroundImage"), System.Drawing.Image)
        Me.btnArqCaj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnArqCaj.FlatAppearance.BorderSize = 0
        Me.btnArqCaj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnArqCaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnArqCaj.ForeColor = System.Drawing.Color.White
        Me.btnArqCaj.Location = New System.Drawing.Point(445, 641)
        Me.btnArqCaj.Name = "btnArqCaj"
        Me.btnArqCaj.Size = New System.Drawing.Size(120, 65)
        Me.btnArqCaj.TabIndex = 116
        Me.btnArqCaj.UseVisualStyleBackColor = False
        Me.btnArqCaj.Visible = False
        '
        'lblBDRfc
        '
        Me.lblBDRfc.AutoSize = True
        Me.lblBDRfc.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDRfc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDRfc.ForeColor = System.Drawing.Color.Black
        Me.lblBDRfc.Location = New System.Drawing.Point(537, 720)
        Me.lblBDRfc.Name = "lblBDRfc"
        Me.lblBDRfc.Size = New System.Drawing.Size(129, 13)
        Me.lblBDRfc.TabIndex = 110
        Me.lblBDRfc.Text = "BDRfc_000999_2017 = 1"
        '
        'lblBDCer
        '
        Me.lblBDCer.AutoSize = True
        Me.lblBDCer.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDCer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDCer.ForeColor = System.Drawing.Color.Black
        Me.lblBDCer.Location = New System.Drawing.Point(779, 720)
        Me.lblBDCer.Name = "lblBDCer"
        Me.lblBDCer.Size = New System.Drawing.Size(56, 13)
        Me.lblBDCer.TabIndex = 109
        Me.lblBDCer.Text = "BDCer = 1"
        '
        'lblBDVip
        '
        Me.lblBDVip.AutoSize = True
        Me.lblBDVip.BackColor = System.Drawing.SystemColors.Control
        Me.lblBDVip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBDVip.ForeColor = System.Drawing.Color.Black
        Me.lblBDVip.Location = New System.Drawing.Point(866, 720)
        Me.lblBDVip.Name = "lblBDVip"
        Me.lblBDVip.Size = New System.Drawing.Size(55, 13)
        Me.lblBDVip.TabIndex = 108
        Me.lblBDVip.Text = "BDVip = 1"
        '
        'btnSal
        '
        Me.btnSal.BackColor = System.Drawing.SystemColors.Control
        Me.btnSal.BackgroundImage = CType(resources.GetObject("btnSal.BackgroundImage"), System.Drawing.Image)
        Me.btnSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSal.FlatAppearance.BorderSize = 0
        Me.btnSal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSal.Location = New System.Drawing.Point(322, 641)
        Me.btnSal.Name = "btnSal"
        Me.btnSal.Size = New System.Drawing.Size(120, 65)
        Me.btnSal.TabIndex = 76
        Me.btnSal.UseVisualStyleBackColor = False
        Me.btnSal.Visible = False
        '
        'btnMin
        '
        Me.btnMin.BackColor = System.Drawing.SystemColors.Control
        Me.btnMin.BackgroundImage = CType(resources.GetObject("btnMin.BackgroundImage"), System.Drawing.Image)
        Me.btnMin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMin.FlatAppearance.BorderSize = 0
        Me.btnMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMin.Location = New System.Drawing.Point(814, 640)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(120, 65)
        Me.btnMin.TabIndex = 75
        Me.btnMin.UseVisualStyleBackColor = False
        Me.btnMin.Visible = False
        '
        'btnInfZalvirio
        '
        Me.btnInfZalvirio.BackColor = System.Drawing.SystemColors.Control
        Me.btnInfZalvirio.BackgroundImage = CType(resources.GetObject("btnInfZalvirio.BackgroundImage"), System.Drawing.Image)
        Me.btnInfZalvirio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInfZalvirio.FlatAppearance.BorderSize = 0
        Me.btnInfZalvirio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfZalvirio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfZalvirio.ForeColor = System.Drawing.Color.White
        Me.btnInfZalvirio.Location = New System.Drawing.Point(568, 641)
        Me.btnInfZalvirio.Name = "btnInfZalvirio"
        Me.btnInfZalvirio.Size = New System.Drawing.Size(120, 65)
        Me.btnInfZalvirio.TabIndex = 74
        Me.btnInfZalvirio.UseVisualStyleBackColor = False
        Me.btnInfZalvirio.Visible = False
        '
        'btnCerApl
        '
        Me.btnCerApl.BackColor = System.Drawing.SystemColors.Control
        Me.btnCerApl.BackgroundImage = CType(resources.GetObject("btnCerApl.BackgroundImage"), System.Drawing.Image)
        Me.btnCerApl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCerApl.FlatAppearance.BorderSize = 0
        Me.btnCerApl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerApl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerApl.ForeColor = System.Drawing.Color.White
        Me.btnCerApl.Location = New System.Drawing.Point(691, 641)
        Me.btnCerApl.Name = "btnCerApl"
        Me.btnCerApl.Size = New System.Drawing.Size(120, 65)
        Me.btnCerApl.TabIndex = 73
        Me.btnCerApl.UseVisualStyleBackColor = False
        Me.btnCerApl.Visible = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(814, 640)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 72
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'lblBD3
        '
        Me.lblBD3.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD3.ForeColor = System.Drawing.Color.Black
        Me.lblBD3.Location = New System.Drawing.Point(529, 719)
        Me.lblBD3.Name = "lblBD3"
        Me.lblBD3.Size = New System.Drawing.Size(148, 14)
        Me.lblBD3.TabIndex = 115
        '
        'lblBD1
        '
        Me.lblBD1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD1.ForeColor = System.Drawing.Color.Black
        Me.lblBD1.Location = New System.Drawing.Point(764, 719)
        Me.lblBD1.Name = "lblBD1"
        Me.lblBD1.Size = New System.Drawing.Size(85, 14)
        Me.lblBD1.TabIndex = 111
        '
        'lblBD2
        '
        Me.lblBD2.BackColor = System.Drawing.SystemColors.Control
        Me.lblBD2.ForeColor = System.Drawing.Color.Black
        Me.lblBD2.Location = New System.Drawing.Point(850, 719)
        Me.lblBD2.Name = "lblBD2"
        Me.lblBD2.Size = New System.Drawing.Size(85, 14)
        Me.lblBD2.TabIndex = 113
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Blue
        Me.Panel1.Controls.Add(Me.btnInstLoc)
        Me.Panel1.Controls.Add(Me.txtInstLoc)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.PicSierra)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(507, 742)
        Me.Panel1.TabIndex = 154
        '
        'btnInstLoc
        '
        Me.btnInstLoc.BackgroundImage = CType(resources.GetObject("btnInstLoc.BackgroundImage"), System.Drawing.Image)
        Me.btnInstLoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInstLoc.Location = New System.Drawing.Point(322, 69)
        Me.btnInstLoc.Name = "btnInstLoc"
        Me.btnInstLoc.Size = New System.Drawing.Size(30, 30)
        Me.btnInstLoc.TabIndex = 160
        Me.btnInstLoc.Text = "Button2"
        Me.btnInstLoc.UseVisualStyleBackColor = True
        Me.btnInstLoc.Visible = False
        '
        'txtInstLoc
        '
        Me.txtInstLoc.Location = New System.Drawing.Point(79, 75)
        Me.txtInstLoc.Name = "txtInstLoc"
        Me.txtInstLoc.Size = New System.Drawing.Size(245, 20)
        Me.txtInstLoc.TabIndex = 159
        Me.txtInstLoc.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(158, 716)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(20, 17)
        Me.ListBox1.TabIndex = 157
        Me.ListBox1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(54, 487)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 125)
        Me.GroupBox3.TabIndex = 156
        Me.GroupBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(25, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(350, 90)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 153
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblFecha)
        Me.Panel2.Controls.Add(Me.lblHora)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblloc)
        Me.Panel2.Controls.Add(Me.lblPos)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(65, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(389, 40)
        Me.Panel2.TabIndex = 155
        '
        'PicSierra
        '
        Me.PicSierra.BackgroundImage = CType(resources.GetObject("PicSierra.BackgroundImage"), System.Drawing.Image)
        Me.PicSierra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Location = New System.Drawing.Point(54, 129)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(400, 350)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 12
        Me.PicSierra.TabStop = False
        '
        'frmPos_MenuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBDOpe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.lblBDOpe.ResumeLayout(False)
        Me.lblBDOpe.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
