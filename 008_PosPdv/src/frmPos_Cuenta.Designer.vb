Partial Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_Cuenta))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.fraTeclado = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btn00 = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.tmrHora = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.btnMasOpciones = New System.Windows.Forms.Button
        Me.btnESefectivo = New System.Windows.Forms.Button
        Me.btnAdmMesas = New System.Windows.Forms.Button
        Me.btnDuplicado = New System.Windows.Forms.Button
        Me.btnIngInv = New System.Windows.Forms.Button
        Me.btnPluAgotado = New System.Windows.Forms.Button
        Me.btnOcuTec = New System.Windows.Forms.Button
        Me.btnLibConcEmp = New System.Windows.Forms.Button
        Me.btnCredito = New System.Windows.Forms.Button
        Me.btnCtasAbi = New System.Windows.Forms.Button
        Me.btnReportes = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnTrfCta = New System.Windows.Forms.Button
        Me.btnCtaAut = New System.Windows.Forms.Button
        Me.btnVtasDom = New System.Windows.Forms.Button
        Me.btnFinTurno = New System.Windows.Forms.Button
        Me.btnExhTec = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblEfeCaj = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRsv = New System.Windows.Forms.Label
        Me.btnOrd = New System.Windows.Forms.Button
        Me.lblCambio = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblloc = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNom = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPos = New System.Windows.Forms.Label
        Me.lblHora = New System.Windows.Forms.Label
        Me.lblFecha = New System.Windows.Forms.Label
        Me.lblCta = New System.Windows.Forms.Label
        Me.tmrOrd = New System.Windows.Forms.Timer(Me.components)
        Me.grdCdx = New System.Windows.Forms.DataGridView
        Me.Hor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VtaTot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MinEsp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomCta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Per = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Abr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Con = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cla = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Soc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Subt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Iva = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cam = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Caj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HorC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaCta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaEmp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Env = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumImp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cli = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TipVta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaAbi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolTxt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Porp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c91 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c92 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c93 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c94 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c95 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c96 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c97 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c98 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c99 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VtaNet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EfeNet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesTip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Muj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fwd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumNot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaEsEfe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumPro = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaWeb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FecImp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HorTot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnZ = New System.Windows.Forms.Button
        Me.btnY = New System.Windows.Forms.Button
        Me.btnX = New System.Windows.Forms.Button
        Me.btnW = New System.Windows.Forms.Button
        Me.btnV = New System.Windows.Forms.Button
        Me.btnU = New System.Windows.Forms.Button
        Me.btnT = New System.Windows.Forms.Button
        Me.btnS = New System.Windows.Forms.Button
        Me.btnR = New System.Windows.Forms.Button
        Me.btnQ = New System.Windows.Forms.Button
        Me.btnP = New System.Windows.Forms.Button
        Me.btnO = New System.Windows.Forms.Button
        Me.btnN = New System.Windows.Forms.Button
        Me.btnM = New System.Windows.Forms.Button
        Me.btnL = New System.Windows.Forms.Button
        Me.btnK = New System.Windows.Forms.Button
        Me.btnI = New System.Windows.Forms.Button
        Me.btnH = New System.Windows.Forms.Button
        Me.btnG = New System.Windows.Forms.Button
        Me.btnF = New System.Windows.Forms.Button
        Me.btnE = New System.Windows.Forms.Button
        Me.btnD = New System.Windows.Forms.Button
        Me.btnC = New System.Windows.Forms.Button
        Me.btnB = New System.Windows.Forms.Button
        Me.btnA = New System.Windows.Forms.Button
        Me.fraAlfa = New System.Windows.Forms.Panel
        Me.btnJ = New System.Windows.Forms.Button
        Me.fraTeclado.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraAlfa.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(14, 43)
        Me.txtCve.MaxLength = 6
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(241, 35)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "999999"
        '
        'fraTeclado
        '
        Me.fraTeclado.BackColor = System.Drawing.Color.White
        Me.fraTeclado.Controls.Add(Me.Label1)
        Me.fraTeclado.Controls.Add(Me.btnEnter)
        Me.fraTeclado.Controls.Add(Me.btnBack)
        Me.fraTeclado.Controls.Add(Me.btn00)
        Me.fraTeclado.Controls.Add(Me.btn0)
        Me.fraTeclado.Controls.Add(Me.btn9)
        Me.fraTeclado.Controls.Add(Me.txtCve)
        Me.fraTeclado.Controls.Add(Me.btn8)
        Me.fraTeclado.Controls.Add(Me.btn7)
        Me.fraTeclado.Controls.Add(Me.btn6)
        Me.fraTeclado.Controls.Add(Me.btn5)
        Me.fraTeclado.Controls.Add(Me.btn4)
        Me.fraTeclado.Controls.Add(Me.btn3)
        Me.fraTeclado.Controls.Add(Me.btn2)
        Me.fraTeclado.Controls.Add(Me.btn1)
        Me.fraTeclado.Location = New System.Drawing.Point(615, 104)
        Me.fraTeclado.Name = "fraTeclado"
        Me.fraTeclado.Size = New System.Drawing.Size(392, 505)
        Me.fraTeclado.TabIndex = 0
        Me.fraTeclado.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(327, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Ingresar número de CUENTA o seleccionar de la lista"
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(259, 396)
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
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBack.Location = New System.Drawing.Point(256, 42)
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
        Me.btn00.FlatAppearance.BorderSize = 0
        Me.btn00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn00.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn00.Location = New System.Drawing.Point(135, 396)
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
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(11, 396)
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
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(259, 84)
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
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(135, 84)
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
        Me.btn7.Location = New System.Drawing.Point(11, 84)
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
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(259, 188)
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
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(135, 188)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(120, 100)
        Me.btn5.TabIndex = 5
        Me.btn5.Text = " "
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
        Me.btn4.Location = New System.Drawing.Point(11, 188)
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
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(259, 292)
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
        Me.btn2.FlatAppearance.BorderSize = 0
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(135, 292)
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
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(11, 292)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(120, 100)
        Me.btn1.TabIndex = 1
        Me.btn1.UseVisualStyleBackColor = False
        '
        'tmrHora
        '
        Me.tmrHora.Interval = 1000
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.cmbWebColor)
        Me.GroupBox2.Controls.Add(Me.btnMasOpciones)
        Me.GroupBox2.Controls.Add(Me.btnESefectivo)
        Me.GroupBox2.Controls.Add(Me.btnAdmMesas)
        Me.GroupBox2.Controls.Add(Me.btnDuplicado)
        Me.GroupBox2.Controls.Add(Me.btnIngInv)
        Me.GroupBox2.Controls.Add(Me.btnPluAgotado)
        Me.GroupBox2.Controls.Add(Me.btnOcuTec)
        Me.GroupBox2.Controls.Add(Me.btnLibConcEmp)
        Me.GroupBox2.Controls.Add(Me.btnCredito)
        Me.GroupBox2.Controls.Add(Me.btnCtasAbi)
        Me.GroupBox2.Controls.Add(Me.btnReportes)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Controls.Add(Me.btnTrfCta)
        Me.GroupBox2.Controls.Add(Me.btnCtaAut)
        Me.GroupBox2.Controls.Add(Me.btnVtasDom)
        Me.GroupBox2.Controls.Add(Me.btnFinTurno)
        Me.GroupBox2.Controls.Add(Me.btnExhTec)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 610)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1005, 148)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(956, 119)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'btnMasOpciones
        '
        Me.btnMasOpciones.BackColor = System.Drawing.SystemColors.Control
        Me.btnMasOpciones.BackgroundImage = CType(resources.GetObject("btnMasOpciones.BackgroundImage"), System.Drawing.Image)
        Me.btnMasOpciones.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMasOpciones.FlatAppearance.BorderSize = 0
        Me.btnMasOpciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMasOpciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMasOpciones.ForeColor = System.Drawing.Color.White
        Me.btnMasOpciones.Location = New System.Drawing.Point(869, 9)
        Me.btnMasOpciones.Name = "btnMasOpciones"
        Me.btnMasOpciones.Size = New System.Drawing.Size(120, 65)
        Me.btnMasOpciones.TabIndex = 42
        Me.btnMasOpciones.UseVisualStyleBackColor = False
        '
        'btnESefectivo
        '
        Me.btnESefectivo.BackColor = System.Drawing.SystemColors.Control
        Me.btnESefectivo.BackgroundImage = CType(resources.GetObject("btnESefectivo.BackgroundImage"), System.Drawing.Image)
        Me.btnESefectivo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnESefectivo.FlatAppearance.BorderSize = 0
        Me.btnESefectivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnESefectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnESefectivo.ForeColor = System.Drawing.Color.White
        Me.btnESefectivo.Location = New System.Drawing.Point(745, 9)
        Me.btnESefectivo.Name = "btnESefectivo"
        Me.btnESefectivo.Size = New System.Drawing.Size(120, 65)
        Me.btnESefectivo.TabIndex = 41
        Me.btnESefectivo.Text = " "
        Me.btnESefectivo.UseVisualStyleBackColor = False
        '
        'btnAdmMesas
        '
        Me.btnAdmMesas.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdmMesas.BackgroundImage = CType(resources.GetObject("btnAdmMesas.BackgroundImage"), System.Drawing.Image)
        Me.btnAdmMesas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdmMesas.FlatAppearance.BorderSize = 0
        Me.btnAdmMesas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdmMesas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdmMesas.ForeColor = System.Drawing.Color.White
        Me.btnAdmMesas.Location = New System.Drawing.Point(622, 9)
        Me.btnAdmMesas.Name = "btnAdmMesas"
        Me.btnAdmMesas.Size = New System.Drawing.Size(120, 65)
        Me.btnAdmMesas.TabIndex = 40
        Me.btnAdmMesas.UseVisualStyleBackColor = False
        '
        'btnDuplicado
        '
        Me.btnDuplicado.BackColor = System.Drawing.SystemColors.Control
        Me.btnDuplicado.BackgroundImage = CType(resources.GetObject("btnDuplicado.BackgroundImage"), System.Drawing.Image)
        Me.btnDuplicado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDuplicado.FlatAppearance.BorderSize = 0
        Me.btnDuplicado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuplicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicado.ForeColor = System.Drawing.Color.White
        Me.btnDuplicado.Location = New System.Drawing.Point(622, 77)
        Me.btnDuplicado.Name = "btnDuplicado"
        Me.btnDuplicado.Size = New System.Drawing.Size(120, 65)
        Me.btnDuplicado.TabIndex = 39
        Me.btnDuplicado.UseVisualStyleBackColor = False
        '
        'btnIngInv
        '
        Me.btnIngInv.BackColor = System.Drawing.SystemColors.Control
        Me.btnIngInv.BackgroundImage = CType(resources.GetObject("btnIngInv.BackgroundImage"), System.Drawing.Image)
        Me.btnIngInv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIngInv.FlatAppearance.BorderSize = 0
        Me.btnIngInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIngInv.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIngInv.ForeColor = System.Drawing.Color.White
        Me.btnIngInv.Location = New System.Drawing.Point(499, 77)
        Me.btnIngInv.Name = "btnIngInv"
        Me.btnIngInv.Size = New System.Drawing.Size(120, 65)
        Me.btnIngInv.TabIndex = 27
        Me.btnIngInv.UseVisualStyleBackColor = False
        '
        'btnPluAgotado
        '
        Me.btnPluAgotado.BackColor = System.Drawing.SystemColors.Control
        Me.btnPluAgotado.BackgroundImage = CType(resources.GetObject("btnPluAgotado.BackgroundImage"), System.Drawing.Image)
        Me.btnPluAgotado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPluAgotado.FlatAppearance.BorderSize = 0
        Me.btnPluAgotado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPluAgotado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPluAgotado.ForeColor = System.Drawing.Color.White
        Me.btnPluAgotado.Location = New System.Drawing.Point(376, 77)
        Me.btnPluAgotado.Name = "btnPluAgotado"
        Me.btnPluAgotado.Size = New System.Drawing.Size(120, 65)
        Me.btnPluAgotado.TabIndex = 26
        Me.btnPluAgotado.UseVisualStyleBackColor = False
        '
        'btnOcuTec
        '
        Me.btnOcuTec.BackColor = System.Drawing.SystemColors.Control
        Me.btnOcuTec.BackgroundImage = CType(resources.GetObject("btnOcuTec.BackgroundImage"), System.Drawing.Image)
        Me.btnOcuTec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOcuTec.FlatAppearance.BorderSize = 0
        Me.btnOcuTec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOcuTec.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOcuTec.ForeColor = System.Drawing.Color.Black
        Me.btnOcuTec.Location = New System.Drawing.Point(6, 77)
        Me.btnOcuTec.Name = "btnOcuTec"
        Me.btnOcuTec.Size = New System.Drawing.Size(120, 65)
        Me.btnOcuTec.TabIndex = 25
        Me.btnOcuTec.UseVisualStyleBackColor = False
        '
        'btnLibConcEmp
        '
        Me.btnLibConcEmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnLibConcEmp.BackgroundImage = CType(resources.GetObject("btnLibConcEmp.BackgroundImage"), System.Drawing.Image)
        Me.btnLibConcEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLibConcEmp.FlatAppearance.BorderSize = 0
        Me.btnLibConcEmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLibConcEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLibConcEmp.ForeColor = System.Drawing.Color.White
        Me.btnLibConcEmp.Location = New System.Drawing.Point(745, 77)
        Me.btnLibConcEmp.Name = "btnLibConcEmp"
        Me.btnLibConcEmp.Size = New System.Drawing.Size(120, 65)
        Me.btnLibConcEmp.TabIndex = 24
        Me.btnLibConcEmp.UseVisualStyleBackColor = False
        '
        'btnCredito
        '
        Me.btnCredito.BackColor = System.Drawing.SystemColors.Control
        Me.btnCredito.BackgroundImage = CType(resources.GetObject("btnCredito.BackgroundImage"), System.Drawing.Image)
        Me.btnCredito.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCredito.FlatAppearance.BorderSize = 0
        Me.btnCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCredito.ForeColor = System.Drawing.Color.White
        Me.btnCredito.Location = New System.Drawing.Point(253, 77)
        Me.btnCredito.Name = "btnCredito"
        Me.btnCredito.Size = New System.Drawing.Size(120, 65)
        Me.btnCredito.TabIndex = 23
        Me.btnCredito.UseVisualStyleBackColor = False
        '
        'btnCtasAbi
        '
        Me.btnCtasAbi.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtasAbi.BackgroundImage = CType(resources.GetObject("btnCtasAbi.BackgroundImage"), System.Drawing.Image)
        Me.btnCtasAbi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCtasAbi.FlatAppearance.BorderSize = 0
        Me.btnCtasAbi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtasAbi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCtasAbi.ForeColor = System.Drawing.Color.White
        Me.btnCtasAbi.Location = New System.Drawing.Point(253, 9)
        Me.btnCtasAbi.Name = "btnCtasAbi"
        Me.btnCtasAbi.Size = New System.Drawing.Size(120, 65)
        Me.btnCtasAbi.TabIndex = 22
        Me.btnCtasAbi.UseVisualStyleBackColor = False
        '
        'btnReportes
        '
        Me.btnReportes.BackColor = System.Drawing.SystemColors.Control
        Me.btnReportes.BackgroundImage = CType(resources.GetObject("btnReportes.BackgroundImage"), System.Drawing.Image)
        Me.btnReportes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReportes.FlatAppearance.BorderSize = 0
        Me.btnReportes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReportes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReportes.ForeColor = System.Drawing.Color.White
        Me.btnReportes.Location = New System.Drawing.Point(131, 9)
        Me.btnReportes.Name = "btnReportes"
        Me.btnReportes.Size = New System.Drawing.Size(120, 65)
        Me.btnReportes.TabIndex = 21
        Me.btnReportes.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(869, 77)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 18
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnTrfCta
        '
        Me.btnTrfCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnTrfCta.BackgroundImage = CType(resources.GetObject("btnTrfCta.BackgroundImage"), System.Drawing.Image)
        Me.btnTrfCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTrfCta.FlatAppearance.BorderSize = 0
        Me.btnTrfCta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrfCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrfCta.ForeColor = System.Drawing.Color.White
        Me.btnTrfCta.Location = New System.Drawing.Point(131, 77)
        Me.btnTrfCta.Name = "btnTrfCta"
        Me.btnTrfCta.Size = New System.Drawing.Size(120, 65)
        Me.btnTrfCta.TabIndex = 16
        Me.btnTrfCta.UseVisualStyleBackColor = False
        '
        'btnCtaAut
        '
        Me.btnCtaAut.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtaAut.BackgroundImage = CType(resources.GetObject("btnCtaAut.BackgroundImage"), System.Drawing.Image)
        Me.btnCtaAut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCtaAut.FlatAppearance.BorderSize = 0
        Me.btnCtaAut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtaAut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCtaAut.ForeColor = System.Drawing.Color.White
        Me.btnCtaAut.Location = New System.Drawing.Point(376, 9)
        Me.btnCtaAut.Name = "btnCtaAut"
        Me.btnCtaAut.Size = New System.Drawing.Size(120, 65)
        Me.btnCtaAut.TabIndex = 14
        Me.btnCtaAut.UseVisualStyleBackColor = False
        '
        'btnVtasDom
        '
        Me.btnVtasDom.BackColor = System.Drawing.SystemColors.Control
        Me.btnVtasDom.BackgroundImage = CType(resources.GetObject("btnVtasDom.BackgroundImage"), System.Drawing.Image)
        Me.btnVtasDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVtasDom.FlatAppearance.BorderSize = 0
        Me.btnVtasDom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVtasDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVtasDom.Location = New System.Drawing.Point(499, 9)
        Me.btnVtasDom.Name = "btnVtasDom"
        Me.btnVtasDom.Size = New System.Drawing.Size(120, 65)
        Me.btnVtasDom.TabIndex = 13
        Me.btnVtasDom.UseVisualStyleBackColor = False
        '
        'btnFinTurno
        '
        Me.btnFinTurno.BackColor = System.Drawing.SystemColors.Control
        Me.btnFinTurno.BackgroundImage = CType(resources.GetObject("btnFinTurno.BackgroundImage"), System.Drawing.Image)
        Me.btnFinTurno.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFinTurno.FlatAppearance.BorderSize = 0
        Me.btnFinTurno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinTurno.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinTurno.ForeColor = System.Drawing.Color.White
        Me.btnFinTurno.Location = New System.Drawing.Point(6, 9)
        Me.btnFinTurno.Name = "btnFinTurno"
        Me.btnFinTurno.Size = New System.Drawing.Size(120, 65)
        Me.btnFinTurno.TabIndex = 11
        Me.btnFinTurno.UseVisualStyleBackColor = False
        '
        'btnExhTec
        '
        Me.btnExhTec.BackColor = System.Drawing.SystemColors.Control
        Me.btnExhTec.BackgroundImage = CType(resources.GetObject("btnExhTec.BackgroundImage"), System.Drawing.Image)
        Me.btnExhTec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExhTec.FlatAppearance.BorderSize = 0
        Me.btnExhTec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExhTec.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExhTec.ForeColor = System.Drawing.Color.Black
        Me.btnExhTec.Location = New System.Drawing.Point(6, 77)
        Me.btnExhTec.Name = "btnExhTec"
        Me.btnExhTec.Size = New System.Drawing.Size(120, 65)
        Me.btnExhTec.TabIndex = 64
        Me.btnExhTec.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox3.Controls.Add(Me.lblEfeCaj)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.btnOrd)
        Me.GroupBox3.Controls.Add(Me.lblCambio)
        Me.GroupBox3.Controls.Add(Me.lblReg)
        Me.GroupBox3.Controls.Add(Me.lblloc)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblNom)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lblPos)
        Me.GroupBox3.Controls.Add(Me.lblHora)
        Me.GroupBox3.Controls.Add(Me.lblFecha)
        Me.GroupBox3.Controls.Add(Me.lblCta)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1005, 82)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        '
        'lblEfeCaj
        '
        Me.lblEfeCaj.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblEfeCaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEfeCaj.ForeColor = System.Drawing.Color.White
        Me.lblEfeCaj.Location = New System.Drawing.Point(894, 52)
        Me.lblEfeCaj.Name = "lblEfeCaj"
        Me.lblEfeCaj.Size = New System.Drawing.Size(95, 21)
        Me.lblEfeCaj.TabIndex = 115
        Me.lblEfeCaj.Text = "999,999.99"
        Me.lblEfeCaj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRsv)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 48)
        Me.GroupBox1.TabIndex = 114
        Me.GroupBox1.TabStop = False
        '
        'lblRsv
        '
        Me.lblRsv.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblRsv.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRsv.ForeColor = System.Drawing.Color.White
        Me.lblRsv.Location = New System.Drawing.Point(6, 14)
        Me.lblRsv.Name = "lblRsv"
        Me.lblRsv.Size = New System.Drawing.Size(194, 24)
        Me.lblRsv.TabIndex = 113
        Me.lblRsv.Text = "12  Reservaciones"
        Me.lblRsv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOrd
        '
        Me.btnOrd.BackgroundImage = CType(resources.GetObject("btnOrd.BackgroundImage"), System.Drawing.Image)
        Me.btnOrd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrd.FlatAppearance.BorderSize = 0
        Me.btnOrd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrd.Location = New System.Drawing.Point(453, 39)
        Me.btnOrd.Name = "btnOrd"
        Me.btnOrd.Size = New System.Drawing.Size(88, 34)
        Me.btnOrd.TabIndex = 111
        Me.btnOrd.UseVisualStyleBackColor = True
        '
        'lblCambio
        '
        Me.lblCambio.BackColor = System.Drawing.Color.Red
        Me.lblCambio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCambio.ForeColor = System.Drawing.Color.White
        Me.lblCambio.Location = New System.Drawing.Point(714, 53)
        Me.lblCambio.Name = "lblCambio"
        Me.lblCambio.Size = New System.Drawing.Size(180, 21)
        Me.lblCambio.TabIndex = 110
        Me.lblCambio.Text = "CAMBIO        -99,999.00"
        Me.lblCambio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(559, 57)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(37, 16)
        Me.lblReg.TabIndex = 109
        Me.lblReg.Text = "5"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblloc
        '
        Me.lblloc.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblloc.ForeColor = System.Drawing.Color.White
        Me.lblloc.Location = New System.Drawing.Point(969, 16)
        Me.lblloc.Name = "lblloc"
        Me.lblloc.Size = New System.Drawing.Size(19, 21)
        Me.lblloc.TabIndex = 74
        Me.lblloc.Text = "1"
        Me.lblloc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(933, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 21)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "Loc"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNom
        '
        Me.lblNom.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNom.ForeColor = System.Drawing.Color.White
        Me.lblNom.Location = New System.Drawing.Point(619, 37)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(371, 15)
        Me.lblNom.TabIndex = 72
        Me.lblNom.Text = "1070  LIC ANA MARIA SOTO RUIZ"
        Me.lblNom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(858, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 21)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "Pos"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPos
        '
        Me.lblPos.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.ForeColor = System.Drawing.Color.White
        Me.lblPos.Location = New System.Drawing.Point(894, 16)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(36, 21)
        Me.lblPos.TabIndex = 70
        Me.lblPos.Text = " 05"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHora
        '
        Me.lblHora.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.White
        Me.lblHora.Location = New System.Drawing.Point(733, 16)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(125, 21)
        Me.lblHora.TabIndex = 68
        Me.lblHora.Text = "03:49:43 p.m."
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFecha
        '
        Me.lblFecha.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.White
        Me.lblFecha.Location = New System.Drawing.Point(623, 16)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(110, 21)
        Me.lblFecha.TabIndex = 69
        Me.lblFecha.Text = "06/01/2016"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCta
        '
        Me.lblCta.BackColor = System.Drawing.Color.MediumBlue
        Me.lblCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCta.ForeColor = System.Drawing.Color.White
        Me.lblCta.Location = New System.Drawing.Point(228, 29)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(198, 45)
        Me.lblCta.TabIndex = 60
        Me.lblCta.Text = "CUENTA"
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrOrd
        '
        Me.tmrOrd.Interval = 1000
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.Color.White
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Hor, Me.Cta, Me.VtaTot, Me.MinEsp, Me.NomCta, Me.Pos, Me.Per, Me.Nota, Me.Loc, Me.Abr, Me.NomC, Me.Dia, Me.Fec, Me.Con, Me.Cla, Me.Soc, Me.Subt, Me.Iva, Me.Cre, Me.Cam, Me.Caj, Me.Fol, Me.HorC, Me.StaCta, Me.NomL, Me.StaEmp, Me.Env, Me.NumImp, Me.Cli, Me.TipVta, Me.StaAbi, Me.FolTxt, Me.Porp, Me.c91, Me.c92, Me.c93, Me.c94, Me.c95, Me.c96, Me.c97, Me.c98, Me.c99, Me.VtaNet, Me.EfeNet, Me.Tip, Me.DesTip, Me.Hom, Me.Muj, Me.Fwd, Me.NumNot, Me.StaEsEfe, Me.NumPro, Me.Column1, Me.Column2, Me.StaWeb, Me.FecImp, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.HorTot})
        Me.grdCdx.Location = New System.Drawing.Point(5, 90)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.RowHeadersWidth = 24
        Me.grdCdx.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx.RowTemplate.Height = 30
        Me.grdCdx.RowTemplate.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(1001, 525)
        Me.grdCdx.TabIndex = 62
        '
        'Hor
        '
        Me.Hor.DataPropertyName = "aHor"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Hor.DefaultCellStyle = DataGridViewCellStyle1
        Me.Hor.HeaderText = "Hora"
        Me.Hor.Name = "Hor"
        Me.Hor.ReadOnly = True
        Me.Hor.Width = 50
        '
        'Cta
        '
        Me.Cta.DataPropertyName = "aCta"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Cta.DefaultCellStyle = DataGridViewCellStyle2
        Me.Cta.HeaderText = "  Cuenta"
        Me.Cta.Name = "Cta"
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 72
        '
        'VtaTot
        '
        Me.VtaTot.DataPropertyName = "aVtaTot"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.VtaTot.DefaultCellStyle = DataGridViewCellStyle3
        Me.VtaTot.HeaderText = "    Importe"
        Me.VtaTot.Name = "VtaTot"
        Me.VtaTot.Visible = False
        Me.VtaTot.Width = 85
        '
        'MinEsp
        '
        Me.MinEsp.DataPropertyName = "aMinEsp"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MinEsp.DefaultCellStyle = DataGridViewCellStyle4
        Me.MinEsp.HeaderText = "Min"
        Me.MinEsp.Name = "MinEsp"
        Me.MinEsp.ReadOnly = True
        Me.MinEsp.Width = 50
        '
        'NomCta
        '
        Me.NomCta.DataPropertyName = "aNomCta"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomCta.DefaultCellStyle = DataGridViewCellStyle5
        Me.NomCta.HeaderText = "Nombre de la cuenta"
        Me.NomCta.Name = "NomCta"
        Me.NomCta.ReadOnly = True
        Me.NomCta.Width = 135
        '
        'Pos
        '
        Me.Pos.DataPropertyName = "aPos"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Pos.DefaultCellStyle = DataGridViewCellStyle6
        Me.Pos.HeaderText = "Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 40
        '
        'Per
        '
        Me.Per.DataPropertyName = "aPer"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Per.DefaultCellStyle = DataGridViewCellStyle7
        Me.Per.HeaderText = "Per"
        Me.Per.Name = "Per"
        Me.Per.ReadOnly = True
        Me.Per.Width = 40
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle8
        Me.Nota.HeaderText = "Not"
        Me.Nota.Name = "Nota"
        Me.Nota.ReadOnly = True
        Me.Nota.Width = 40
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle9
        Me.Loc.HeaderText = "Loc"
        Me.Loc.Name = "Loc"
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 40
        '
        'Abr
        '
        Me.Abr.DataPropertyName = "aAbr"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Abr.DefaultCellStyle = DataGridViewCellStyle10
        Me.Abr.HeaderText = "Abre"
        Me.Abr.Name = "Abr"
        Me.Abr.ReadOnly = True
        Me.Abr.Width = 57
        '
        'NomC
        '
        Me.NomC.DataPropertyName = "aNomC"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomC.DefaultCellStyle = DataGridViewCellStyle11
        Me.NomC.HeaderText = "Nombre"
        Me.NomC.Name = "NomC"
        Me.NomC.ReadOnly = True
        Me.NomC.Width = 110
        '
        'Dia
        '
        Me.Dia.DataPropertyName = "aDia"
        Me.Dia.HeaderText = "Día"
        Me.Dia.Name = "Dia"
        Me.Dia.ReadOnly = True
        Me.Dia.Visible = False
        Me.Dia.Width = 35
        '
        'Fec
        '
        Me.Fec.DataPropertyName = "aFec"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle12
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.Name = "Fec"
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 105
        '
        'Con
        '
        Me.Con.DataPropertyName = "aCon"
        Me.Con.HeaderText = "Con"
        Me.Con.Name = "Con"
        Me.Con.Visible = False
        '
        'Cla
        '
        Me.Cla.DataPropertyName = "aCla"
        Me.Cla.HeaderText = "Cla"
        Me.Cla.Name = "Cla"
        Me.Cla.Visible = False
        '
        'Soc
        '
        Me.Soc.DataPropertyName = "aCli"
        Me.Soc.HeaderText = "Cliente"
        Me.Soc.Name = "Soc"
        Me.Soc.Visible = False
        '
        'Subt
        '
        Me.Subt.DataPropertyName = "aSub"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.Subt.DefaultCellStyle = DataGridViewCellStyle13
        Me.Subt.HeaderText = "        Subtotal"
        Me.Subt.Name = "Subt"
        Me.Subt.Visible = False
        '
        'Iva
        '
        Me.Iva.DataPropertyName = "aIva"
        Me.Iva.HeaderText = "Iva"
        Me.Iva.Name = "Iva"
        Me.Iva.Visible = False
        '
        'Cre
        '
        Me.Cre.DataPropertyName = "aCre"
        Me.Cre.HeaderText = "Credito"
        Me.Cre.Name = "Cre"
        Me.Cre.Visible = False
        '
        'Cam
        '
        Me.Cam.DataPropertyName = "aCam"
        Me.Cam.HeaderText = "Cambio"
        Me.Cam.Name = "Cam"
        Me.Cam.Visible = False
        '
        'Caj
        '
        Me.Caj.DataPropertyName = "aCaj"
        Me.Caj.HeaderText = "Cajero"
        Me.Caj.Name = "Caj"
        Me.Caj.Visible = False
        '
        'Fol
        '
        Me.Fol.DataPropertyName = "aFol"
        Me.Fol.HeaderText = "Folio"
        Me.Fol.Name = "Fol"
        Me.Fol.Visible = False
        '
        'HorC
        '
        Me.HorC.DataPropertyName = "aHrc"
        Me.HorC.HeaderText = "HoraC"
        Me.HorC.Name = "HorC"
        Me.HorC.Visible = False
        '
        'StaCta
        '
        Me.StaCta.DataPropertyName = "aStaCta"
        Me.StaCta.HeaderText = "StaCta"
        Me.StaCta.Name = "StaCta"
        Me.StaCta.Visible = False
        '
        'NomL
        '
        Me.NomL.DataPropertyName = "aNomL"
        Me.NomL.HeaderText = "Nombre"
        Me.NomL.Name = "NomL"
        Me.NomL.Visible = False
        '
        'StaEmp
        '
        Me.StaEmp.DataPropertyName = "aStaEmp"
        Me.StaEmp.HeaderText = "StaEmp"
        Me.StaEmp.Name = "StaEmp"
        Me.StaEmp.Visible = False
        '
        'Env
        '
        Me.Env.DataPropertyName = "aEnv"
        Me.Env.HeaderText = "Env"
        Me.Env.Name = "Env"
        Me.Env.Visible = False
        '
        'NumImp
        '
        Me.NumImp.DataPropertyName = "aNumImp"
        Me.NumImp.HeaderText = "NumImp"
        Me.NumImp.Name = "NumImp"
        Me.NumImp.Visible = False
        '
        'Cli
        '
        Me.Cli.DataPropertyName = "aCli"
        Me.Cli.HeaderText = "Cliente"
        Me.Cli.Name = "Cli"
        Me.Cli.Visible = False
        Me.Cli.Width = 20
        '
        'TipVta
        '
        Me.TipVta.DataPropertyName = "aTipVxt"
        Me.TipVta.HeaderText = "T"
        Me.TipVta.Name = "TipVta"
        Me.TipVta.Visible = False
        Me.TipVta.Width = 30
        '
        'StaAbi
        '
        Me.StaAbi.DataPropertyName = "aStaAbi"
        Me.StaAbi.HeaderText = "StaAbi"
        Me.StaAbi.Name = "StaAbi"
        Me.StaAbi.Visible = False
        '
        'FolTxt
        '
        Me.FolTxt.DataPropertyName = "aFolTxt"
        Me.FolTxt.HeaderText = "FolTxt"
        Me.FolTxt.Name = "FolTxt"
        Me.FolTxt.Visible = False
        '
        'Porp
        '
        Me.Porp.DataPropertyName = "aPro"
        Me.Porp.HeaderText = "Prop"
        Me.Porp.Name = "Porp"
        Me.Porp.Visible = False
        '
        'c91
        '
        Me.c91.DataPropertyName = "a91"
        Me.c91.HeaderText = "c91"
        Me.c91.Name = "c91"
        Me.c91.Visible = False
        '
        'c92
        '
        Me.c92.DataPropertyName = "a92"
        Me.c92.HeaderText = "c92"
        Me.c92.Name = "c92"
        Me.c92.Visible = False
        '
        'c93
        '
        Me.c93.DataPropertyName = "a93"
        Me.c93.HeaderText = "c93"
        Me.c93.Name = "c93"
        Me.c93.Visible = False
        '
        'c94
        '
        Me.c94.DataPropertyName = "a94"
        Me.c94.HeaderText = "c94"
        Me.c94.Name = "c94"
        Me.c94.Visible = False
        '
        'c95
        '
        Me.c95.DataPropertyName = "a95"
        Me.c95.HeaderText = "c95"
        Me.c95.Name = "c95"
        Me.c95.Visible = False
        '
        'c96
        '
        Me.c96.DataPropertyName = "a96"
        Me.c96.HeaderText = "c96"
        Me.c96.Name = "c96"
        Me.c96.Visible = False
        '
        'c97
        '
        Me.c97.DataPropertyName = "a97"
        Me.c97.HeaderText = "c97"
        Me.c97.Name = "c97"
        Me.c97.Visible = False
        '
        'c98
        '
        Me.c98.DataPropertyName = "a98"
        Me.c98.HeaderText = "c98"
        Me.c98.Name = "c98"
        Me.c98.Visible = False
        '
        'c99
        '
        Me.c99.DataPropertyName = "a99"
        Me.c99.HeaderText = "c99"
        Me.c99.Name = "c99"
        Me.c99.Visible = False
        '
        'VtaNet
        '
        Me.VtaNet.DataPropertyName = "aVtaNet"
        Me.VtaNet.HeaderText = "VtaNet"
        Me.VtaNet.Name = "VtaNet"
        Me.VtaNet.Visible = False
        '
        'EfeNet
        '
        Me.EfeNet.DataPropertyName = "aEfeNet"
        Me.EfeNet.HeaderText = "EfeNet"
        Me.EfeNet.Name = "EfeNet"
        Me.EfeNet.Visible = False
        '
        'Tip
        '
        Me.Tip.DataPropertyName = "aTip"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tip.DefaultCellStyle = DataGridViewCellStyle14
        Me.Tip.HeaderText = "Tip"
        Me.Tip.Name = "Tip"
        Me.Tip.Width = 35
        '
        'DesTip
        '
        Me.DesTip.DataPropertyName = "aDesTip"
        Me.DesTip.HeaderText = "Tipo"
        Me.DesTip.Name = "DesTip"
        Me.DesTip.Width = 130
        '
        'Hom
        '
        Me.Hom.DataPropertyName = "aHom"
        Me.Hom.HeaderText = "Hom"
        Me.Hom.Name = "Hom"
        Me.Hom.Visible = False
        '
        'Muj
        '
        Me.Muj.DataPropertyName = "aMuj"
        Me.Muj.HeaderText = "Muj"
        Me.Muj.Name = "Muj"
        Me.Muj.Visible = False
        '
        'Fwd
        '
        Me.Fwd.DataPropertyName = "aFwd"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Fwd.DefaultCellStyle = DataGridViewCellStyle15
        Me.Fwd.HeaderText = "VtaA"
        Me.Fwd.Name = "Fwd"
        Me.Fwd.Width = 40
        '
        'NumNot
        '
        Me.NumNot.DataPropertyName = "aNota"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NumNot.DefaultCellStyle = DataGridViewCellStyle16
        Me.NumNot.HeaderText = "Nota"
        Me.NumNot.Name = "NumNot"
        Me.NumNot.Visible = False
        Me.NumNot.Width = 40
        '
        'StaEsEfe
        '
        Me.StaEsEfe.DataPropertyName = "aStaEsEfe"
        Me.StaEsEfe.HeaderText = "StaEsEfe"
        Me.StaEsEfe.Name = "StaEsEfe"
        Me.StaEsEfe.Visible = False
        '
        'NumPro
        '
        Me.NumPro.DataPropertyName = "aNumPro"
        Me.NumPro.HeaderText = "Npro"
        Me.NumPro.Name = "NumPro"
        Me.NumPro.Width = 57
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "aSubCalc"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "aIvaCalc"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'StaWeb
        '
        Me.StaWeb.DataPropertyName = "aStaWeb"
        Me.StaWeb.HeaderText = "Column3"
        Me.StaWeb.Name = "StaWeb"
        Me.StaWeb.Visible = False
        '
        'FecImp
        '
        Me.FecImp.DataPropertyName = "aFecImp"
        Me.FecImp.HeaderText = "Column3"
        Me.FecImp.Name = "FecImp"
        Me.FecImp.Visible = False
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "aTarCer"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "aSalCer"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "aPagCer"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "aTarPun"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.Visible = False
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "aSalPun"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column8.Visible = False
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "aStaMan"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.Visible = False
        '
        'HorTot
        '
        Me.HorTot.DataPropertyName = "aHorTot"
        Me.HorTot.HeaderText = "Column3"
        Me.HorTot.Name = "HorTot"
        Me.HorTot.Visible = False
        '
        'btnZ
        '
        Me.btnZ.BackColor = System.Drawing.SystemColors.Control
        Me.btnZ.BackgroundImage = CType(resources.GetObject("btnZ.BackgroundImage"), System.Drawing.Image)
        Me.btnZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnZ.FlatAppearance.BorderSize = 0
        Me.btnZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZ.Location = New System.Drawing.Point(550, 49)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(38, 38)
        Me.btnZ.TabIndex = 57
        Me.btnZ.Text = "Z"
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'btnY
        '
        Me.btnY.BackColor = System.Drawing.SystemColors.Control
        Me.btnY.BackgroundImage = CType(resources.GetObject("btnY.BackgroundImage"), System.Drawing.Image)
        Me.btnY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnY.FlatAppearance.BorderSize = 0
        Me.btnY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnY.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnY.Location = New System.Drawing.Point(505, 49)
        Me.btnY.Name = "btnY"
        Me.btnY.Size = New System.Drawing.Size(38, 38)
        Me.btnY.TabIndex = 56
        Me.btnY.Text = "Y"
        Me.btnY.UseVisualStyleBackColor = False
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.SystemColors.Control
        Me.btnX.BackgroundImage = CType(resources.GetObject("btnX.BackgroundImage"), System.Drawing.Image)
        Me.btnX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnX.FlatAppearance.BorderSize = 0
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnX.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(460, 49)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(38, 38)
        Me.btnX.TabIndex = 55
        Me.btnX.Text = "X"
        Me.btnX.UseVisualStyleBackColor = False
        '
        'btnW
        '
        Me.btnW.BackColor = System.Drawing.SystemColors.Control
        Me.btnW.BackgroundImage = CType(resources.GetObject("btnW.BackgroundImage"), System.Drawing.Image)
        Me.btnW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnW.FlatAppearance.BorderSize = 0
        Me.btnW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnW.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnW.Location = New System.Drawing.Point(415, 49)
        Me.btnW.Name = "btnW"
        Me.btnW.Size = New System.Drawing.Size(38, 38)
        Me.btnW.TabIndex = 54
        Me.btnW.Text = "W"
        Me.btnW.UseVisualStyleBackColor = False
        '
        'btnV
        '
        Me.btnV.BackColor = System.Drawing.SystemColors.Control
        Me.btnV.BackgroundImage = CType(resources.GetObject("btnV.BackgroundImage"), System.Drawing.Image)
        Me.btnV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnV.FlatAppearance.BorderSize = 0
        Me.btnV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnV.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnV.Location = New System.Drawing.Point(370, 49)
        Me.btnV.Name = "btnV"
        Me.btnV.Size = New System.Drawing.Size(38, 38)
        Me.btnV.TabIndex = 53
        Me.btnV.Text = "V"
        Me.btnV.UseVisualStyleBackColor = False
        '
        'btnU
        '
        Me.btnU.BackColor = System.Drawing.SystemColors.Control
        Me.btnU.BackgroundImage = CType(resources.GetObject("btnU.BackgroundImage"), System.Drawing.Image)
        Me.btnU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnU.FlatAppearance.BorderSize = 0
        Me.btnU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnU.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnU.Location = New System.Drawing.Point(325, 49)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(38, 38)
        Me.btnU.TabIndex = 52
        Me.btnU.Text = "U"
        Me.btnU.UseVisualStyleBackColor = False
        '
        'btnT
        '
        Me.btnT.BackColor = System.Drawing.SystemColors.Control
        Me.btnT.BackgroundImage = CType(resources.GetObject("btnT.BackgroundImage"), System.Drawing.Image)
        Me.btnT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnT.FlatAppearance.BorderSize = 0
        Me.btnT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnT.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT.Location = New System.Drawing.Point(280, 49)
        Me.btnT.Name = "btnT"
        Me.btnT.Size = New System.Drawing.Size(38, 38)
        Me.btnT.TabIndex = 51
        Me.btnT.Text = "T"
        Me.btnT.UseVisualStyleBackColor = False
        '
        'btnS
        '
        Me.btnS.BackColor = System.Drawing.SystemColors.Control
        Me.btnS.BackgroundImage = CType(resources.GetObject("btnS.BackgroundImage"), System.Drawing.Image)
        Me.btnS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnS.FlatAppearance.BorderSize = 0
        Me.btnS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnS.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnS.Location = New System.Drawing.Point(235, 49)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(38, 38)
        Me.btnS.TabIndex = 50
        Me.btnS.Text = "S"
        Me.btnS.UseVisualStyleBackColor = False
        '
        'btnR
        '
        Me.btnR.BackColor = System.Drawing.SystemColors.Control
        Me.btnR.BackgroundImage = CType(resources.GetObject("btnR.BackgroundImage"), System.Drawing.Image)
        Me.btnR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnR.FlatAppearance.BorderSize = 0
        Me.btnR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnR.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnR.Location = New System.Drawing.Point(190, 49)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(38, 38)
        Me.btnR.TabIndex = 49
        Me.btnR.Text = "R"
        Me.btnR.UseVisualStyleBackColor = False
        '
        'btnQ
        '
        Me.btnQ.BackColor = System.Drawing.SystemColors.Control
        Me.btnQ.BackgroundImage = CType(resources.GetObject("btnQ.BackgroundImage"), System.Drawing.Image)
        Me.btnQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnQ.FlatAppearance.BorderSize = 0
        Me.btnQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQ.Location = New System.Drawing.Point(145, 49)
        Me.btnQ.Name = "btnQ"
        Me.btnQ.Size = New System.Drawing.Size(38, 38)
        Me.btnQ.TabIndex = 48
        Me.btnQ.Text = "Q"
        Me.btnQ.UseVisualStyleBackColor = False
        '
        'btnP
        '
        Me.btnP.BackColor = System.Drawing.SystemColors.Control
        Me.btnP.BackgroundImage = CType(resources.GetObject("btnP.BackgroundImage"), System.Drawing.Image)
        Me.btnP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnP.FlatAppearance.BorderSize = 0
        Me.btnP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnP.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnP.Location = New System.Drawing.Point(100, 49)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(38, 38)
        Me.btnP.TabIndex = 47
        Me.btnP.Text = "P"
        Me.btnP.UseVisualStyleBackColor = False
        '
        'btnO
        '
        Me.btnO.BackColor = System.Drawing.SystemColors.Control
        Me.btnO.BackgroundImage = CType(resources.GetObject("btnO.BackgroundImage"), System.Drawing.Image)
        Me.btnO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnO.FlatAppearance.BorderSize = 0
        Me.btnO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnO.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnO.Location = New System.Drawing.Point(55, 49)
        Me.btnO.Name = "btnO"
        Me.btnO.Size = New System.Drawing.Size(38, 38)
        Me.btnO.TabIndex = 46
        Me.btnO.Text = "O"
        Me.btnO.UseVisualStyleBackColor = False
        '
        'btnN
        '
        Me.btnN.BackColor = System.Drawing.SystemColors.Control
        Me.btnN.BackgroundImage = CType(resources.GetObject("btnN.BackgroundImage"), System.Drawing.Image)
        Me.btnN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN.FlatAppearance.BorderSize = 0
        Me.btnN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN.Location = New System.Drawing.Point(10, 49)
        Me.btnN.Name = "btnN"
        Me.btnN.Size = New System.Drawing.Size(38, 38)
        Me.btnN.TabIndex = 45
        Me.btnN.Text = "N"
        Me.btnN.UseVisualStyleBackColor = False
        '
        'btnM
        '
        Me.btnM.BackColor = System.Drawing.SystemColors.Control
        Me.btnM.BackgroundImage = CType(resources.GetObject("btnM.BackgroundImage"), System.Drawing.Image)
        Me.btnM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM.FlatAppearance.BorderSize = 0
        Me.btnM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnM.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM.Location = New System.Drawing.Point(550, 5)
        Me.btnM.Name = "btnM"
        Me.btnM.Size = New System.Drawing.Size(38, 38)
        Me.btnM.TabIndex = 44
        Me.btnM.Text = "M"
        Me.btnM.UseVisualStyleBackColor = False
        '
        'btnL
        '
        Me.btnL.BackColor = System.Drawing.SystemColors.Control
        Me.btnL.BackgroundImage = CType(resources.GetObject("btnL.BackgroundImage"), System.Drawing.Image)
        Me.btnL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnL.FlatAppearance.BorderSize = 0
        Me.btnL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnL.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL.Location = New System.Drawing.Point(505, 5)
        Me.btnL.Name = "btnL"
        Me.btnL.Size = New System.Drawing.Size(38, 38)
        Me.btnL.TabIndex = 43
        Me.btnL.Text = "L"
        Me.btnL.UseVisualStyleBackColor = False
        '
        'btnK
        '
        Me.btnK.BackColor = System.Drawing.SystemColors.Control
        Me.btnK.BackgroundImage = CType(resources.GetObject("btnK.BackgroundImage"), System.Drawing.Image)
        Me.btnK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnK.FlatAppearance.BorderSize = 0
        Me.btnK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnK.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnK.Location = New System.Drawing.Point(460, 5)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(38, 38)
        Me.btnK.TabIndex = 42
        Me.btnK.Text = "K"
        Me.btnK.UseVisualStyleBackColor = False
        '
        'btnI
        '
        Me.btnI.BackColor = System.Drawing.SystemColors.Control
        Me.btnI.BackgroundImage = CType(resources.GetObject("btnI.BackgroundImage"), System.Drawing.Image)
        Me.btnI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnI.FlatAppearance.BorderSize = 0
        Me.btnI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnI.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnI.Location = New System.Drawing.Point(370, 5)
        Me.btnI.Name = "btnI"
        Me.btnI.Size = New System.Drawing.Size(38, 38)
        Me.btnI.TabIndex = 15
        Me.btnI.Text = "I"
        Me.btnI.UseVisualStyleBackColor = False
        '
        'btnH
        '
        Me.btnH.BackColor = System.Drawing.SystemColors.Control
        Me.btnH.BackgroundImage = CType(resources.GetObject("btnH.BackgroundImage"), System.Drawing.Image)
        Me.btnH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnH.FlatAppearance.BorderSize = 0
        Me.btnH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnH.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnH.Location = New System.Drawing.Point(325, 5)
        Me.btnH.Name = "btnH"
        Me.btnH.Size = New System.Drawing.Size(38, 38)
        Me.btnH.TabIndex = 14
        Me.btnH.Text = "H"
        Me.btnH.UseVisualStyleBackColor = False
        '
        'btnG
        '
        Me.btnG.BackColor = System.Drawing.SystemColors.Control
        Me.btnG.BackgroundImage = CType(resources.GetObject("btnG.BackgroundImage"), System.Drawing.Image)
        Me.btnG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnG.FlatAppearance.BorderSize = 0
        Me.btnG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnG.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnG.Location = New System.Drawing.Point(280, 5)
        Me.btnG.Name = "btnG"
        Me.btnG.Size = New System.Drawing.Size(38, 38)
        Me.btnG.TabIndex = 13
        Me.btnG.Text = "G"
        Me.btnG.UseVisualStyleBackColor = False
        '
        'btnF
        '
        Me.btnF.BackColor = System.Drawing.SystemColors.Control
        Me.btnF.BackgroundImage = CType(resources.GetObject("btnF.BackgroundImage"), System.Drawing.Image)
        Me.btnF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF.FlatAppearance.BorderSize = 0
        Me.btnF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnF.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF.Location = New System.Drawing.Point(235, 5)
        Me.btnF.Name = "btnF"
        Me.btnF.Size = New System.Drawing.Size(38, 38)
        Me.btnF.TabIndex = 12
        Me.btnF.Text = "F"
        Me.btnF.UseVisualStyleBackColor = False
        '
        'btnE
        '
        Me.btnE.BackColor = System.Drawing.SystemColors.Control
        Me.btnE.BackgroundImage = CType(resources.GetObject("btnE.BackgroundImage"), System.Drawing.Image)
        Me.btnE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnE.FlatAppearance.BorderSize = 0
        Me.btnE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnE.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnE.Location = New System.Drawing.Point(190, 5)
        Me.btnE.Name = "btnE"
        Me.btnE.Size = New System.Drawing.Size(38, 38)
        Me.btnE.TabIndex = 11
        Me.btnE.Text = "E"
        Me.btnE.UseVisualStyleBackColor = False
        '
        'btnD
        '
        Me.btnD.BackColor = System.Drawing.SystemColors.Control
        Me.btnD.BackgroundImage = CType(resources.GetObject("btnD.BackgroundImage"), System.Drawing.Image)
        Me.btnD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnD.FlatAppearance.BorderSize = 0
        Me.btnD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnD.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnD.Location = New System.Drawing.Point(145, 5)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(38, 38)
        Me.btnD.TabIndex = 10
        Me.btnD.Text = "D"
        Me.btnD.UseVisualStyleBackColor = False
        '
        'btnC
        '
        Me.btnC.BackColor = System.Drawing.SystemColors.Control
        Me.btnC.BackgroundImage = CType(resources.GetObject("btnC.BackgroundImage"), System.Drawing.Image)
        Me.btnC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC.FlatAppearance.BorderSize = 0
        Me.btnC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnC.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnC.Location = New System.Drawing.Point(100, 5)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(38, 38)
        Me.btnC.TabIndex = 9
        Me.btnC.Text = "C"
        Me.btnC.UseVisualStyleBackColor = False
        '
        'btnB
        '
        Me.btnB.BackColor = System.Drawing.SystemColors.Control
        Me.btnB.BackgroundImage = CType(resources.GetObject("btnB.BackgroundImage"), System.Drawing.Image)
        Me.btnB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnB.FlatAppearance.BorderSize = 0
        Me.btnB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnB.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB.Location = New System.Drawing.Point(55, 5)
        Me.btnB.Name = "btnB"
        Me.btnB.Size = New System.Drawing.Size(38, 38)
        Me.btnB.TabIndex = 8
        Me.btnB.Text = "B"
        Me.btnB.UseVisualStyleBackColor = False
        '
        'btnA
        '
        Me.btnA.BackColor = System.Drawing.SystemColors.Control
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnA.FlatAppearance.BorderSize = 0
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnA.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnA.Location = New System.Drawing.Point(10, 5)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(38, 38)
        Me.btnA.TabIndex = 7
        Me.btnA.Text = "A"
        Me.btnA.UseVisualStyleBackColor = False
        '
        'fraAlfa
        '
        Me.fraAlfa.BackColor = System.Drawing.SystemColors.Control
        Me.fraAlfa.Controls.Add(Me.btnJ)
        Me.fraAlfa.Controls.Add(Me.btnZ)
        Me.fraAlfa.Controls.Add(Me.btnA)
        Me.fraAlfa.Controls.Add(Me.btnY)
        Me.fraAlfa.Controls.Add(Me.btnB)
        Me.fraAlfa.Controls.Add(Me.btnX)
        Me.fraAlfa.Controls.Add(Me.btnC)
        Me.fraAlfa.Controls.Add(Me.btnW)
        Me.fraAlfa.Controls.Add(Me.btnD)
        Me.fraAlfa.Controls.Add(Me.btnV)
        Me.fraAlfa.Controls.Add(Me.btnE)
        Me.fraAlfa.Controls.Add(Me.btnU)
        Me.fraAlfa.Controls.Add(Me.btnF)
        Me.fraAlfa.Controls.Add(Me.btnT)
        Me.fraAlfa.Controls.Add(Me.btnG)
        Me.fraAlfa.Controls.Add(Me.btnS)
        Me.fraAlfa.Controls.Add(Me.btnH)
        Me.fraAlfa.Controls.Add(Me.btnR)
        Me.fraAlfa.Controls.Add(Me.btnI)
        Me.fraAlfa.Controls.Add(Me.btnQ)
        Me.fraAlfa.Controls.Add(Me.btnP)
        Me.fraAlfa.Controls.Add(Me.btnK)
        Me.fraAlfa.Controls.Add(Me.btnO)
        Me.fraAlfa.Controls.Add(Me.btnL)
        Me.fraAlfa.Controls.Add(Me.btnN)
        Me.fraAlfa.Controls.Add(Me.btnM)
        Me.fraAlfa.Location = New System.Drawing.Point(12, 497)
        Me.fraAlfa.Name = "fraAlfa"
        Me.fraAlfa.Size = New System.Drawing.Size(597, 96)
        Me.fraAlfa.TabIndex = 64
        Me.fraAlfa.Visible = False
        '
        'btnJ
        '
        Me.btnJ.BackColor = System.Drawing.SystemColors.Control
        Me.btnJ.BackgroundImage = CType(resources.GetObject("btnJ.BackgroundImage"), System.Drawing.Image)
        Me.btnJ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJ.FlatAppearance.BorderSize = 0
        Me.btnJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJ.Location = New System.Drawing.Point(416, 5)
        Me.btnJ.Name = "btnJ"
        Me.btnJ.Size = New System.Drawing.Size(38, 38)
        Me.btnJ.TabIndex = 58
        Me.btnJ.Text = "J"
        Me.btnJ.UseVisualStyleBackColor = False
        '
        'frmPos_Cuenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraAlfa)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.fraTeclado)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grdCdx)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_Cuenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.fraTeclado.ResumeLayout(False)
        Me.fraTeclado.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraAlfa.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
