<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_Sku
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_Sku))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.btnSalir = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnPunto = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btnX = New System.Windows.Forms.Button
        Me.btnZ = New System.Windows.Forms.Button
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnC = New System.Windows.Forms.Button
        Me.btnN = New System.Windows.Forms.Button
        Me.btnB = New System.Windows.Forms.Button
        Me.btnV = New System.Windows.Forms.Button
        Me.btnBarra = New System.Windows.Forms.Button
        Me.btnNN = New System.Windows.Forms.Button
        Me.btnM = New System.Windows.Forms.Button
        Me.btnD = New System.Windows.Forms.Button
        Me.btnS = New System.Windows.Forms.Button
        Me.btnA = New System.Windows.Forms.Button
        Me.btnH = New System.Windows.Forms.Button
        Me.btnG = New System.Windows.Forms.Button
        Me.btnF = New System.Windows.Forms.Button
        Me.btnL = New System.Windows.Forms.Button
        Me.btnK = New System.Windows.Forms.Button
        Me.btnJ = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnP = New System.Windows.Forms.Button
        Me.btnE = New System.Windows.Forms.Button
        Me.txtSku = New System.Windows.Forms.TextBox
        Me.btnW = New System.Windows.Forms.Button
        Me.btnQ = New System.Windows.Forms.Button
        Me.btnY = New System.Windows.Forms.Button
        Me.btnT = New System.Windows.Forms.Button
        Me.btnR = New System.Windows.Forms.Button
        Me.btnO = New System.Windows.Forms.Button
        Me.btnI = New System.Windows.Forms.Button
        Me.btnU = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox4.Controls.Add(Me.PicLogo)
        Me.GroupBox4.Controls.Add(Me.cmbWebColor)
        Me.GroupBox4.Controls.Add(Me.btnSalir)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.btnCancelar)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.btnPunto)
        Me.GroupBox4.Controls.Add(Me.btn0)
        Me.GroupBox4.Controls.Add(Me.btn3)
        Me.GroupBox4.Controls.Add(Me.btn2)
        Me.GroupBox4.Controls.Add(Me.btn1)
        Me.GroupBox4.Controls.Add(Me.btn6)
        Me.GroupBox4.Controls.Add(Me.btn5)
        Me.GroupBox4.Controls.Add(Me.btn4)
        Me.GroupBox4.Controls.Add(Me.btn9)
        Me.GroupBox4.Controls.Add(Me.btn8)
        Me.GroupBox4.Controls.Add(Me.btn7)
        Me.GroupBox4.Controls.Add(Me.btnX)
        Me.GroupBox4.Controls.Add(Me.btnZ)
        Me.GroupBox4.Controls.Add(Me.btnEnter)
        Me.GroupBox4.Controls.Add(Me.btnC)
        Me.GroupBox4.Controls.Add(Me.btnN)
        Me.GroupBox4.Controls.Add(Me.btnB)
        Me.GroupBox4.Controls.Add(Me.btnV)
        Me.GroupBox4.Controls.Add(Me.btnBarra)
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
        Me.GroupBox4.Controls.Add(Me.btnBack)
        Me.GroupBox4.Controls.Add(Me.btnP)
        Me.GroupBox4.Controls.Add(Me.btnE)
        Me.GroupBox4.Controls.Add(Me.txtSku)
        Me.GroupBox4.Controls.Add(Me.btnW)
        Me.GroupBox4.Controls.Add(Me.btnQ)
        Me.GroupBox4.Controls.Add(Me.btnY)
        Me.GroupBox4.Controls.Add(Me.btnT)
        Me.GroupBox4.Controls.Add(Me.btnR)
        Me.GroupBox4.Controls.Add(Me.btnO)
        Me.GroupBox4.Controls.Add(Me.btnI)
        Me.GroupBox4.Controls.Add(Me.btnU)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(733, 542)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(110, 511)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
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
        Me.btnSalir.Location = New System.Drawing.Point(603, 467)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(122, 60)
        Me.btnSalir.TabIndex = 104
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(115, 84)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(70, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 103
        Me.PictureBox1.TabStop = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.BackgroundImage = CType(resources.GetObject("btnCancelar.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(43, 401)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(122, 60)
        Me.btnCancelar.TabIndex = 57
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(270, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 18)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Ingresar número de  SKU"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPunto
        '
        Me.btnPunto.BackColor = System.Drawing.SystemColors.Control
        Me.btnPunto.BackgroundImage = CType(resources.GetObject("btnPunto.BackgroundImage"), System.Drawing.Image)
        Me.btnPunto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPunto.FlatAppearance.BorderSize = 0
        Me.btnPunto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPunto.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPunto.Location = New System.Drawing.Point(655, 335)
        Me.btnPunto.Name = "btnPunto"
        Me.btnPunto.Size = New System.Drawing.Size(70, 60)
        Me.btnPunto.TabIndex = 45
        Me.btnPunto.Text = "."
        Me.btnPunto.UseVisualStyleBackColor = False
        Me.btnPunto.Visible = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(655, 150)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(70, 60)
        Me.btn0.TabIndex = 44
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(151, 150)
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
        Me.btn2.Location = New System.Drawing.Point(79, 150)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(70, 60)
        Me.btn2.TabIndex = 42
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
        Me.btn1.Location = New System.Drawing.Point(7, 150)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(70, 60)
        Me.btn1.TabIndex = 41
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
        Me.btn6.Location = New System.Drawing.Point(367, 150)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(70, 60)
        Me.btn6.TabIndex = 40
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
        Me.btn5.Location = New System.Drawing.Point(295, 150)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(70, 60)
        Me.btn5.TabIndex = 39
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
        Me.btn4.Location = New System.Drawing.Point(223, 150)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(70, 60)
        Me.btn4.TabIndex = 38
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
        Me.btn9.Location = New System.Drawing.Point(583, 150)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(70, 60)
        Me.btn9.TabIndex = 37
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
        Me.btn8.Location = New System.Drawing.Point(511, 150)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(70, 60)
        Me.btn8.TabIndex = 36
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
        Me.btn7.Location = New System.Drawing.Point(439, 150)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(70, 60)
        Me.btn7.TabIndex = 35
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.SystemColors.Control
        Me.btnX.BackgroundImage = CType(resources.GetObject("btnX.BackgroundImage"), System.Drawing.Image)
        Me.btnX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnX.FlatAppearance.BorderSize = 0
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnX.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(151, 335)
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
        Me.btnZ.Location = New System.Drawing.Point(79, 335)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(70, 60)
        Me.btnZ.TabIndex = 31
        Me.btnZ.Text = "Z"
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(583, 401)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(142, 60)
        Me.btnEnter.TabIndex = 34
        Me.btnEnter.UseVisualStyleBackColor = False
        '
        'btnC
        '
        Me.btnC.BackColor = System.Drawing.SystemColors.Control
        Me.btnC.BackgroundImage = CType(resources.GetObject("btnC.BackgroundImage"), System.Drawing.Image)
        Me.btnC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC.FlatAppearance.BorderSize = 0
        Me.btnC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnC.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnC.Location = New System.Drawing.Point(223, 335)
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
        Me.btnN.Location = New System.Drawing.Point(439, 335)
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
        Me.btnB.Location = New System.Drawing.Point(367, 335)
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
        Me.btnV.Location = New System.Drawing.Point(295, 335)
        Me.btnV.Name = "btnV"
        Me.btnV.Size = New System.Drawing.Size(70, 60)
        Me.btnV.TabIndex = 28
        Me.btnV.Text = "V"
        Me.btnV.UseVisualStyleBackColor = False
        '
        'btnBarra
        '
        Me.btnBarra.BackColor = System.Drawing.SystemColors.Control
        Me.btnBarra.BackgroundImage = CType(resources.GetObject("btnBarra.BackgroundImage"), System.Drawing.Image)
        Me.btnBarra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBarra.FlatAppearance.BorderSize = 0
        Me.btnBarra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBarra.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarra.Location = New System.Drawing.Point(187, 401)
        Me.btnBarra.Name = "btnBarra"
        Me.btnBarra.Size = New System.Drawing.Size(359, 60)
        Me.btnBarra.TabIndex = 27
        Me.btnBarra.UseVisualStyleBackColor = False
        '
        'btnNN
        '
        Me.btnNN.BackColor = System.Drawing.SystemColors.Control
        Me.btnNN.BackgroundImage = CType(resources.GetObject("btnNN.BackgroundImage"), System.Drawing.Image)
        Me.btnNN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNN.FlatAppearance.BorderSize = 0
        Me.btnNN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNN.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNN.Location = New System.Drawing.Point(511, 335)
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
        Me.btnM.Location = New System.Drawing.Point(583, 335)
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
        Me.btnD.Location = New System.Drawing.Point(187, 273)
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
        Me.btnS.Location = New System.Drawing.Point(115, 273)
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
        Me.btnA.Location = New System.Drawing.Point(43, 273)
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
        Me.btnH.Location = New System.Drawing.Point(403, 273)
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
        Me.btnG.Location = New System.Drawing.Point(331, 273)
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
        Me.btnF.Location = New System.Drawing.Point(259, 273)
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
        Me.btnL.Location = New System.Drawing.Point(620, 273)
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
        Me.btnK.Location = New System.Drawing.Point(548, 273)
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
        Me.btnJ.Location = New System.Drawing.Point(476, 273)
        Me.btnJ.Name = "btnJ"
        Me.btnJ.Size = New System.Drawing.Size(70, 60)
        Me.btnJ.TabIndex = 15
        Me.btnJ.Text = "J"
        Me.btnJ.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBack.Location = New System.Drawing.Point(501, 84)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(95, 35)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnP
        '
        Me.btnP.BackColor = System.Drawing.SystemColors.Control
        Me.btnP.BackgroundImage = CType(resources.GetObject("btnP.BackgroundImage"), System.Drawing.Image)
        Me.btnP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnP.FlatAppearance.BorderSize = 0
        Me.btnP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnP.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnP.Location = New System.Drawing.Point(655, 211)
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
        Me.btnE.Location = New System.Drawing.Point(151, 211)
        Me.btnE.Name = "btnE"
        Me.btnE.Size = New System.Drawing.Size(70, 60)
        Me.btnE.TabIndex = 9
        Me.btnE.Text = "E"
        Me.btnE.UseVisualStyleBackColor = False
        '
        'txtSku
        '
        Me.txtSku.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSku.Location = New System.Drawing.Point(270, 84)
        Me.txtSku.MaxLength = 20
        Me.txtSku.Name = "txtSku"
        Me.txtSku.Size = New System.Drawing.Size(195, 35)
        Me.txtSku.TabIndex = 0
        Me.txtSku.Text = "737666000128"
        '
        'btnW
        '
        Me.btnW.BackColor = System.Drawing.SystemColors.Control
        Me.btnW.BackgroundImage = CType(resources.GetObject("btnW.BackgroundImage"), System.Drawing.Image)
        Me.btnW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnW.FlatAppearance.BorderSize = 0
        Me.btnW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnW.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnW.Location = New System.Drawing.Point(79, 211)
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
        Me.btnQ.Location = New System.Drawing.Point(8, 211)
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
        Me.btnY.Location = New System.Drawing.Point(367, 211)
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
        Me.btnT.Location = New System.Drawing.Point(295, 211)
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
        Me.btnR.Location = New System.Drawing.Point(223, 211)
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
        Me.btnO.Location = New System.Drawing.Point(583, 211)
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
        Me.btnI.Location = New System.Drawing.Point(511, 211)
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
        Me.btnU.Location = New System.Drawing.Point(439, 211)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(70, 60)
        Me.btnU.TabIndex = 1
        Me.btnU.Text = "U"
        Me.btnU.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 511)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_Sku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 553)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "frmPos_Sku"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnE As System.Windows.Forms.Button
    Friend WithEvents txtSku As System.Windows.Forms.TextBox
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnI As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents btnF As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnBarra As System.Windows.Forms.Button
    Friend WithEvents btnNN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btnPunto As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
