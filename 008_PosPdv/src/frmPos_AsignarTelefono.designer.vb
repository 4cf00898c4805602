Partial Class frmPos_AsignarTelefono
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarTelefono))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnAro = New System.Windows.Forms.Button()
        Me.btnPunto = New System.Windows.Forms.Button()
        Me.btnX = New System.Windows.Forms.Button()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.btnC = New System.Windows.Forms.Button()
        Me.btnN = New System.Windows.Forms.Button()
        Me.btnB = New System.Windows.Forms.Button()
        Me.btnV = New System.Windows.Forms.Button()
        Me.btnNN = New System.Windows.Forms.Button()
        Me.btnM = New System.Windows.Forms.Button()
        Me.btnD = New System.Windows.Forms.Button()
        Me.btnS = New System.Windows.Forms.Button()
        Me.btnA = New System.Windows.Forms.Button()
        Me.btnH = New System.Windows.Forms.Button()
        Me.btnG = New System.Windows.Forms.Button()
        Me.btnF = New System.Windows.Forms.Button()
        Me.btnL = New System.Windows.Forms.Button()
        Me.btnK = New System.Windows.Forms.Button()
        Me.btnJ = New System.Windows.Forms.Button()
        Me.btnP = New System.Windows.Forms.Button()
        Me.btnE = New System.Windows.Forms.Button()
        Me.btnW = New System.Windows.Forms.Button()
        Me.btnQ = New System.Windows.Forms.Button()
        Me.btnY = New System.Windows.Forms.Button()
        Me.btnT = New System.Windows.Forms.Button()
        Me.btnR = New System.Windows.Forms.Button()
        Me.btnO = New System.Windows.Forms.Button()
        Me.btnI = New System.Windows.Forms.Button()
        Me.btnU = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnBarra = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnMasPedido = New System.Windows.Forms.Button()
        Me.btnDeshacer = New System.Windows.Forms.Button()
        Me.btnConsumos = New System.Windows.Forms.Button()
        Me.lblGrabar = New System.Windows.Forms.Label()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnConTel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblFec = New System.Windows.Forms.Label()
        Me.btnSel13 = New System.Windows.Forms.Button()
        Me.txtLin4 = New System.Windows.Forms.TextBox()
        Me.btnSel12 = New System.Windows.Forms.Button()
        Me.txtLin3 = New System.Windows.Forms.TextBox()
        Me.btnSel11 = New System.Windows.Forms.Button()
        Me.txtLin2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSel10 = New System.Windows.Forms.Button()
        Me.txtLin1 = New System.Windows.Forms.TextBox()
        Me.btnSel8 = New System.Windows.Forms.Button()
        Me.btnSel9 = New System.Windows.Forms.Button()
        Me.btnSel7 = New System.Windows.Forms.Button()
        Me.txtCp = New System.Windows.Forms.TextBox()
        Me.btnSel6 = New System.Windows.Forms.Button()
        Me.btnSel5 = New System.Windows.Forms.Button()
        Me.btnSel4 = New System.Windows.Forms.Button()
        Me.btnSel3 = New System.Windows.Forms.Button()
        Me.btnSel2 = New System.Windows.Forms.Button()
        Me.txtEma = New System.Windows.Forms.TextBox()
        Me.txtCel = New System.Windows.Forms.TextBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.txtCiu = New System.Windows.Forms.TextBox()
        Me.txtCol = New System.Windows.Forms.TextBox()
        Me.txtDom = New System.Windows.Forms.TextBox()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.btnSel1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btnUberEat = New System.Windows.Forms.Button()
        Me.btnCanc = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnAqui = New System.Windows.Forms.Button()
        Me.btnDom = New System.Windows.Forms.Button()
        Me.btnLlev = New System.Windows.Forms.Button()
        Me.btnSinDelantal = New System.Windows.Forms.Button()
        Me.btnRappi = New System.Windows.Forms.Button()
        Me.btnDidiFood = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox4.Controls.Add(Me.btnAro)
        Me.GroupBox4.Controls.Add(Me.btnPunto)
        Me.GroupBox4.Controls.Add(Me.btnX)
        Me.GroupBox4.Controls.Add(Me.btnZ)
        Me.GroupBox4.Controls.Add(Me.btnC)
        Me.GroupBox4.Controls.Add(Me.btnN)
        Me.GroupBox4.Controls.Add(Me.btnB)
        Me.GroupBox4.Controls.Add(Me.btnV)
        Me.GroupBox4.Controls.Add(Me.btnNN)
        Me.GroupBox4.Controls.Add(Me.btnM)
        Me.GroupBox4.Controls.Add(Me.btnD)
        Me.GroupBox4.Controls.Add(Me.btnS)
        Me.GroupBox4.Controls.Add(Me.btnA)
        Me.GroupBox4.Controls.Add(Me.btnH)
        Me.GroupBox4.Controls.Add(Me.btnG)
        Me.GroupBox4.Controls.Add(Me.btnF)
        Me.GroupBox4.Controls.Add(Me.btnL)
        Me.GroupBox4.Controls.Add(Me.btnK)
        Me.GroupBox4.Controls.Add(Me.btnJ)
        Me.GroupBox4.Controls.Add(Me.btnP)
        Me.GroupBox4.Controls.Add(Me.btnE)
        Me.GroupBox4.Controls.Add(Me.btnW)
        Me.GroupBox4.Controls.Add(Me.btnQ)
        Me.GroupBox4.Controls.Add(Me.btnY)
        Me.GroupBox4.Controls.Add(Me.btnT)
        Me.GroupBox4.Controls.Add(Me.btnR)
        Me.GroupBox4.Controls.Add(Me.btnO)
        Me.GroupBox4.Controls.Add(Me.btnI)
        Me.GroupBox4.Controls.Add(Me.btnU)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 323)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(734, 204)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        '
        'btnAro
        '
        Me.btnAro.BackColor = System.Drawing.SystemColors.Control
        Me.btnAro.BackgroundImage = CType(resources.GetObject("btnAro.BackgroundImage"), System.Drawing.Image)
        Me.btnAro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAro.FlatAppearance.BorderSize = 0
        Me.btnAro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAro.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAro.Location = New System.Drawing.Point(10, 143)
        Me.btnAro.Name = "btnAro"
        Me.btnAro.Size = New System.Drawing.Size(70, 60)
        Me.btnAro.TabIndex = 58
        Me.btnAro.Text = "@"
        Me.btnAro.UseVisualStyleBackColor = False
        '
        'btnPunto
        '
        Me.btnPunto.BackColor = System.Drawing.SystemColors.Control
        Me.btnPunto.BackgroundImage = CType(resources.GetObject("btnPunto.BackgroundImage"), System.Drawing.Image)
        Me.btnPunto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPunto.FlatAppearance.BorderSize = 0
        Me.btnPunto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPunto.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPunto.Location = New System.Drawing.Point(657, 143)
        Me.btnPunto.Name = "btnPunto"
        Me.btnPunto.Size = New System.Drawing.Size(70, 60)
        Me.btnPunto.TabIndex = 45
        Me.btnPunto.Text = "."
        Me.btnPunto.UseVisualStyleBackColor = False
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.SystemColors.Control
        Me.btnX.BackgroundImage = CType(resources.GetObject("btnX.BackgroundImage"), System.Drawing.Image)
        Me.btnX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnX.FlatAppearance.BorderSize = 0
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnX.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(153, 143)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(70, 60)
        Me.btnX.TabIndex = 32
        Me.btnX.Text = "X"
        Me.btnX.UseVisualStyleBackColor = False
        '
        'btnZ
        '
        Me.btnZ.BackColor = System.Drawing.SystemColors.Control
        Me.btnZ.BackgroundImage = CType(resources.GetObject("btnZ.BackgroundImage"), System.Drawing.Image)
        Me.btnZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnZ.FlatAppearance.BorderSize = 0
        Me.btnZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZ.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZ.Location = New System.Drawing.Point(81, 143)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(70, 60)
        Me.btnZ.TabIndex = 31
        Me.btnZ.Text = "Z"
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'btnC
        '
        Me.btnC.BackColor = System.Drawing.SystemColors.Control
        Me.btnC.BackgroundImage = CType(resources.GetObject("btnC.BackgroundImage"), System.Drawing.Image)
        Me.btnC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC.FlatAppearance.BorderSize = 0
        Me.btnC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnC.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnC.Location = New System.Drawing.Point(225, 143)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(70, 60)
        Me.btnC.TabIndex = 33
        Me.btnC.Text = "C"
        Me.btnC.UseVisualStyleBackColor = False
        '
        'btnN
        '
        Me.btnN.BackColor = System.Drawing.SystemColors.Control
        Me.btnN.BackgroundImage = CType(resources.GetObject("btnN.BackgroundImage"), System.Drawing.Image)
        Me.btnN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN.FlatAppearance.BorderSize = 0
        Me.btnN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN.Location = New System.Drawing.Point(441, 143)
        Me.btnN.Name = "btnN"
        Me.btnN.Size = New System.Drawing.Size(70, 60)
        Me.btnN.TabIndex = 30
        Me.btnN.Text = "N"
        Me.btnN.UseVisualStyleBackColor = False
        '
        'btnB
        '
        Me.btnB.BackColor = System.Drawing.SystemColors.Control
        Me.btnB.BackgroundImage = CType(resources.GetObject("btnB.BackgroundImage"), System.Drawing.Image)
        Me.btnB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnB.FlatAppearance.BorderSize = 0
        Me.btnB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnB.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB.Location = New System.Drawing.Point(369, 143)
        Me.btnB.Name = "btnB"
        Me.btnB.Size = New System.Drawing.Size(70, 60)
        Me.btnB.TabIndex = 29
        Me.btnB.Text = "B"
        Me.btnB.UseVisualStyleBackColor = False
        '
        'btnV
        '
        Me.btnV.BackColor = System.Drawing.SystemColors.Control
        Me.btnV.BackgroundImage = CType(resources.GetObject("btnV.BackgroundImage"), System.Drawing.Image)
        Me.btnV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnV.FlatAppearance.BorderSize = 0
        Me.btnV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnV.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnV.Location = New System.Drawing.Point(297, 143)
        Me.btnV.Name = "btnV"
        Me.btnV.Size = New System.Drawing.Size(70, 60)
        Me.btnV.TabIndex = 28
        Me.btnV.Text = "V"
        Me.btnV.UseVisualStyleBackColor = False
        '
        'btnNN
        '
        Me.btnNN.BackColor = System.Drawing.SystemColors.Control
        Me.btnNN.BackgroundImage = CType(resources.GetObject("btnNN.BackgroundImage"), System.Drawing.Image)
        Me.btnNN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNN.FlatAppearance.BorderSize = 0
        Me.btnNN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNN.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNN.Location = New System.Drawing.Point(513, 143)
        Me.btnNN.Name = "btnNN"
        Me.btnNN.Size = New System.Drawing.Size(70, 60)
        Me.btnNN.TabIndex = 26
        Me.btnNN.Text = "Ñ"
        Me.btnNN.UseVisualStyleBackColor = False
        '
        'btnM
        '
        Me.btnM.BackColor = System.Drawing.SystemColors.Control
        Me.btnM.BackgroundImage = CType(resources.GetObject("btnM.BackgroundImage"), System.Drawing.Image)
        Me.btnM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM.FlatAppearance.BorderSize = 0
        Me.btnM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnM.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM.Location = New System.Drawing.Point(585, 143)
        Me.btnM.Name = "btnM"
        Me.btnM.Size = New System.Drawing.Size(70, 60)
        Me.btnM.TabIndex = 25
        Me.btnM.Text = "M"
        Me.btnM.UseVisualStyleBackColor = False
        '
        'btnD
        '
        Me.btnD.BackColor = System.Drawing.SystemColors.Control
        Me.btnD.BackgroundImage = CType(resources.GetObject("btnD.BackgroundImage"), System.Drawing.Image)
        Me.btnD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnD.FlatAppearance.BorderSize = 0
        Me.btnD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnD.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnD.Location = New System.Drawing.Point(189, 81)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(70, 60)
        Me.btnD.TabIndex = 23
        Me.btnD.Text = "D"
        Me.btnD.UseVisualStyleBackColor = False
        '
        'btnS
        '
        Me.btnS.BackColor = System.Drawing.SystemColors.Control
        Me.btnS.BackgroundImage = CType(resources.GetObject("btnS.BackgroundImage"), System.Drawing.Image)
        Me.btnS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnS.FlatAppearance.BorderSize = 0
        Me.btnS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnS.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnS.Location = New System.Drawing.Point(117, 81)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(70, 60)
        Me.btnS.TabIndex = 22
        Me.btnS.Text = "S"
        Me.btnS.UseVisualStyleBackColor = False
        '
        'btnA
        '
        Me.btnA.BackColor = System.Drawing.SystemColors.Control
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnA.FlatAppearance.BorderSize = 0
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnA.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnA.Location = New System.Drawing.Point(45, 81)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(70, 60)
        Me.btnA.TabIndex = 21
        Me.btnA.Text = "A"
        Me.btnA.UseVisualStyleBackColor = False
        '
        'btnH
        '
        Me.btnH.BackColor = System.Drawing.SystemColors.Control
        Me.btnH.BackgroundImage = CType(resources.GetObject("btnH.BackgroundImage"), System.Drawing.Image)
        Me.btnH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnH.FlatAppearance.BorderSize = 0
        Me.btnH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnH.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnH.Location = New System.Drawing.Point(405, 81)
        Me.btnH.Name = "btnH"
        Me.btnH.Size = New System.Drawing.Size(70, 60)
        Me.btnH.TabIndex = 20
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
        Me.btnG.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnG.Location = New System.Drawing.Point(333, 81)
        Me.btnG.Name = "btnG"
        Me.btnG.Size = New System.Drawing.Size(70, 60)
        Me.btnG.TabIndex = 19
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
        Me.btnF.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnF.Location = New System.Drawing.Point(261, 81)
        Me.btnF.Name = "btnF"
        Me.btnF.Size = New System.Drawing.Size(70, 60)
        Me.btnF.TabIndex = 18
        Me.btnF.Text = "F"
        Me.btnF.UseVisualStyleBackColor = False
        '
        'btnL
        '
        Me.btnL.BackColor = System.Drawing.SystemColors.Control
        Me.btnL.BackgroundImage = CType(resources.GetObject("btnL.BackgroundImage"), System.Drawing.Image)
        Me.btnL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnL.FlatAppearance.BorderSize = 0
        Me.btnL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnL.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL.Location = New System.Drawing.Point(622, 81)
        Me.btnL.Name = "btnL"
        Me.btnL.Size = New System.Drawing.Size(70, 60)
        Me.btnL.TabIndex = 17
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
        Me.btnK.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnK.Location = New System.Drawing.Point(550, 81)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(70, 60)
        Me.btnK.TabIndex = 16
        Me.btnK.Text = "K"
        Me.btnK.UseVisualStyleBackColor = False
        '
        'btnJ
        '
        Me.btnJ.BackColor = System.Drawing.SystemColors.Control
        Me.btnJ.BackgroundImage = CType(resources.GetObject("btnJ.BackgroundImage"), System.Drawing.Image)
        Me.btnJ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJ.FlatAppearance.BorderSize = 0
        Me.btnJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJ.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJ.Location = New System.Drawing.Point(478, 81)
        Me.btnJ.Name = "btnJ"
        Me.btnJ.Size = New System.Drawing.Size(70, 60)
        Me.btnJ.TabIndex = 15
        Me.btnJ.Text = "J"
        Me.btnJ.UseVisualStyleBackColor = False
        '
        'btnP
        '
        Me.btnP.BackColor = System.Drawing.SystemColors.Control
        Me.btnP.BackgroundImage = CType(resources.GetObject("btnP.BackgroundImage"), System.Drawing.Image)
        Me.btnP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnP.FlatAppearance.BorderSize = 0
        Me.btnP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnP.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnP.Location = New System.Drawing.Point(657, 19)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(70, 60)
        Me.btnP.TabIndex = 10
        Me.btnP.Text = "P"
        Me.btnP.UseVisualStyleBackColor = False
        '
        'btnE
        '
        Me.btnE.BackColor = System.Drawing.SystemColors.Control
        Me.btnE.BackgroundImage = CType(resources.GetObject("btnE.BackgroundImage"), System.Drawing.Image)
        Me.btnE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnE.FlatAppearance.BorderSize = 0
        Me.btnE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnE.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnE.Location = New System.Drawing.Point(153, 19)
        Me.btnE.Name = "btnE"
        Me.btnE.Size = New System.Drawing.Size(70, 60)
        Me.btnE.TabIndex = 9
        Me.btnE.Text = "E"
        Me.btnE.UseVisualStyleBackColor = False
        '
        'btnW
        '
        Me.btnW.BackColor = System.Drawing.SystemColors.Control
        Me.btnW.BackgroundImage = CType(resources.GetObject("btnW.BackgroundImage"), System.Drawing.Image)
        Me.btnW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnW.FlatAppearance.BorderSize = 0
        Me.btnW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnW.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnW.Location = New System.Drawing.Point(81, 19)
        Me.btnW.Name = "btnW"
        Me.btnW.Size = New System.Drawing.Size(70, 60)
        Me.btnW.TabIndex = 8
        Me.btnW.Text = "W"
        Me.btnW.UseVisualStyleBackColor = False
        '
        'btnQ
        '
        Me.btnQ.BackColor = System.Drawing.SystemColors.Control
        Me.btnQ.BackgroundImage = CType(resources.GetObject("btnQ.BackgroundImage"), System.Drawing.Image)
        Me.btnQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnQ.FlatAppearance.BorderSize = 0
        Me.btnQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQ.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQ.Location = New System.Drawing.Point(10, 19)
        Me.btnQ.Name = "btnQ"
        Me.btnQ.Size = New System.Drawing.Size(70, 60)
        Me.btnQ.TabIndex = 7
        Me.btnQ.Text = "Q"
        Me.btnQ.UseVisualStyleBackColor = False
        '
        'btnY
        '
        Me.btnY.BackColor = System.Drawing.SystemColors.Control
        Me.btnY.BackgroundImage = CType(resources.GetObject("btnY.BackgroundImage"), System.Drawing.Image)
        Me.btnY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnY.FlatAppearance.BorderSize = 0
        Me.btnY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnY.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnY.Location = New System.Drawing.Point(369, 19)
        Me.btnY.Name = "btnY"
        Me.btnY.Size = New System.Drawing.Size(70, 60)
        Me.btnY.TabIndex = 6
        Me.btnY.Text = "Y"
        Me.btnY.UseVisualStyleBackColor = False
        '
        'btnT
        '
        Me.btnT.BackColor = System.Drawing.SystemColors.Control
        Me.btnT.BackgroundImage = CType(resources.GetObject("btnT.BackgroundImage"), System.Drawing.Image)
        Me.btnT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnT.FlatAppearance.BorderSize = 0
        Me.btnT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnT.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT.Location = New System.Drawing.Point(297, 19)
        Me.btnT.Name = "btnT"
        Me.btnT.Size = New System.Drawing.Size(70, 60)
        Me.btnT.TabIndex = 5
        Me.btnT.Text = "T"
        Me.btnT.UseVisualStyleBackColor = False
        '
        'btnR
        '
        Me.btnR.BackColor = System.Drawing.SystemColors.Control
        Me.btnR.BackgroundImage = CType(resources.GetObject("btnR.BackgroundImage"), System.Drawing.Image)
        Me.btnR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnR.FlatAppearance.BorderSize = 0
        Me.btnR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnR.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnR.Location = New System.Drawing.Point(225, 19)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(70, 60)
        Me.btnR.TabIndex = 4
        Me.btnR.Text = "R"
        Me.btnR.UseVisualStyleBackColor = False
        '
        'btnO
        '
        Me.btnO.BackColor = System.Drawing.SystemColors.Control
        Me.btnO.BackgroundImage = CType(resources.GetObject("btnO.BackgroundImage"), System.Drawing.Image)
        Me.btnO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnO.FlatAppearance.BorderSize = 0
        Me.btnO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnO.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnO.Location = New System.Drawing.Point(585, 19)
        Me.btnO.Name = "btnO"
        Me.btnO.Size = New System.Drawing.Size(70, 60)
        Me.btnO.TabIndex = 3
        Me.btnO.Text = "O"
        Me.btnO.UseVisualStyleBackColor = False
        '
        'btnI
        '
        Me.btnI.BackColor = System.Drawing.SystemColors.Control
        Me.btnI.BackgroundImage = CType(resources.GetObject("btnI.BackgroundImage"), System.Drawing.Image)
        Me.btnI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnI.FlatAppearance.BorderSize = 0
        Me.btnI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnI.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnI.Location = New System.Drawing.Point(513, 19)
        Me.btnI.Name = "btnI"
        Me.btnI.Size = New System.Drawing.Size(70, 60)
        Me.btnI.TabIndex = 2
        Me.btnI.Text = "I"
        Me.btnI.UseVisualStyleBackColor = False
        '
        'btnU
        '
        Me.btnU.BackColor = System.Drawing.SystemColors.Control
        Me.btnU.BackgroundImage = CType(resources.GetObject("btnU.BackgroundImage"), System.Drawing.Image)
        Me.btnU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnU.FlatAppearance.BorderSize = 0
        Me.btnU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnU.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnU.Location = New System.Drawing.Point(441, 19)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(70, 60)
        Me.btnU.TabIndex = 1
        Me.btnU.Text = "U"
        Me.btnU.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.BackgroundImage = CType(resources.GetObject("btnCancelar.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Location = New System.Drawing.Point(4, 10)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(137, 60)
        Me.btnCancelar.TabIndex = 57
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnBarra
        '
        Me.btnBarra.BackColor = System.Drawing.SystemColors.Control
        Me.btnBarra.BackgroundImage = CType(resources.GetObject("btnBarra.BackgroundImage"), System.Drawing.Image)
        Me.btnBarra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBarra.FlatAppearance.BorderSize = 0
        Me.btnBarra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBarra.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarra.Location = New System.Drawing.Point(189, 10)
        Me.btnBarra.Name = "btnBarra"
        Me.btnBarra.Size = New System.Drawing.Size(359, 60)
        Me.btnBarra.TabIndex = 27
        Me.btnBarra.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(587, 9)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(140, 60)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'txtCve
        '
        Me.txtCve.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(107, 49)
        Me.txtCve.MaxLength = 12
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(107, 26)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "5550100200"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox1.Controls.Add(Me.btnMasPedido)
        Me.GroupBox1.Controls.Add(Me.btnDeshacer)
        Me.GroupBox1.Controls.Add(Me.btnConsumos)
        Me.GroupBox1.Controls.Add(Me.lblGrabar)
        Me.GroupBox1.Controls.Add(Me.btnGrabar)
        Me.GroupBox1.Controls.Add(Me.btnConTel)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.lblFec)
        Me.GroupBox1.Controls.Add(Me.btnSel13)
        Me.GroupBox1.Controls.Add(Me.txtLin4)
        Me.GroupBox1.Controls.Add(Me.btnSel12)
        Me.GroupBox1.Controls.Add(Me.txtLin3)
        Me.GroupBox1.Controls.Add(Me.btnSel11)
        Me.GroupBox1.Controls.Add(Me.txtLin2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnSel10)
        Me.GroupBox1.Controls.Add(Me.txtLin1)
        Me.GroupBox1.Controls.Add(Me.btnSel8)
        Me.GroupBox1.Controls.Add(Me.btnSel9)
        Me.GroupBox1.Controls.Add(Me.btnSel7)
        Me.GroupBox1.Controls.Add(Me.txtCp)
        Me.GroupBox1.Controls.Add(Me.btnSel6)
        Me.GroupBox1.Controls.Add(Me.btnSel5)
        Me.GroupBox1.Controls.Add(Me.btnSel4)
        Me.GroupBox1.Controls.Add(Me.btnSel3)
        Me.GroupBox1.Controls.Add(Me.btnSel2)
        Me.GroupBox1.Controls.Add(Me.txtEma)
        Me.GroupBox1.Controls.Add(Me.txtCel)
        Me.GroupBox1.Controls.Add(Me.txtTel)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.btnSel1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 293)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnMasPedido
        '
        Me.btnMasPedido.BackColor = System.Drawing.SystemColors.Control
        Me.btnMasPedido.BackgroundImage = CType(resources.GetObject("btnMasPedido.BackgroundImage"), System.Drawing.Image)
        Me.btnMasPedido.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMasPedido.Enabled = False
        Me.btnMasPedido.FlatAppearance.BorderSize = 0
        Me.btnMasPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMasPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMasPedido.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnMasPedido.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMasPedido.Location = New System.Drawing.Point(630, 57)
        Me.btnMasPedido.Name = "btnMasPedido"
        Me.btnMasPedido.Size = New System.Drawing.Size(112, 49)
        Me.btnMasPedido.TabIndex = 121
        Me.btnMasPedido.Text = "Lo más pedido"
        Me.btnMasPedido.UseVisualStyleBackColor = False
        '
        'btnDeshacer
        '
        Me.btnDeshacer.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeshacer.BackgroundImage = CType(resources.GetObject("btnDeshacer.BackgroundImage"), System.Drawing.Image)
        Me.btnDeshacer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeshacer.FlatAppearance.BorderSize = 0
        Me.btnDeshacer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeshacer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeshacer.ForeColor = System.Drawing.Color.White
        Me.btnDeshacer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDeshacer.Location = New System.Drawing.Point(220, 49)
        Me.btnDeshacer.Name = "btnDeshacer"
        Me.btnDeshacer.Size = New System.Drawing.Size(33, 26)
        Me.btnDeshacer.TabIndex = 120
        Me.btnDeshacer.UseVisualStyleBackColor = False
        '
        'btnConsumos
        '
        Me.btnConsumos.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsumos.BackgroundImage = CType(resources.GetObject("btnConsumos.BackgroundImage"), System.Drawing.Image)
        Me.btnConsumos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConsumos.Enabled = False
        Me.btnConsumos.FlatAppearance.BorderSize = 0
        Me.btnConsumos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsumos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsumos.ForeColor = System.Drawing.Color.White
        Me.btnConsumos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConsumos.Location = New System.Drawing.Point(748, 57)
        Me.btnConsumos.Name = "btnConsumos"
        Me.btnConsumos.Size = New System.Drawing.Size(112, 49)
        Me.btnConsumos.TabIndex = 111
        Me.btnConsumos.UseVisualStyleBackColor = False
        '
        'lblGrabar
        '
        Me.lblGrabar.AutoSize = True
        Me.lblGrabar.ForeColor = System.Drawing.Color.Red
        Me.lblGrabar.Location = New System.Drawing.Point(144, 266)
        Me.lblGrabar.Name = "lblGrabar"
        Me.lblGrabar.Size = New System.Drawing.Size(188, 13)
        Me.lblGrabar.TabIndex = 110
        Me.lblGrabar.Text = "Grabar después de alta o modificación"
        '
        'btnGrabar
        '
        Me.btnGrabar.BackColor = System.Drawing.SystemColors.Control
        Me.btnGrabar.BackgroundImage = CType(resources.GetObject("btnGrabar.BackgroundImage"), System.Drawing.Image)
        Me.btnGrabar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGrabar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGrabar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(107, 256)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(32, 32)
        Me.btnGrabar.TabIndex = 109
        Me.btnGrabar.UseVisualStyleBackColor = False
        '
        'btnConTel
        '
        Me.btnConTel.BackColor = System.Drawing.SystemColors.Control
        Me.btnConTel.BackgroundImage = CType(resources.GetObject("btnConTel.BackgroundImage"), System.Drawing.Image)
        Me.btnConTel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConTel.FlatAppearance.BorderSize = 0
        Me.btnConTel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConTel.ForeColor = System.Drawing.Color.White
        Me.btnConTel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConTel.Location = New System.Drawing.Point(866, 57)
        Me.btnConTel.Name = "btnConTel"
        Me.btnConTel.Size = New System.Drawing.Size(112, 49)
        Me.btnConTel.TabIndex = 108
        Me.btnConTel.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(351, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(280, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 103
        Me.PictureBox1.TabStop = False
        '
        'lblFec
        '
        Me.lblFec.Location = New System.Drawing.Point(312, 57)
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Size = New System.Drawing.Size(172, 16)
        Me.lblFec.TabIndex = 96
        Me.lblFec.Text = "Cliente desde  10/03/2016"
        Me.lblFec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSel13
        '
        Me.btnSel13.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel13.BackgroundImage = CType(resources.GetObject("btnSel13.BackgroundImage"), System.Drawing.Image)
        Me.btnSel13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel13.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel13.Location = New System.Drawing.Point(508, 227)
        Me.btnSel13.Name = "btnSel13"
        Me.btnSel13.Size = New System.Drawing.Size(94, 26)
        Me.btnSel13.TabIndex = 93
        Me.btnSel13.Text = "Línea 4"
        Me.btnSel13.UseVisualStyleBackColor = False
        '
        'txtLin4
        '
        Me.txtLin4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLin4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLin4.Location = New System.Drawing.Point(601, 227)
        Me.txtLin4.MaxLength = 80
        Me.txtLin4.Name = "txtLin4"
        Me.txtLin4.Size = New System.Drawing.Size(377, 26)
        Me.txtLin4.TabIndex = 13
        '
        'btnSel12
        '
        Me.btnSel12.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel12.BackgroundImage = CType(resources.GetObject("btnSel12.BackgroundImage"), System.Drawing.Image)
        Me.btnSel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel12.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel12.Location = New System.Drawing.Point(508, 200)
        Me.btnSel12.Name = "btnSel12"
        Me.btnSel12.Size = New System.Drawing.Size(94, 26)
        Me.btnSel12.TabIndex = 91
        Me.btnSel12.Text = "Línea 3"
        Me.btnSel12.UseVisualStyleBackColor = False
        '
        'txtLin3
        '
        Me.txtLin3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLin3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLin3.Location = New System.Drawing.Point(601, 200)
        Me.txtLin3.MaxLength = 80
        Me.txtLin3.Name = "txtLin3"
        Me.txtLin3.Size = New System.Drawing.Size(377, 26)
        Me.txtLin3.TabIndex = 12
        Me.txtLin3.Text = "FRENTE AL PARQUE"
        '
        'btnSel11
        '
        Me.btnSel11.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel11.BackgroundImage = CType(resources.GetObject("btnSel11.BackgroundImage"), System.Drawing.Image)
        Me.btnSel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel11.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel11.Location = New System.Drawing.Point(508, 173)
        Me.btnSel11.Name = "btnSel11"
        Me.btnSel11.Size = New System.Drawing.Size(94, 26)
        Me.btnSel11.TabIndex = 89
        Me.btnSel11.Text = "Línea 2"
        Me.btnSel11.UseVisualStyleBackColor = False
        '
        'txtLin2
        '
        Me.txtLin2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLin2.Location = New System.Drawing.Point(601, 173)
        Me.txtLin2.MaxLength = 80
        Me.txtLin2.Name = "txtLin2"
        Me.txtLin2.Size = New System.Drawing.Size(377, 26)
        Me.txtLin2.TabIndex = 11
        Me.txtLin2.Text = "CERCO BLANCO, ENFRENTE DE HOTEL"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightYellow
        Me.Label2.Location = New System.Drawing.Point(601, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(377, 18)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Descripción de la ubicación de la casa"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSel10
        '
        Me.btnSel10.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel10.BackgroundImage = CType(resources.GetObject("btnSel10.BackgroundImage"), System.Drawing.Image)
        Me.btnSel10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel10.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel10.Location = New System.Drawing.Point(508, 146)
        Me.btnSel10.Name = "btnSel10"
        Me.btnSel10.Size = New System.Drawing.Size(94, 26)
        Me.btnSel10.TabIndex = 86
        Me.btnSel10.Text = "Línea 1"
        Me.btnSel10.UseVisualStyleBackColor = False
        '
        'txtLin1
        '
        Me.txtLin1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLin1.Location = New System.Drawing.Point(601, 146)
        Me.txtLin1.MaxLength = 80
        Me.txtLin1.Name = "txtLin1"
        Me.txtLin1.Size = New System.Drawing.Size(377, 26)
        Me.txtLin1.TabIndex = 10
        Me.txtLin1.Text = "CASA BEIGE CON PUERTA ELECTRICA BLANCA"
        '
        'btnSel8
        '
        Me.btnSel8.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel8.BackgroundImage = CType(resources.GetObject("btnSel8.BackgroundImage"), System.Drawing.Image)
        Me.btnSel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel8.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel8.Location = New System.Drawing.Point(12, 227)
        Me.btnSel8.Name = "btnSel8"
        Me.btnSel8.Size = New System.Drawing.Size(94, 26)
        Me.btnSel8.TabIndex = 82
        Me.btnSel8.Text = "Teléfono"
        Me.btnSel8.UseVisualStyleBackColor = False
        '
        'btnSel9
        '
        Me.btnSel9.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel9.BackgroundImage = CType(resources.GetObject("btnSel9.BackgroundImage"), System.Drawing.Image)
        Me.btnSel9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel9.Location = New System.Drawing.Point(256, 227)
        Me.btnSel9.Name = "btnSel9"
        Me.btnSel9.Size = New System.Drawing.Size(79, 26)
        Me.btnSel9.TabIndex = 81
        Me.btnSel9.Text = "Celular"
        Me.btnSel9.UseVisualStyleBackColor = False
        '
        'btnSel7
        '
        Me.btnSel7.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel7.BackgroundImage = CType(resources.GetObject("btnSel7.BackgroundImage"), System.Drawing.Image)
        Me.btnSel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel7.Location = New System.Drawing.Point(12, 200)
        Me.btnSel7.Name = "btnSel7"
        Me.btnSel7.Size = New System.Drawing.Size(94, 26)
        Me.btnSel7.TabIndex = 80
        Me.btnSel7.Text = "Correo elec"
        Me.btnSel7.UseVisualStyleBackColor = False
        '
        'txtCp
        '
        Me.txtCp.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCp.Location = New System.Drawing.Point(409, 173)
        Me.txtCp.MaxLength = 40
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(75, 26)
        Me.txtCp.TabIndex = 5
        Me.txtCp.Text = "00000"
        '
        'btnSel6
        '
        Me.btnSel6.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel6.BackgroundImage = CType(resources.GetObject("btnSel6.BackgroundImage"), System.Drawing.Image)
        Me.btnSel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel6.Location = New System.Drawing.Point(351, 173)
        Me.btnSel6.Name = "btnSel6"
        Me.btnSel6.Size = New System.Drawing.Size(57, 26)
        Me.btnSel6.TabIndex = 77
        Me.btnSel6.Text = "CP"
        Me.btnSel6.UseVisualStyleBackColor = False
        '
        'btnSel5
        '
        Me.btnSel5.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel5.BackgroundImage = CType(resources.GetObject("btnSel5.BackgroundImage"), System.Drawing.Image)
        Me.btnSel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel5.Location = New System.Drawing.Point(12, 173)
        Me.btnSel5.Name = "btnSel5"
        Me.btnSel5.Size = New System.Drawing.Size(94, 26)
        Me.btnSel5.TabIndex = 76
        Me.btnSel5.Text = "Ciudad/Edo"
        Me.btnSel5.UseVisualStyleBackColor = False
        '
        'btnSel4
        '
        Me.btnSel4.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel4.BackgroundImage = CType(resources.GetObject("btnSel4.BackgroundImage"), System.Drawing.Image)
        Me.btnSel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel4.Location = New System.Drawing.Point(12, 146)
        Me.btnSel4.Name = "btnSel4"
        Me.btnSel4.Size = New System.Drawing.Size(94, 26)
        Me.btnSel4.TabIndex = 75
        Me.btnSel4.Text = "Colonia"
        Me.btnSel4.UseVisualStyleBackColor = False
        '
        'btnSel3
        '
        Me.btnSel3.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel3.BackgroundImage = CType(resources.GetObject("btnSel3.BackgroundImage"), System.Drawing.Image)
        Me.btnSel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel3.Location = New System.Drawing.Point(12, 119)
        Me.btnSel3.Name = "btnSel3"
        Me.btnSel3.Size = New System.Drawing.Size(94, 26)
        Me.btnSel3.TabIndex = 74
        Me.btnSel3.Text = "Domicilio"
        Me.btnSel3.UseVisualStyleBackColor = False
        '
        'btnSel2
        '
        Me.btnSel2.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel2.BackgroundImage = CType(resources.GetObject("btnSel2.BackgroundImage"), System.Drawing.Image)
        Me.btnSel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel2.Location = New System.Drawing.Point(12, 92)
        Me.btnSel2.Name = "btnSel2"
        Me.btnSel2.Size = New System.Drawing.Size(94, 26)
        Me.btnSel2.TabIndex = 73
        Me.btnSel2.Text = "Nombre"
        Me.btnSel2.UseVisualStyleBackColor = False
        '
        'txtEma
        '
        Me.txtEma.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEma.Location = New System.Drawing.Point(107, 200)
        Me.txtEma.MaxLength = 40
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(377, 26)
        Me.txtEma.TabIndex = 7
        Me.txtEma.Text = "cliente@correo.example"
        '
        'txtCel
        '
        Me.txtCel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCel.Location = New System.Drawing.Point(336, 227)
        Me.txtCel.MaxLength = 40
        Me.txtCel.Name = "txtCel"
        Me.txtCel.Size = New System.Drawing.Size(148, 26)
        Me.txtCel.TabIndex = 9
        Me.txtCel.Text = "5550100300"
        '
        'txtTel
        '
        Me.txtTel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.Location = New System.Drawing.Point(107, 227)
        Me.txtTel.MaxLength = 40
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(148, 26)
        Me.txtTel.TabIndex = 8
        Me.txtTel.Text = "5550100200"
        '
        'txtCiu
        '
        Me.txtCiu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCiu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCiu.Location = New System.Drawing.Point(107, 173)
        Me.txtCiu.MaxLength = 40
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(242, 26)
        Me.txtCiu.TabIndex = 4
        Me.txtCiu.Text = "MEXICALI"
        '
        'txtCol
        '
        Me.txtCol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCol.Location = New System.Drawing.Point(107, 146)
        Me.txtCol.MaxLength = 40
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(377, 26)
        Me.txtCol.TabIndex = 3
        Me.txtCol.Text = "CENTRO"
        '
        'txtDom
        '
        Me.txtDom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDom.Location = New System.Drawing.Point(107, 119)
        Me.txtDom.MaxLength = 40
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(377, 26)
        Me.txtDom.TabIndex = 2
        Me.txtDom.Text = "CALLE PRINCIPAL 100"
        '
        'txtNom
        '
        Me.txtNom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNom.Location = New System.Drawing.Point(107, 92)
        Me.txtNom.MaxLength = 40
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(377, 26)
        Me.txtNom.TabIndex = 1
        Me.txtNom.Text = "CLIENTE EJEMPLO"
        '
        'btnSel1
        '
        Me.btnSel1.BackColor = System.Drawing.SystemColors.Control
        Me.btnSel1.BackgroundImage = CType(resources.GetObject("btnSel1.BackgroundImage"), System.Drawing.Image)
        Me.btnSel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSel1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSel1.Location = New System.Drawing.Point(12, 49)
        Me.btnSel1.Name = "btnSel1"
        Me.btnSel1.Size = New System.Drawing.Size(94, 26)
        Me.btnSel1.TabIndex = 52
        Me.btnSel1.Text = "Teléfono"
        Me.btnSel1.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightYellow
        Me.Label3.Location = New System.Drawing.Point(16, 614)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 18)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Seleccionar un tipo de"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox2.Controls.Add(Me.btn9)
        Me.GroupBox2.Controls.Add(Me.btn7)
        Me.GroupBox2.Controls.Add(Me.btn0)
        Me.GroupBox2.Controls.Add(Me.btn8)
        Me.GroupBox2.Controls.Add(Me.btnEnter)
        Me.GroupBox2.Controls.Add(Me.btn3)
        Me.GroupBox2.Controls.Add(Me.btn2)
        Me.GroupBox2.Controls.Add(Me.btn6)
        Me.GroupBox2.Controls.Add(Me.btn1)
        Me.GroupBox2.Controls.Add(Me.btn4)
        Me.GroupBox2.Controls.Add(Me.btn5)
        Me.GroupBox2.Location = New System.Drawing.Point(762, 323)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 280)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.SystemColors.Control
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(151, 19)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(70, 60)
        Me.btn9.TabIndex = 37
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.SystemColors.Control
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn7.FlatAppearance.BorderSize = 0
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(7, 19)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(70, 60)
        Me.btn7.TabIndex = 35
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(7, 204)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(70, 60)
        Me.btn0.TabIndex = 44
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(79, 19)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(70, 60)
        Me.btn8.TabIndex = 36
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(79, 204)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(142, 60)
        Me.btnEnter.TabIndex = 34
        Me.btnEnter.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(151, 142)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(70, 60)
        Me.btn3.TabIndex = 43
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
        Me.btn2.Location = New System.Drawing.Point(79, 142)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(70, 60)
        Me.btn2.TabIndex = 42
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(151, 80)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(70, 60)
        Me.btn6.TabIndex = 40
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(7, 142)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(70, 60)
        Me.btn1.TabIndex = 41
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn4.FlatAppearance.BorderSize = 0
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(7, 80)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(70, 60)
        Me.btn4.TabIndex = 38
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(79, 80)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(70, 60)
        Me.btn5.TabIndex = 39
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btnUberEat
        '
        Me.btnUberEat.BackColor = System.Drawing.SystemColors.Control
        Me.btnUberEat.BackgroundImage = CType(resources.GetObject("btnUberEat.BackgroundImage"), System.Drawing.Image)
        Me.btnUberEat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUberEat.FlatAppearance.BorderSize = 0
        Me.btnUberEat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUberEat.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUberEat.ForeColor = System.Drawing.Color.White
        Me.btnUberEat.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUberEat.Location = New System.Drawing.Point(169, 666)
        Me.btnUberEat.Name = "btnUberEat"
        Me.btnUberEat.Size = New System.Drawing.Size(120, 50)
        Me.btnUberEat.TabIndex = 111
        Me.btnUberEat.UseVisualStyleBackColor = False
        '
        'btnCanc
        '
        Me.btnCanc.BackColor = System.Drawing.SystemColors.Control
        Me.btnCanc.BackgroundImage = CType(resources.GetObject("btnCanc.BackgroundImage"), System.Drawing.Image)
        Me.btnCanc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCanc.FlatAppearance.BorderSize = 0
        Me.btnCanc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCanc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCanc.ForeColor = System.Drawing.Color.White
        Me.btnCanc.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCanc.Location = New System.Drawing.Point(728, 612)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(120, 50)
        Me.btnCanc.TabIndex = 100
        Me.btnCanc.UseVisualStyleBackColor = False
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
        Me.btnSalir.Location = New System.Drawing.Point(872, 612)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 50)
        Me.btnSalir.TabIndex = 98
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnAqui
        '
        Me.btnAqui.BackColor = System.Drawing.SystemColors.Control
        Me.btnAqui.BackgroundImage = CType(resources.GetObject("btnAqui.BackgroundImage"), System.Drawing.Image)
        Me.btnAqui.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAqui.FlatAppearance.BorderSize = 0
        Me.btnAqui.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAqui.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAqui.ForeColor = System.Drawing.Color.White
        Me.btnAqui.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAqui.Location = New System.Drawing.Point(169, 612)
        Me.btnAqui.Name = "btnAqui"
        Me.btnAqui.Size = New System.Drawing.Size(120, 50)
        Me.btnAqui.TabIndex = 16
        Me.btnAqui.UseVisualStyleBackColor = False
        '
        'btnDom
        '
        Me.btnDom.BackColor = System.Drawing.SystemColors.Control
        Me.btnDom.BackgroundImage = CType(resources.GetObject("btnDom.BackgroundImage"), System.Drawing.Image)
        Me.btnDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDom.FlatAppearance.BorderSize = 0
        Me.btnDom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDom.ForeColor = System.Drawing.Color.Black
        Me.btnDom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDom.Location = New System.Drawing.Point(422, 612)
        Me.btnDom.Name = "btnDom"
        Me.btnDom.Size = New System.Drawing.Size(120, 50)
        Me.btnDom.TabIndex = 14
        Me.btnDom.UseVisualStyleBackColor = False
        '
        'btnLlev
        '
        Me.btnLlev.BackColor = System.Drawing.SystemColors.Control
        Me.btnLlev.BackgroundImage = CType(resources.GetObject("btnLlev.BackgroundImage"), System.Drawing.Image)
        Me.btnLlev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLlev.FlatAppearance.BorderSize = 0
        Me.btnLlev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLlev.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLlev.ForeColor = System.Drawing.Color.White
        Me.btnLlev.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLlev.Location = New System.Drawing.Point(295, 612)
        Me.btnLlev.Name = "btnLlev"
        Me.btnLlev.Size = New System.Drawing.Size(120, 50)
        Me.btnLlev.TabIndex = 15
        Me.btnLlev.UseVisualStyleBackColor = False
        '
        'btnSinDelantal
        '
        Me.btnSinDelantal.BackColor = System.Drawing.SystemColors.Control
        Me.btnSinDelantal.BackgroundImage = CType(resources.GetObject("btnSinDelantal.BackgroundImage"), System.Drawing.Image)
        Me.btnSinDelantal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSinDelantal.FlatAppearance.BorderSize = 0
        Me.btnSinDelantal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSinDelantal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSinDelantal.ForeColor = System.Drawing.Color.White
        Me.btnSinDelantal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSinDelantal.Location = New System.Drawing.Point(295, 666)
        Me.btnSinDelantal.Name = "btnSinDelantal"
        Me.btnSinDelantal.Size = New System.Drawing.Size(120, 50)
        Me.btnSinDelantal.TabIndex = 112
        Me.btnSinDelantal.UseVisualStyleBackColor = False
        '
        'btnRappi
        '
        Me.btnRappi.BackColor = System.Drawing.SystemColors.Control
        Me.btnRappi.BackgroundImage = CType(resources.GetObject("btnRappi.BackgroundImage"), System.Drawing.Image)
        Me.btnRappi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRappi.FlatAppearance.BorderSize = 0
        Me.btnRappi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRappi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRappi.ForeColor = System.Drawing.Color.White
        Me.btnRappi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRappi.Location = New System.Drawing.Point(422, 666)
        Me.btnRappi.Name = "btnRappi"
        Me.btnRappi.Size = New System.Drawing.Size(120, 50)
        Me.btnRappi.TabIndex = 113
        Me.btnRappi.UseVisualStyleBackColor = False
        '
        'btnDidiFood
        '
        Me.btnDidiFood.BackColor = System.Drawing.SystemColors.Control
        Me.btnDidiFood.BackgroundImage = CType(resources.GetObject("btnDidiFood.BackgroundImage"), System.Drawing.Image)
        Me.btnDidiFood.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDidiFood.FlatAppearance.BorderSize = 0
        Me.btnDidiFood.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDidiFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDidiFood.ForeColor = System.Drawing.Color.White
        Me.btnDidiFood.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDidiFood.Location = New System.Drawing.Point(548, 666)
        Me.btnDidiFood.Name = "btnDidiFood"
        Me.btnDidiFood.Size = New System.Drawing.Size(120, 50)
        Me.btnDidiFood.TabIndex = 114
        Me.btnDidiFood.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightYellow
        Me.Label1.Location = New System.Drawing.Point(18, 626)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 18)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "venta para registrar"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox3.Controls.Add(Me.btnCancelar)
        Me.GroupBox3.Controls.Add(Me.btnBarra)
        Me.GroupBox3.Controls.Add(Me.btnBack)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 525)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(734, 78)
        Me.GroupBox3.TabIndex = 116
        Me.GroupBox3.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(126, 695)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(13, 694)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarTelefono
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(1006, 722)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnDidiFood)
        Me.Controls.Add(Me.btnRappi)
        Me.Controls.Add(Me.btnSinDelantal)
        Me.Controls.Add(Me.btnUberEat)
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnAqui)
        Me.Controls.Add(Me.btnDom)
        Me.Controls.Add(Me.btnLlev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "frmPos_AsignarTelefono"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ' Controls this designer creates and no piece declared.
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAro As System.Windows.Forms.Button
    Friend WithEvents btnPunto As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnNN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents btnF As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnE As System.Windows.Forms.Button
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnI As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnBarra As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMasPedido As System.Windows.Forms.Button
    Friend WithEvents btnDeshacer As System.Windows.Forms.Button
    Friend WithEvents btnConsumos As System.Windows.Forms.Button
    Friend WithEvents lblGrabar As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnConTel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents btnSel13 As System.Windows.Forms.Button
    Friend WithEvents txtLin4 As System.Windows.Forms.TextBox
    Friend WithEvents btnSel12 As System.Windows.Forms.Button
    Friend WithEvents txtLin3 As System.Windows.Forms.TextBox
    Friend WithEvents btnSel11 As System.Windows.Forms.Button
    Friend WithEvents txtLin2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSel10 As System.Windows.Forms.Button
    Friend WithEvents txtLin1 As System.Windows.Forms.TextBox
    Friend WithEvents btnSel8 As System.Windows.Forms.Button
    Friend WithEvents btnSel9 As System.Windows.Forms.Button
    Friend WithEvents btnSel7 As System.Windows.Forms.Button
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents btnSel6 As System.Windows.Forms.Button
    Friend WithEvents btnSel5 As System.Windows.Forms.Button
    Friend WithEvents btnSel4 As System.Windows.Forms.Button
    Friend WithEvents btnSel3 As System.Windows.Forms.Button
    Friend WithEvents btnSel2 As System.Windows.Forms.Button
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents txtCel As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents btnSel1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btnUberEat As System.Windows.Forms.Button
    Friend WithEvents btnCanc As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnAqui As System.Windows.Forms.Button
    Friend WithEvents btnDom As System.Windows.Forms.Button
    Friend WithEvents btnLlev As System.Windows.Forms.Button
    Friend WithEvents btnSinDelantal As System.Windows.Forms.Button
    Friend WithEvents btnRappi As System.Windows.Forms.Button
    Friend WithEvents btnDidiFood As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
