Partial Class frmPdv_OtrosBotones
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_OtrosBotones))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmbNorNeg = New System.Windows.Forms.ComboBox()
        Me.cmbTamLet = New System.Windows.Forms.ComboBox()
        Me.chkBtnOrig = New System.Windows.Forms.CheckBox()
        Me.cmbNegBla = New System.Windows.Forms.ComboBox()
        Me.chkTxt = New System.Windows.Forms.CheckBox()
        Me.chkDup = New System.Windows.Forms.CheckBox()
        Me.btnImg = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblNorNeg = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTamLet = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnPer = New System.Windows.Forms.Button()
        Me.btnAqui = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnConTel = New System.Windows.Forms.Button()
        Me.btnConsumos = New System.Windows.Forms.Button()
        Me.btnCreSi = New System.Windows.Forms.Button()
        Me.btnConCli = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btnImp = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnCanc = New System.Windows.Forms.Button()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.btnFolModif = New System.Windows.Forms.Button()
        Me.btnFolCan = New System.Windows.Forms.Button()
        Me.btnAudCta = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnSec1 = New System.Windows.Forms.Button()
        Me.btnLle = New System.Windows.Forms.Button()
        Me.btnAudTie = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnCreNo = New System.Windows.Forms.Button()
        Me.btnImpDet = New System.Windows.Forms.Button()
        Me.btn30 = New System.Windows.Forms.Button()
        Me.btnAutMem = New System.Windows.Forms.Button()
        Me.btnA = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAbi = New System.Windows.Forms.Button()
        Me.btnCob = New System.Windows.Forms.Button()
        Me.btnTod = New System.Windows.Forms.Button()
        Me.btnSal = New System.Windows.Forms.Button()
        Me.btnEnt = New System.Windows.Forms.Button()
        Me.btnEntSal = New System.Windows.Forms.Button()
        Me.btnEfe = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnPagDls = New System.Windows.Forms.Button()
        Me.btnHom = New System.Windows.Forms.Button()
        Me.btnMuj = New System.Windows.Forms.Button()
        Me.btnDom = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.BtnNO = New System.Windows.Forms.Button()
        Me.btnSI = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPA = New System.Windows.Forms.Button()
        Me.btnRepAnt = New System.Windows.Forms.Button()
        Me.btnNvaTransf = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.btnUnaNot = New System.Windows.Forms.Button()
        Me.btnRsvMes = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.btnInsFec = New System.Windows.Forms.Button()
        Me.btnPluAgotado = New System.Windows.Forms.Button()
        Me.btnImpEnUna = New System.Windows.Forms.Button()
        Me.btnImpTod = New System.Windows.Forms.Button()
        Me.btnReintentar = New System.Windows.Forms.Button()
        Me.btnFolio = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.btnContinuar = New System.Windows.Forms.Button()
        Me.btnCancPed = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.btnActTodo = New System.Windows.Forms.Button()
        Me.btnActPlu = New System.Windows.Forms.Button()
        Me.btnAsigNot = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'chkBtnOrig
        '
        Me.chkBtnOrig.AutoSize = True
        Me.chkBtnOrig.Location = New System.Drawing.Point(27, 103)
        Me.chkBtnOrig.Name = "chkBtnOrig"
        Me.chkBtnOrig.Size = New System.Drawing.Size(90, 17)
        Me.chkBtnOrig.TabIndex = 76
        Me.chkBtnOrig.Text = "Botón original"
        Me.ToolTip1.SetToolTip(Me.chkBtnOrig, "Botón original")
        Me.chkBtnOrig.UseVisualStyleBackColor = True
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
        Me.btnImg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImg.Location = New System.Drawing.Point(9, 13)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(120, 65)
        Me.btnImg.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.btnImg, "Botón")
        Me.btnImg.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.White
        Me.Button11.Location = New System.Drawing.Point(8, 405)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(120, 55)
        Me.Button11.TabIndex = 192
        Me.ToolTip1.SetToolTip(Me.Button11, "Actualizar precios")
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(94, 14)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(178, 21)
        Me.cmbWebColor.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.cmbWebColor, "Seleccionar color")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkBtnOrig)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(495, 124)
        Me.GroupBox3.TabIndex = 86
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
        Me.GroupBox4.Location = New System.Drawing.Point(217, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(275, 92)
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
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox5.Controls.Add(Me.cmbNegBla)
        Me.GroupBox5.Controls.Add(Me.chkTxt)
        Me.GroupBox5.Controls.Add(Me.chkDup)
        Me.GroupBox5.Controls.Add(Me.btnImg)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox5.Location = New System.Drawing.Point(5, 11)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(211, 92)
        Me.GroupBox5.TabIndex = 62
        Me.GroupBox5.TabStop = False
        '
        'btnPer
        '
        Me.btnPer.BackColor = System.Drawing.SystemColors.Control
        Me.btnPer.BackgroundImage = CType(resources.GetObject("btnPer.BackgroundImage"), System.Drawing.Image)
        Me.btnPer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPer.FlatAppearance.BorderSize = 0
        Me.btnPer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPer.ForeColor = System.Drawing.Color.Black
        Me.btnPer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPer.Location = New System.Drawing.Point(3, 241)
        Me.btnPer.Name = "btnPer"
        Me.btnPer.Size = New System.Drawing.Size(120, 55)
        Me.btnPer.TabIndex = 175
        Me.btnPer.UseVisualStyleBackColor = False
        '
        'btnAqui
        '
        Me.btnAqui.BackColor = System.Drawing.SystemColors.Control
        Me.btnAqui.BackgroundImage = CType(resources.GetObject("btnAqui.BackgroundImage"), System.Drawing.Image)
        Me.btnAqui.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAqui.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAqui.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAqui.ForeColor = System.Drawing.Color.White
        Me.btnAqui.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAqui.Location = New System.Drawing.Point(250, 293)
        Me.btnAqui.Name = "btnAqui"
        Me.btnAqui.Size = New System.Drawing.Size(120, 55)
        Me.btnAqui.TabIndex = 170
        Me.btnAqui.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.Location = New System.Drawing.Point(129, 293)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 55)
        Me.Button5.TabIndex = 169
        Me.Button5.UseVisualStyleBackColor = False
        '
        'btnConTel
        '
        Me.btnConTel.BackColor = System.Drawing.SystemColors.Control
        Me.btnConTel.BackgroundImage = CType(resources.GetObject("btnConTel.BackgroundImage"), System.Drawing.Image)
        Me.btnConTel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConTel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConTel.ForeColor = System.Drawing.Color.White
        Me.btnConTel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConTel.Location = New System.Drawing.Point(250, 350)
        Me.btnConTel.Name = "btnConTel"
        Me.btnConTel.Size = New System.Drawing.Size(120, 55)
        Me.btnConTel.TabIndex = 168
        Me.btnConTel.UseVisualStyleBackColor = False
        '
        'btnConsumos
        '
        Me.btnConsumos.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsumos.BackgroundImage = CType(resources.GetObject("btnConsumos.BackgroundImage"), System.Drawing.Image)
        Me.btnConsumos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConsumos.Enabled = False
        Me.btnConsumos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConsumos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsumos.ForeColor = System.Drawing.Color.White
        Me.btnConsumos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConsumos.Location = New System.Drawing.Point(250, 180)
        Me.btnConsumos.Name = "btnConsumos"
        Me.btnConsumos.Size = New System.Drawing.Size(120, 55)
        Me.btnConsumos.TabIndex = 167
        Me.btnConsumos.UseVisualStyleBackColor = False
        '
        'btnCreSi
        '
        Me.btnCreSi.BackColor = System.Drawing.SystemColors.Control
        Me.btnCreSi.BackgroundImage = CType(resources.GetObject("btnCreSi.BackgroundImage"), System.Drawing.Image)
        Me.btnCreSi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreSi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCreSi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreSi.ForeColor = System.Drawing.Color.White
        Me.btnCreSi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCreSi.Location = New System.Drawing.Point(129, 67)
        Me.btnCreSi.Name = "btnCreSi"
        Me.btnCreSi.Size = New System.Drawing.Size(120, 55)
        Me.btnCreSi.TabIndex = 138
        Me.btnCreSi.UseVisualStyleBackColor = False
        '
        'btnConCli
        '
        Me.btnConCli.BackColor = System.Drawing.SystemColors.Control
        Me.btnConCli.BackgroundImage = CType(resources.GetObject("btnConCli.BackgroundImage"), System.Drawing.Image)
        Me.btnConCli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConCli.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConCli.ForeColor = System.Drawing.Color.White
        Me.btnConCli.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConCli.Location = New System.Drawing.Point(250, 237)
        Me.btnConCli.Name = "btnConCli"
        Me.btnConCli.Size = New System.Drawing.Size(120, 55)
        Me.btnConCli.TabIndex = 137
        Me.btnConCli.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(371, 237)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 55)
        Me.Button2.TabIndex = 136
        Me.Button2.UseVisualStyleBackColor = False
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(3, 127)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(120, 55)
        Me.btnEnter.TabIndex = 135
        Me.btnEnter.UseVisualStyleBackColor = False
        '
        'btnImp
        '
        Me.btnImp.BackColor = System.Drawing.SystemColors.Control
        Me.btnImp.BackgroundImage = CType(resources.GetObject("btnImp.BackgroundImage"), System.Drawing.Image)
        Me.btnImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImp.FlatAppearance.BorderSize = 0
        Me.btnImp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImp.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImp.Location = New System.Drawing.Point(247, 14)
        Me.btnImp.Name = "btnImp"
        Me.btnImp.Size = New System.Drawing.Size(120, 55)
        Me.btnImp.TabIndex = 134
        Me.btnImp.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(431, 692)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 60)
        Me.Button1.TabIndex = 133
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'btnCanc
        '
        Me.btnCanc.BackColor = System.Drawing.SystemColors.Control
        Me.btnCanc.BackgroundImage = CType(resources.GetObject("btnCanc.BackgroundImage"), System.Drawing.Image)
        Me.btnCanc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCanc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCanc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCanc.ForeColor = System.Drawing.Color.White
        Me.btnCanc.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCanc.Location = New System.Drawing.Point(129, 237)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(120, 55)
        Me.btnCanc.TabIndex = 125
        Me.btnCanc.UseVisualStyleBackColor = False
        '
        'btnEnviar
        '
        Me.btnEnviar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnviar.BackgroundImage = CType(resources.GetObject("btnEnviar.BackgroundImage"), System.Drawing.Image)
        Me.btnEnviar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviar.ForeColor = System.Drawing.Color.White
        Me.btnEnviar.Location = New System.Drawing.Point(371, 180)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(120, 55)
        Me.btnEnviar.TabIndex = 124
        Me.btnEnviar.UseVisualStyleBackColor = False
        '
        'btnFolModif
        '
        Me.btnFolModif.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolModif.BackgroundImage = CType(resources.GetObject("btnFolModif.BackgroundImage"), System.Drawing.Image)
        Me.btnFolModif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolModif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolModif.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolModif.ForeColor = System.Drawing.Color.White
        Me.btnFolModif.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolModif.Location = New System.Drawing.Point(371, 407)
        Me.btnFolModif.Name = "btnFolModif"
        Me.btnFolModif.Size = New System.Drawing.Size(120, 55)
        Me.btnFolModif.TabIndex = 121
        Me.btnFolModif.UseVisualStyleBackColor = False
        '
        'btnFolCan
        '
        Me.btnFolCan.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolCan.BackgroundImage = CType(resources.GetObject("btnFolCan.BackgroundImage"), System.Drawing.Image)
        Me.btnFolCan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolCan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolCan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolCan.ForeColor = System.Drawing.Color.White
        Me.btnFolCan.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolCan.Location = New System.Drawing.Point(373, 293)
        Me.btnFolCan.Name = "btnFolCan"
        Me.btnFolCan.Size = New System.Drawing.Size(120, 55)
        Me.btnFolCan.TabIndex = 120
        Me.btnFolCan.UseVisualStyleBackColor = False
        '
        'btnAudCta
        '
        Me.btnAudCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnAudCta.BackgroundImage = CType(resources.GetObject("btnAudCta.BackgroundImage"), System.Drawing.Image)
        Me.btnAudCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAudCta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAudCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAudCta.ForeColor = System.Drawing.Color.White
        Me.btnAudCta.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAudCta.Location = New System.Drawing.Point(129, 11)
        Me.btnAudCta.Name = "btnAudCta"
        Me.btnAudCta.Size = New System.Drawing.Size(120, 55)
        Me.btnAudCta.TabIndex = 119
        Me.btnAudCta.UseVisualStyleBackColor = False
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
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSalir.Location = New System.Drawing.Point(247, 126)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 55)
        Me.btnSalir.TabIndex = 117
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnSec1
        '
        Me.btnSec1.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec1.BackgroundImage = CType(resources.GetObject("btnSec1.BackgroundImage"), System.Drawing.Image)
        Me.btnSec1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec1.FlatAppearance.BorderSize = 0
        Me.btnSec1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSec1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec1.ForeColor = System.Drawing.Color.White
        Me.btnSec1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec1.Location = New System.Drawing.Point(370, 352)
        Me.btnSec1.Name = "btnSec1"
        Me.btnSec1.Size = New System.Drawing.Size(120, 55)
        Me.btnSec1.TabIndex = 116
        Me.btnSec1.Text = "Sección 1"
        Me.btnSec1.UseVisualStyleBackColor = False
        '
        'btnLle
        '
        Me.btnLle.BackColor = System.Drawing.SystemColors.Control
        Me.btnLle.BackgroundImage = CType(resources.GetObject("btnLle.BackgroundImage"), System.Drawing.Image)
        Me.btnLle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLle.FlatAppearance.BorderSize = 0
        Me.btnLle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLle.ForeColor = System.Drawing.Color.White
        Me.btnLle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLle.Location = New System.Drawing.Point(125, 70)
        Me.btnLle.Name = "btnLle"
        Me.btnLle.Size = New System.Drawing.Size(120, 55)
        Me.btnLle.TabIndex = 115
        Me.btnLle.UseVisualStyleBackColor = False
        '
        'btnAudTie
        '
        Me.btnAudTie.BackColor = System.Drawing.SystemColors.Control
        Me.btnAudTie.BackgroundImage = CType(resources.GetObject("btnAudTie.BackgroundImage"), System.Drawing.Image)
        Me.btnAudTie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAudTie.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAudTie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAudTie.ForeColor = System.Drawing.Color.Black
        Me.btnAudTie.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAudTie.Location = New System.Drawing.Point(8, 123)
        Me.btnAudTie.Name = "btnAudTie"
        Me.btnAudTie.Size = New System.Drawing.Size(120, 55)
        Me.btnAudTie.TabIndex = 122
        Me.btnAudTie.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.BackgroundImage = CType(resources.GetObject("btnImprimir.BackgroundImage"), System.Drawing.Image)
        Me.btnImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImprimir.FlatAppearance.BorderSize = 0
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.ForeColor = System.Drawing.Color.White
        Me.btnImprimir.Location = New System.Drawing.Point(3, 70)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(120, 55)
        Me.btnImprimir.TabIndex = 118
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'btnCreNo
        '
        Me.btnCreNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnCreNo.BackgroundImage = CType(resources.GetObject("btnCreNo.BackgroundImage"), System.Drawing.Image)
        Me.btnCreNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCreNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreNo.ForeColor = System.Drawing.Color.White
        Me.btnCreNo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCreNo.Location = New System.Drawing.Point(250, 67)
        Me.btnCreNo.Name = "btnCreNo"
        Me.btnCreNo.Size = New System.Drawing.Size(120, 55)
        Me.btnCreNo.TabIndex = 139
        Me.btnCreNo.UseVisualStyleBackColor = False
        '
        'btnImpDet
        '
        Me.btnImpDet.BackColor = System.Drawing.SystemColors.Control
        Me.btnImpDet.BackgroundImage = CType(resources.GetObject("btnImpDet.BackgroundImage"), System.Drawing.Image)
        Me.btnImpDet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpDet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImpDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpDet.ForeColor = System.Drawing.Color.White
        Me.btnImpDet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImpDet.Location = New System.Drawing.Point(371, 67)
        Me.btnImpDet.Name = "btnImpDet"
        Me.btnImpDet.Size = New System.Drawing.Size(120, 55)
        Me.btnImpDet.TabIndex = 140
        Me.btnImpDet.UseVisualStyleBackColor = False
        '
        'btn30
        '
        Me.btn30.BackgroundImage = CType(resources.GetObject("btn30.BackgroundImage"), System.Drawing.Image)
        Me.btn30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn30.FlatAppearance.BorderSize = 0
        Me.btn30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn30.Location = New System.Drawing.Point(370, 464)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(120, 55)
        Me.btn30.TabIndex = 151
        Me.btn30.Text = "30   Estadística de Ventas"
        '
        'btnAutMem
        '
        Me.btnAutMem.BackColor = System.Drawing.SystemColors.Control
        Me.btnAutMem.BackgroundImage = CType(resources.GetObject("btnAutMem.BackgroundImage"), System.Drawing.Image)
        Me.btnAutMem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAutMem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAutMem.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutMem.ForeColor = System.Drawing.Color.White
        Me.btnAutMem.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAutMem.Location = New System.Drawing.Point(8, 11)
        Me.btnAutMem.Name = "btnAutMem"
        Me.btnAutMem.Size = New System.Drawing.Size(120, 55)
        Me.btnAutMem.TabIndex = 152
        Me.btnAutMem.UseVisualStyleBackColor = False
        '
        'btnA
        '
        Me.btnA.BackColor = System.Drawing.SystemColors.Control
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnA.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnA.Location = New System.Drawing.Point(8, 237)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(120, 55)
        Me.btnA.TabIndex = 153
        Me.btnA.Text = "A"
        Me.btnA.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.BackgroundImage = CType(resources.GetObject("btnCancelar.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(129, 350)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(120, 55)
        Me.btnCancelar.TabIndex = 154
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnAbi
        '
        Me.btnAbi.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbi.BackgroundImage = CType(resources.GetObject("btnAbi.BackgroundImage"), System.Drawing.Image)
        Me.btnAbi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAbi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbi.ForeColor = System.Drawing.Color.White
        Me.btnAbi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAbi.Location = New System.Drawing.Point(129, 122)
        Me.btnAbi.Name = "btnAbi"
        Me.btnAbi.Size = New System.Drawing.Size(120, 55)
        Me.btnAbi.TabIndex = 155
        Me.btnAbi.UseVisualStyleBackColor = False
        '
        'btnCob
        '
        Me.btnCob.BackColor = System.Drawing.SystemColors.Control
        Me.btnCob.BackgroundImage = CType(resources.GetObject("btnCob.BackgroundImage"), System.Drawing.Image)
        Me.btnCob.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCob.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCob.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCob.ForeColor = System.Drawing.Color.White
        Me.btnCob.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCob.Location = New System.Drawing.Point(129, 407)
        Me.btnCob.Name = "btnCob"
        Me.btnCob.Size = New System.Drawing.Size(120, 55)
        Me.btnCob.TabIndex = 156
        Me.btnCob.UseVisualStyleBackColor = False
        '
        'btnTod
        '
        Me.btnTod.BackColor = System.Drawing.SystemColors.Control
        Me.btnTod.BackgroundImage = CType(resources.GetObject("btnTod.BackgroundImage"), System.Drawing.Image)
        Me.btnTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTod.FlatAppearance.BorderSize = 0
        Me.btnTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTod.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTod.ForeColor = System.Drawing.Color.White
        Me.btnTod.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTod.Location = New System.Drawing.Point(247, 240)
        Me.btnTod.Name = "btnTod"
        Me.btnTod.Size = New System.Drawing.Size(120, 55)
        Me.btnTod.TabIndex = 157
        Me.btnTod.UseVisualStyleBackColor = False
        '
        'btnSal
        '
        Me.btnSal.BackColor = System.Drawing.SystemColors.Control
        Me.btnSal.BackgroundImage = CType(resources.GetObject("btnSal.BackgroundImage"), System.Drawing.Image)
        Me.btnSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSal.FlatAppearance.BorderSize = 0
        Me.btnSal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSal.ForeColor = System.Drawing.Color.White
        Me.btnSal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSal.Location = New System.Drawing.Point(125, 521)
        Me.btnSal.Name = "btnSal"
        Me.btnSal.Size = New System.Drawing.Size(120, 55)
        Me.btnSal.TabIndex = 158
        Me.btnSal.UseVisualStyleBackColor = False
        '
        'btnEnt
        '
        Me.btnEnt.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnt.BackgroundImage = CType(resources.GetObject("btnEnt.BackgroundImage"), System.Drawing.Image)
        Me.btnEnt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnt.FlatAppearance.BorderSize = 0
        Me.btnEnt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnt.ForeColor = System.Drawing.Color.White
        Me.btnEnt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEnt.Location = New System.Drawing.Point(247, 184)
        Me.btnEnt.Name = "btnEnt"
        Me.btnEnt.Size = New System.Drawing.Size(120, 55)
        Me.btnEnt.TabIndex = 159
        Me.btnEnt.UseVisualStyleBackColor = False
        '
        'btnEntSal
        '
        Me.btnEntSal.BackColor = System.Drawing.SystemColors.Control
        Me.btnEntSal.BackgroundImage = CType(resources.GetObject("btnEntSal.BackgroundImage"), System.Drawing.Image)
        Me.btnEntSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEntSal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEntSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntSal.ForeColor = System.Drawing.Color.White
        Me.btnEntSal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEntSal.Location = New System.Drawing.Point(371, 123)
        Me.btnEntSal.Name = "btnEntSal"
        Me.btnEntSal.Size = New System.Drawing.Size(120, 55)
        Me.btnEntSal.TabIndex = 160
        Me.btnEntSal.UseVisualStyleBackColor = False
        '
        'btnEfe
        '
        Me.btnEfe.BackColor = System.Drawing.SystemColors.Control
        Me.btnEfe.BackgroundImage = CType(resources.GetObject("btnEfe.BackgroundImage"), System.Drawing.Image)
        Me.btnEfe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEfe.FlatAppearance.BorderSize = 0
        Me.btnEfe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEfe.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEfe.ForeColor = System.Drawing.Color.White
        Me.btnEfe.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEfe.Location = New System.Drawing.Point(247, 70)
        Me.btnEfe.Name = "btnEfe"
        Me.btnEfe.Size = New System.Drawing.Size(120, 55)
        Me.btnEfe.TabIndex = 161
        Me.btnEfe.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(125, 182)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(120, 55)
        Me.Button3.TabIndex = 162
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(247, 296)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 55)
        Me.Button4.TabIndex = 163
        Me.Button4.UseVisualStyleBackColor = False
        '
        'btnPagDls
        '
        Me.btnPagDls.BackColor = System.Drawing.SystemColors.Control
        Me.btnPagDls.BackgroundImage = CType(resources.GetObject("btnPagDls.BackgroundImage"), System.Drawing.Image)
        Me.btnPagDls.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPagDls.FlatAppearance.BorderSize = 0
        Me.btnPagDls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPagDls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPagDls.ForeColor = System.Drawing.Color.White
        Me.btnPagDls.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPagDls.Location = New System.Drawing.Point(125, 126)
        Me.btnPagDls.Name = "btnPagDls"
        Me.btnPagDls.Size = New System.Drawing.Size(120, 55)
        Me.btnPagDls.TabIndex = 164
        Me.btnPagDls.UseVisualStyleBackColor = False
        '
        'btnHom
        '
        Me.btnHom.BackColor = System.Drawing.SystemColors.Control
        Me.btnHom.BackgroundImage = CType(resources.GetObject("btnHom.BackgroundImage"), System.Drawing.Image)
        Me.btnHom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHom.FlatAppearance.BorderSize = 0
        Me.btnHom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHom.ForeColor = System.Drawing.Color.White
        Me.btnHom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHom.Location = New System.Drawing.Point(3, 14)
        Me.btnHom.Name = "btnHom"
        Me.btnHom.Size = New System.Drawing.Size(120, 55)
        Me.btnHom.TabIndex = 165
        Me.btnHom.UseVisualStyleBackColor = False
        '
        'btnMuj
        '
        Me.btnMuj.BackColor = System.Drawing.SystemColors.Control
        Me.btnMuj.BackgroundImage = CType(resources.GetObject("btnMuj.BackgroundImage"), System.Drawing.Image)
        Me.btnMuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMuj.FlatAppearance.BorderSize = 0
        Me.btnMuj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMuj.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMuj.ForeColor = System.Drawing.Color.White
        Me.btnMuj.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMuj.Location = New System.Drawing.Point(3, 409)
        Me.btnMuj.Name = "btnMuj"
        Me.btnMuj.Size = New System.Drawing.Size(120, 55)
        Me.btnMuj.TabIndex = 166
        Me.btnMuj.UseVisualStyleBackColor = False
        '
        'btnDom
        '
        Me.btnDom.BackColor = System.Drawing.SystemColors.Control
        Me.btnDom.BackgroundImage = CType(resources.GetObject("btnDom.BackgroundImage"), System.Drawing.Image)
        Me.btnDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDom.ForeColor = System.Drawing.Color.Black
        Me.btnDom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDom.Location = New System.Drawing.Point(6, 180)
        Me.btnDom.Name = "btnDom"
        Me.btnDom.Size = New System.Drawing.Size(120, 55)
        Me.btnDom.TabIndex = 172
        Me.btnDom.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.White
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button6.Location = New System.Drawing.Point(247, 408)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 55)
        Me.Button6.TabIndex = 173
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.White
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button7.Location = New System.Drawing.Point(247, 464)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 55)
        Me.Button7.TabIndex = 174
        Me.Button7.UseVisualStyleBackColor = False
        '
        'BtnNO
        '
        Me.BtnNO.BackgroundImage = CType(resources.GetObject("BtnNO.BackgroundImage"), System.Drawing.Image)
        Me.BtnNO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnNO.FlatAppearance.BorderSize = 0
        Me.BtnNO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNO.ForeColor = System.Drawing.Color.White
        Me.BtnNO.Location = New System.Drawing.Point(3, 521)
        Me.BtnNO.Name = "BtnNO"
        Me.BtnNO.Size = New System.Drawing.Size(120, 55)
        Me.BtnNO.TabIndex = 177
        Me.BtnNO.UseVisualStyleBackColor = True
        '
        'btnSI
        '
        Me.btnSI.BackgroundImage = CType(resources.GetObject("btnSI.BackgroundImage"), System.Drawing.Image)
        Me.btnSI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSI.FlatAppearance.BorderSize = 0
        Me.btnSI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI.ForeColor = System.Drawing.Color.White
        Me.btnSI.Location = New System.Drawing.Point(125, 464)
        Me.btnSI.Name = "btnSI"
        Me.btnSI.Size = New System.Drawing.Size(120, 55)
        Me.btnSI.TabIndex = 176
        Me.btnSI.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnPA)
        Me.GroupBox2.Controls.Add(Me.btn30)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Controls.Add(Me.btnRepAnt)
        Me.GroupBox2.Controls.Add(Me.btnPer)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.btnNvaTransf)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.btnImp)
        Me.GroupBox2.Controls.Add(Me.Button22)
        Me.GroupBox2.Controls.Add(Me.btnUnaNot)
        Me.GroupBox2.Controls.Add(Me.btnEnt)
        Me.GroupBox2.Controls.Add(Me.btnEfe)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.btnSec1)
        Me.GroupBox2.Controls.Add(Me.btnLle)
        Me.GroupBox2.Controls.Add(Me.btnEnter)
        Me.GroupBox2.Controls.Add(Me.btnMuj)
        Me.GroupBox2.Controls.Add(Me.btnRsvMes)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.btnInsFec)
        Me.GroupBox2.Controls.Add(Me.btnPluAgotado)
        Me.GroupBox2.Controls.Add(Me.btnImprimir)
        Me.GroupBox2.Controls.Add(Me.btnHom)
        Me.GroupBox2.Controls.Add(Me.btnImpEnUna)
        Me.GroupBox2.Controls.Add(Me.btnImpTod)
        Me.GroupBox2.Controls.Add(Me.btnReintentar)
        Me.GroupBox2.Controls.Add(Me.BtnNO)
        Me.GroupBox2.Controls.Add(Me.btnSI)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.btnTod)
        Me.GroupBox2.Controls.Add(Me.btnPagDls)
        Me.GroupBox2.Controls.Add(Me.btnSal)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Location = New System.Drawing.Point(511, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(498, 590)
        Me.GroupBox2.TabIndex = 109
        Me.GroupBox2.TabStop = False
        '
        'btnPA
        '
        Me.btnPA.BackColor = System.Drawing.Color.Blue
        Me.btnPA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPA.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPA.FlatAppearance.BorderSize = 0
        Me.btnPA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPA.ForeColor = System.Drawing.Color.White
        Me.btnPA.Location = New System.Drawing.Point(370, 521)
        Me.btnPA.Name = "btnPA"
        Me.btnPA.Size = New System.Drawing.Size(120, 55)
        Me.btnPA.TabIndex = 201
        Me.btnPA.Text = "Fondo de botones base"
        Me.btnPA.UseVisualStyleBackColor = False
        '
        'btnRepAnt
        '
        Me.btnRepAnt.BackColor = System.Drawing.SystemColors.Control
        Me.btnRepAnt.BackgroundImage = CType(resources.GetObject("btnRepAnt.BackgroundImage"), System.Drawing.Image)
        Me.btnRepAnt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRepAnt.FlatAppearance.BorderSize = 0
        Me.btnRepAnt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRepAnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRepAnt.ForeColor = System.Drawing.Color.White
        Me.btnRepAnt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRepAnt.Location = New System.Drawing.Point(125, 352)
        Me.btnRepAnt.Name = "btnRepAnt"
        Me.btnRepAnt.Size = New System.Drawing.Size(120, 55)
        Me.btnRepAnt.TabIndex = 195
        Me.btnRepAnt.UseVisualStyleBackColor = False
        '
        'btnNvaTransf
        '
        Me.btnNvaTransf.BackColor = System.Drawing.SystemColors.Control
        Me.btnNvaTransf.BackgroundImage = CType(resources.GetObject("btnNvaTransf.BackgroundImage"), System.Drawing.Image)
        Me.btnNvaTransf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNvaTransf.FlatAppearance.BorderSize = 0
        Me.btnNvaTransf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNvaTransf.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNvaTransf.ForeColor = System.Drawing.Color.White
        Me.btnNvaTransf.Location = New System.Drawing.Point(3, 465)
        Me.btnNvaTransf.Name = "btnNvaTransf"
        Me.btnNvaTransf.Size = New System.Drawing.Size(120, 55)
        Me.btnNvaTransf.TabIndex = 200
        Me.btnNvaTransf.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.SystemColors.Control
        Me.Button22.BackgroundImage = CType(resources.GetObject("Button22.BackgroundImage"), System.Drawing.Image)
        Me.Button22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button22.FlatAppearance.BorderSize = 0
        Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button22.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Location = New System.Drawing.Point(370, 408)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(120, 55)
        Me.Button22.TabIndex = 153
        Me.Button22.Text = "A"
        Me.Button22.UseVisualStyleBackColor = False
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
        Me.btnUnaNot.Location = New System.Drawing.Point(247, 352)
        Me.btnUnaNot.Name = "btnUnaNot"
        Me.btnUnaNot.Size = New System.Drawing.Size(120, 55)
        Me.btnUnaNot.TabIndex = 198
        Me.btnUnaNot.UseVisualStyleBackColor = False
        '
        'btnRsvMes
        '
        Me.btnRsvMes.BackgroundImage = CType(resources.GetObject("btnRsvMes.BackgroundImage"), System.Drawing.Image)
        Me.btnRsvMes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRsvMes.FlatAppearance.BorderSize = 0
        Me.btnRsvMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRsvMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRsvMes.Location = New System.Drawing.Point(125, 296)
        Me.btnRsvMes.Name = "btnRsvMes"
        Me.btnRsvMes.Size = New System.Drawing.Size(120, 55)
        Me.btnRsvMes.TabIndex = 197
        Me.btnRsvMes.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button13.FlatAppearance.BorderSize = 0
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Arial Black", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.White
        Me.Button13.Location = New System.Drawing.Point(125, 240)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(120, 55)
        Me.Button13.TabIndex = 196
        Me.Button13.UseVisualStyleBackColor = False
        '
        'btnInsFec
        '
        Me.btnInsFec.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsFec.BackgroundImage = CType(resources.GetObject("btnInsFec.BackgroundImage"), System.Drawing.Image)
        Me.btnInsFec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInsFec.FlatAppearance.BorderSize = 0
        Me.btnInsFec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInsFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsFec.ForeColor = System.Drawing.Color.White
        Me.btnInsFec.Location = New System.Drawing.Point(3, 353)
        Me.btnInsFec.Name = "btnInsFec"
        Me.btnInsFec.Size = New System.Drawing.Size(120, 55)
        Me.btnInsFec.TabIndex = 193
        Me.btnInsFec.Text = "Instalar fecha"
        Me.btnInsFec.UseVisualStyleBackColor = False
        '
        'btnPluAgotado
        '
        Me.btnPluAgotado.BackgroundImage = CType(resources.GetObject("btnPluAgotado.BackgroundImage"), System.Drawing.Image)
        Me.btnPluAgotado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPluAgotado.FlatAppearance.BorderSize = 0
        Me.btnPluAgotado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPluAgotado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPluAgotado.ForeColor = System.Drawing.Color.White
        Me.btnPluAgotado.Location = New System.Drawing.Point(125, 14)
        Me.btnPluAgotado.Name = "btnPluAgotado"
        Me.btnPluAgotado.Size = New System.Drawing.Size(120, 55)
        Me.btnPluAgotado.TabIndex = 191
        Me.btnPluAgotado.UseVisualStyleBackColor = True
        '
        'btnImpEnUna
        '
        Me.btnImpEnUna.BackgroundImage = CType(resources.GetObject("btnImpEnUna.BackgroundImage"), System.Drawing.Image)
        Me.btnImpEnUna.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpEnUna.FlatAppearance.BorderSize = 0
        Me.btnImpEnUna.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpEnUna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpEnUna.ForeColor = System.Drawing.Color.White
        Me.btnImpEnUna.Location = New System.Drawing.Point(3, 183)
        Me.btnImpEnUna.Name = "btnImpEnUna"
        Me.btnImpEnUna.Size = New System.Drawing.Size(120, 55)
        Me.btnImpEnUna.TabIndex = 188
        Me.btnImpEnUna.UseVisualStyleBackColor = True
        '
        'btnImpTod
        '
        Me.btnImpTod.BackgroundImage = CType(resources.GetObject("btnImpTod.BackgroundImage"), System.Drawing.Image)
        Me.btnImpTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpTod.FlatAppearance.BorderSize = 0
        Me.btnImpTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpTod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpTod.ForeColor = System.Drawing.Color.White
        Me.btnImpTod.Location = New System.Drawing.Point(3, 297)
        Me.btnImpTod.Name = "btnImpTod"
        Me.btnImpTod.Size = New System.Drawing.Size(120, 55)
        Me.btnImpTod.TabIndex = 187
        Me.btnImpTod.UseVisualStyleBackColor = True
        '
        'btnReintentar
        '
        Me.btnReintentar.BackgroundImage = CType(resources.GetObject("btnReintentar.BackgroundImage"), System.Drawing.Image)
        Me.btnReintentar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReintentar.FlatAppearance.BorderSize = 0
        Me.btnReintentar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReintentar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReintentar.ForeColor = System.Drawing.Color.White
        Me.btnReintentar.Location = New System.Drawing.Point(125, 408)
        Me.btnReintentar.Name = "btnReintentar"
        Me.btnReintentar.Size = New System.Drawing.Size(120, 55)
        Me.btnReintentar.TabIndex = 186
        Me.btnReintentar.UseVisualStyleBackColor = True
        '
        'btnFolio
        '
        Me.btnFolio.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolio.BackgroundImage = CType(resources.GetObject("btnFolio.BackgroundImage"), System.Drawing.Image)
        Me.btnFolio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolio.FlatAppearance.BorderSize = 0
        Me.btnFolio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolio.ForeColor = System.Drawing.Color.White
        Me.btnFolio.Location = New System.Drawing.Point(373, 405)
        Me.btnFolio.Name = "btnFolio"
        Me.btnFolio.Size = New System.Drawing.Size(120, 55)
        Me.btnFolio.TabIndex = 179
        Me.btnFolio.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.White
        Me.Button9.Location = New System.Drawing.Point(371, 350)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(120, 55)
        Me.Button9.TabIndex = 181
        Me.Button9.UseVisualStyleBackColor = False
        '
        'btnContinuar
        '
        Me.btnContinuar.BackgroundImage = CType(resources.GetObject("btnContinuar.BackgroundImage"), System.Drawing.Image)
        Me.btnContinuar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnContinuar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuar.Location = New System.Drawing.Point(8, 67)
        Me.btnContinuar.Name = "btnContinuar"
        Me.btnContinuar.Size = New System.Drawing.Size(120, 55)
        Me.btnContinuar.TabIndex = 184
        Me.btnContinuar.UseVisualStyleBackColor = True
        '
        'btnCancPed
        '
        Me.btnCancPed.BackgroundImage = CType(resources.GetObject("btnCancPed.BackgroundImage"), System.Drawing.Image)
        Me.btnCancPed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancPed.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancPed.ForeColor = System.Drawing.Color.White
        Me.btnCancPed.Location = New System.Drawing.Point(250, 405)
        Me.btnCancPed.Name = "btnCancPed"
        Me.btnCancPed.Size = New System.Drawing.Size(120, 55)
        Me.btnCancPed.TabIndex = 182
        Me.btnCancPed.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.White
        Me.Button8.Location = New System.Drawing.Point(250, 123)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 55)
        Me.Button8.TabIndex = 180
        Me.Button8.UseVisualStyleBackColor = False
        '
        'btnConsultar
        '
        Me.btnConsultar.BackgroundImage = CType(resources.GetObject("btnConsultar.BackgroundImage"), System.Drawing.Image)
        Me.btnConsultar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultar.ForeColor = System.Drawing.Color.White
        Me.btnConsultar.Location = New System.Drawing.Point(368, 11)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(120, 55)
        Me.btnConsultar.TabIndex = 178
        Me.btnConsultar.UseVisualStyleBackColor = True
        Me.btnConsultar.Visible = False
        '
        'Button10
        '
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Location = New System.Drawing.Point(250, 12)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(120, 55)
        Me.Button10.TabIndex = 185
        Me.Button10.UseVisualStyleBackColor = True
        '
        'btnActTodo
        '
        Me.btnActTodo.BackgroundImage = CType(resources.GetObject("btnActTodo.BackgroundImage"), System.Drawing.Image)
        Me.btnActTodo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActTodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActTodo.ForeColor = System.Drawing.Color.White
        Me.btnActTodo.Location = New System.Drawing.Point(8, 293)
        Me.btnActTodo.Name = "btnActTodo"
        Me.btnActTodo.Size = New System.Drawing.Size(120, 55)
        Me.btnActTodo.TabIndex = 189
        Me.btnActTodo.UseVisualStyleBackColor = True
        '
        'btnActPlu
        '
        Me.btnActPlu.BackgroundImage = CType(resources.GetObject("btnActPlu.BackgroundImage"), System.Drawing.Image)
        Me.btnActPlu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActPlu.ForeColor = System.Drawing.Color.White
        Me.btnActPlu.Location = New System.Drawing.Point(8, 348)
        Me.btnActPlu.Name = "btnActPlu"
        Me.btnActPlu.Size = New System.Drawing.Size(120, 55)
        Me.btnActPlu.TabIndex = 190
        Me.btnActPlu.UseVisualStyleBackColor = True
        '
        'btnAsigNot
        '
        Me.btnAsigNot.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsigNot.BackgroundImage = CType(resources.GetObject("btnAsigNot.BackgroundImage"), System.Drawing.Image)
        Me.btnAsigNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsigNot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAsigNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsigNot.ForeColor = System.Drawing.Color.White
        Me.btnAsigNot.Location = New System.Drawing.Point(129, 180)
        Me.btnAsigNot.Name = "btnAsigNot"
        Me.btnAsigNot.Size = New System.Drawing.Size(120, 55)
        Me.btnAsigNot.TabIndex = 199
        Me.btnAsigNot.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnAutMem)
        Me.GroupBox6.Controls.Add(Me.btnAsigNot)
        Me.GroupBox6.Controls.Add(Me.btnContinuar)
        Me.GroupBox6.Controls.Add(Me.btnAudTie)
        Me.GroupBox6.Controls.Add(Me.Button5)
        Me.GroupBox6.Controls.Add(Me.btnDom)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.btnCanc)
        Me.GroupBox6.Controls.Add(Me.btnA)
        Me.GroupBox6.Controls.Add(Me.btnActTodo)
        Me.GroupBox6.Controls.Add(Me.btnCreSi)
        Me.GroupBox6.Controls.Add(Me.btnActPlu)
        Me.GroupBox6.Controls.Add(Me.Button11)
        Me.GroupBox6.Controls.Add(Me.btnFolModif)
        Me.GroupBox6.Controls.Add(Me.btnAudCta)
        Me.GroupBox6.Controls.Add(Me.btnConTel)
        Me.GroupBox6.Controls.Add(Me.Button10)
        Me.GroupBox6.Controls.Add(Me.btnAbi)
        Me.GroupBox6.Controls.Add(Me.btnEnviar)
        Me.GroupBox6.Controls.Add(Me.btnFolCan)
        Me.GroupBox6.Controls.Add(Me.btnCancelar)
        Me.GroupBox6.Controls.Add(Me.Button8)
        Me.GroupBox6.Controls.Add(Me.btnCob)
        Me.GroupBox6.Controls.Add(Me.btnCreNo)
        Me.GroupBox6.Controls.Add(Me.btnAqui)
        Me.GroupBox6.Controls.Add(Me.btnConsumos)
        Me.GroupBox6.Controls.Add(Me.btnConCli)
        Me.GroupBox6.Controls.Add(Me.btnCancPed)
        Me.GroupBox6.Controls.Add(Me.btnConsultar)
        Me.GroupBox6.Controls.Add(Me.Button9)
        Me.GroupBox6.Controls.Add(Me.btnImpDet)
        Me.GroupBox6.Controls.Add(Me.btnEntSal)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 154)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(494, 474)
        Me.GroupBox6.TabIndex = 110
        Me.GroupBox6.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.Button19)
        Me.GroupBox1.Controls.Add(Me.Button20)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Button23)
        Me.GroupBox1.Controls.Add(Me.Button24)
        Me.GroupBox1.Controls.Add(Me.Button25)
        Me.GroupBox1.Controls.Add(Me.Button26)
        Me.GroupBox1.Controls.Add(Me.Button27)
        Me.GroupBox1.Controls.Add(Me.Button28)
        Me.GroupBox1.Controls.Add(Me.Button29)
        Me.GroupBox1.Controls.Add(Me.Button30)
        Me.GroupBox1.Controls.Add(Me.Button31)
        Me.GroupBox1.Controls.Add(Me.Button32)
        Me.GroupBox1.Controls.Add(Me.Button33)
        Me.GroupBox1.Controls.Add(Me.Button34)
        Me.GroupBox1.Controls.Add(Me.Button35)
        Me.GroupBox1.Controls.Add(Me.Button36)
        Me.GroupBox1.Controls.Add(Me.Button37)
        Me.GroupBox1.Controls.Add(Me.Button38)
        Me.GroupBox1.Controls.Add(Me.Button39)
        Me.GroupBox1.Controls.Add(Me.Button40)
        Me.GroupBox1.Controls.Add(Me.Button41)
        Me.GroupBox1.Controls.Add(Me.btnFolio)
        Me.GroupBox1.Controls.Add(Me.Button42)
        Me.GroupBox1.Controls.Add(Me.Button43)
        Me.GroupBox1.Controls.Add(Me.Button44)
        Me.GroupBox1.Controls.Add(Me.Button45)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 154)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 474)
        Me.GroupBox1.TabIndex = 110
        Me.GroupBox1.TabStop = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.SystemColors.Control
        Me.Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button14.FlatAppearance.BorderSize = 0
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.White
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button14.Location = New System.Drawing.Point(8, 11)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(120, 55)
        Me.Button14.TabIndex = 152
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.SystemColors.Control
        Me.Button15.BackgroundImage = CType(resources.GetObject("Button15.BackgroundImage"), System.Drawing.Image)
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button15.FlatAppearance.BorderSize = 0
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.White
        Me.Button15.Location = New System.Drawing.Point(129, 124)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(120, 55)
        Me.Button15.TabIndex = 199
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackgroundImage = CType(resources.GetObject("Button16.BackgroundImage"), System.Drawing.Image)
        Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button16.FlatAppearance.BorderSize = 0
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(8, 67)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(120, 55)
        Me.Button16.TabIndex = 184
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.SystemColors.Control
        Me.Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button17.FlatAppearance.BorderSize = 0
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button17.Location = New System.Drawing.Point(8, 123)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(120, 55)
        Me.Button17.TabIndex = 122
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.SystemColors.Control
        Me.Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button18.FlatAppearance.BorderSize = 0
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.ForeColor = System.Drawing.Color.White
        Me.Button18.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button18.Location = New System.Drawing.Point(129, 237)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(120, 55)
        Me.Button18.TabIndex = 169
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.SystemColors.Control
        Me.Button19.BackgroundImage = CType(resources.GetObject("Button19.BackgroundImage"), System.Drawing.Image)
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button19.FlatAppearance.BorderSize = 0
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button19.Location = New System.Drawing.Point(8, 180)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(120, 55)
        Me.Button19.TabIndex = 172
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.SystemColors.Control
        Me.Button20.BackgroundImage = CType(resources.GetObject("Button20.BackgroundImage"), System.Drawing.Image)
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button20.FlatAppearance.BorderSize = 0
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.ForeColor = System.Drawing.Color.White
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button20.Location = New System.Drawing.Point(372, 181)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(120, 55)
        Me.Button20.TabIndex = 136
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.SystemColors.Control
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button21.FlatAppearance.BorderSize = 0
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.ForeColor = System.Drawing.Color.White
        Me.Button21.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button21.Location = New System.Drawing.Point(129, 181)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(120, 55)
        Me.Button21.TabIndex = 125
        Me.Button21.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.BackgroundImage = CType(resources.GetObject("Button23.BackgroundImage"), System.Drawing.Image)
        Me.Button23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button23.FlatAppearance.BorderSize = 0
        Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.ForeColor = System.Drawing.Color.White
        Me.Button23.Location = New System.Drawing.Point(6, 237)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(120, 55)
        Me.Button23.TabIndex = 189
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.SystemColors.Control
        Me.Button24.BackgroundImage = CType(resources.GetObject("Button24.BackgroundImage"), System.Drawing.Image)
        Me.Button24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button24.FlatAppearance.BorderSize = 0
        Me.Button24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.ForeColor = System.Drawing.Color.White
        Me.Button24.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button24.Location = New System.Drawing.Point(129, 11)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(120, 55)
        Me.Button24.TabIndex = 138
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button25.FlatAppearance.BorderSize = 0
        Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.ForeColor = System.Drawing.Color.White
        Me.Button25.Location = New System.Drawing.Point(6, 293)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(120, 55)
        Me.Button25.TabIndex = 190
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button26.FlatAppearance.BorderSize = 0
        Me.Button26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.ForeColor = System.Drawing.Color.White
        Me.Button26.Location = New System.Drawing.Point(6, 349)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(120, 55)
        Me.Button26.TabIndex = 192
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.SystemColors.Control
        Me.Button27.BackgroundImage = CType(resources.GetObject("Button27.BackgroundImage"), System.Drawing.Image)
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button27.FlatAppearance.BorderSize = 0
        Me.Button27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.ForeColor = System.Drawing.Color.White
        Me.Button27.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button27.Location = New System.Drawing.Point(372, 349)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(120, 55)
        Me.Button27.TabIndex = 121
        Me.Button27.UseVisualStyleBackColor = False
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.SystemColors.Control
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button28.FlatAppearance.BorderSize = 0
        Me.Button28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.ForeColor = System.Drawing.Color.White
        Me.Button28.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button28.Location = New System.Drawing.Point(8, 405)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(120, 55)
        Me.Button28.TabIndex = 119
        Me.Button28.UseVisualStyleBackColor = False
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.SystemColors.Control
        Me.Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Me.Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button29.FlatAppearance.BorderSize = 0
        Me.Button29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.ForeColor = System.Drawing.Color.White
        Me.Button29.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button29.Location = New System.Drawing.Point(250, 293)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(120, 55)
        Me.Button29.TabIndex = 168
        Me.Button29.UseVisualStyleBackColor = False
        '
        'Button30
        '
        Me.Button30.BackgroundImage = CType(resources.GetObject("Button30.BackgroundImage"), System.Drawing.Image)
        Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button30.FlatAppearance.BorderSize = 0
        Me.Button30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.ForeColor = System.Drawing.Color.Black
        Me.Button30.Location = New System.Drawing.Point(129, 405)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(120, 55)
        Me.Button30.TabIndex = 185
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.BackColor = System.Drawing.SystemColors.Control
        Me.Button31.BackgroundImage = CType(resources.GetObject("Button31.BackgroundImage"), System.Drawing.Image)
        Me.Button31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button31.FlatAppearance.BorderSize = 0
        Me.Button31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button31.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button31.ForeColor = System.Drawing.Color.White
        Me.Button31.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button31.Location = New System.Drawing.Point(129, 67)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(120, 55)
        Me.Button31.TabIndex = 155
        Me.Button31.UseVisualStyleBackColor = False
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.SystemColors.Control
        Me.Button32.BackgroundImage = CType(resources.GetObject("Button32.BackgroundImage"), System.Drawing.Image)
        Me.Button32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button32.FlatAppearance.BorderSize = 0
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.ForeColor = System.Drawing.Color.White
        Me.Button32.Location = New System.Drawing.Point(372, 124)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(120, 55)
        Me.Button32.TabIndex = 124
        Me.Button32.UseVisualStyleBackColor = False
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.SystemColors.Control
        Me.Button33.BackgroundImage = CType(resources.GetObject("Button33.BackgroundImage"), System.Drawing.Image)
        Me.Button33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button33.FlatAppearance.BorderSize = 0
        Me.Button33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.ForeColor = System.Drawing.Color.White
        Me.Button33.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button33.Location = New System.Drawing.Point(372, 237)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(120, 55)
        Me.Button33.TabIndex = 120
        Me.Button33.UseVisualStyleBackColor = False
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.SystemColors.Control
        Me.Button34.BackgroundImage = CType(resources.GetObject("Button34.BackgroundImage"), System.Drawing.Image)
        Me.Button34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button34.FlatAppearance.BorderSize = 0
        Me.Button34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button34.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Location = New System.Drawing.Point(129, 293)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(120, 55)
        Me.Button34.TabIndex = 154
        Me.Button34.UseVisualStyleBackColor = False
        '
        'Button35
        '
        Me.Button35.BackColor = System.Drawing.SystemColors.Control
        Me.Button35.BackgroundImage = CType(resources.GetObject("Button35.BackgroundImage"), System.Drawing.Image)
        Me.Button35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button35.FlatAppearance.BorderSize = 0
        Me.Button35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.ForeColor = System.Drawing.Color.White
        Me.Button35.Location = New System.Drawing.Point(250, 67)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(120, 55)
        Me.Button35.TabIndex = 180
        Me.Button35.UseVisualStyleBackColor = False
        '
        'Button36
        '
        Me.Button36.BackColor = System.Drawing.SystemColors.Control
        Me.Button36.BackgroundImage = CType(resources.GetObject("Button36.BackgroundImage"), System.Drawing.Image)
        Me.Button36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button36.FlatAppearance.BorderSize = 0
        Me.Button36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button36.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button36.ForeColor = System.Drawing.Color.White
        Me.Button36.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button36.Location = New System.Drawing.Point(129, 349)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(120, 55)
        Me.Button36.TabIndex = 156
        Me.Button36.UseVisualStyleBackColor = False
        '
        'Button37
        '
        Me.Button37.BackColor = System.Drawing.SystemColors.Control
        Me.Button37.BackgroundImage = CType(resources.GetObject("Button37.BackgroundImage"), System.Drawing.Image)
        Me.Button37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button37.FlatAppearance.BorderSize = 0
        Me.Button37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.ForeColor = System.Drawing.Color.White
        Me.Button37.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button37.Location = New System.Drawing.Point(250, 11)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(120, 55)
        Me.Button37.TabIndex = 139
        Me.Button37.UseVisualStyleBackColor = False
        '
        'Button38
        '
        Me.Button38.BackColor = System.Drawing.SystemColors.Control
        Me.Button38.BackgroundImage = CType(resources.GetObject("Button38.BackgroundImage"), System.Drawing.Image)
        Me.Button38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button38.FlatAppearance.BorderSize = 0
        Me.Button38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.ForeColor = System.Drawing.Color.White
        Me.Button38.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button38.Location = New System.Drawing.Point(250, 237)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(120, 55)
        Me.Button38.TabIndex = 170
        Me.Button38.UseVisualStyleBackColor = False
        '
        'Button39
        '
        Me.Button39.BackColor = System.Drawing.SystemColors.Control
        Me.Button39.BackgroundImage = CType(resources.GetObject("Button39.BackgroundImage"), System.Drawing.Image)
        Me.Button39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button39.FlatAppearance.BorderSize = 0
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.ForeColor = System.Drawing.Color.White
        Me.Button39.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button39.Location = New System.Drawing.Point(250, 124)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(120, 55)
        Me.Button39.TabIndex = 167
        Me.Button39.UseVisualStyleBackColor = False
        '
        'Button40
        '
        Me.Button40.BackColor = System.Drawing.SystemColors.Control
        Me.Button40.BackgroundImage = CType(resources.GetObject("Button40.BackgroundImage"), System.Drawing.Image)
        Me.Button40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button40.FlatAppearance.BorderSize = 0
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.ForeColor = System.Drawing.Color.White
        Me.Button40.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button40.Location = New System.Drawing.Point(250, 181)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(120, 55)
        Me.Button40.TabIndex = 137
        Me.Button40.UseVisualStyleBackColor = False
        '
        'Button41
        '
        Me.Button41.BackgroundImage = CType(resources.GetObject("Button41.BackgroundImage"), System.Drawing.Image)
        Me.Button41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button41.FlatAppearance.BorderSize = 0
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.ForeColor = System.Drawing.Color.White
        Me.Button41.Location = New System.Drawing.Point(250, 349)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(120, 55)
        Me.Button41.TabIndex = 182
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.BackgroundImage = CType(resources.GetObject("Button42.BackgroundImage"), System.Drawing.Image)
        Me.Button42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button42.FlatAppearance.BorderSize = 0
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.ForeColor = System.Drawing.Color.White
        Me.Button42.Location = New System.Drawing.Point(250, 405)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(120, 55)
        Me.Button42.TabIndex = 178
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.BackColor = System.Drawing.SystemColors.Control
        Me.Button43.BackgroundImage = CType(resources.GetObject("Button43.BackgroundImage"), System.Drawing.Image)
        Me.Button43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button43.FlatAppearance.BorderSize = 0
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.ForeColor = System.Drawing.Color.White
        Me.Button43.Location = New System.Drawing.Point(372, 293)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(120, 55)
        Me.Button43.TabIndex = 181
        Me.Button43.UseVisualStyleBackColor = False
        '
        'Button44
        '
        Me.Button44.BackColor = System.Drawing.SystemColors.Control
        Me.Button44.BackgroundImage = CType(resources.GetObject("Button44.BackgroundImage"), System.Drawing.Image)
        Me.Button44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button44.FlatAppearance.BorderSize = 0
        Me.Button44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.ForeColor = System.Drawing.Color.White
        Me.Button44.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button44.Location = New System.Drawing.Point(372, 11)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(120, 55)
        Me.Button44.TabIndex = 140
        Me.Button44.UseVisualStyleBackColor = False
        '
        'Button45
        '
        Me.Button45.BackColor = System.Drawing.SystemColors.Control
        Me.Button45.BackgroundImage = CType(resources.GetObject("Button45.BackgroundImage"), System.Drawing.Image)
        Me.Button45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button45.FlatAppearance.BorderSize = 0
        Me.Button45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.ForeColor = System.Drawing.Color.White
        Me.Button45.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button45.Location = New System.Drawing.Point(372, 67)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(120, 55)
        Me.Button45.TabIndex = 160
        Me.Button45.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 639)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'frmPdv_OtrosBotones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 667)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_OtrosBotones"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Otros botones personalizado"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
