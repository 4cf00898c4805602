Partial Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_ReportesPos))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn48 = New System.Windows.Forms.Button()
        Me.btn47 = New System.Windows.Forms.Button()
        Me.btn45 = New System.Windows.Forms.Button()
        Me.btn44 = New System.Windows.Forms.Button()
        Me.btn46 = New System.Windows.Forms.Button()
        Me.btn43 = New System.Windows.Forms.Button()
        Me.btn42 = New System.Windows.Forms.Button()
        Me.btn41 = New System.Windows.Forms.Button()
        Me.btn40 = New System.Windows.Forms.Button()
        Me.btn39 = New System.Windows.Forms.Button()
        Me.btn38 = New System.Windows.Forms.Button()
        Me.btn37 = New System.Windows.Forms.Button()
        Me.btn36 = New System.Windows.Forms.Button()
        Me.btn35 = New System.Windows.Forms.Button()
        Me.btn34 = New System.Windows.Forms.Button()
        Me.btn33 = New System.Windows.Forms.Button()
        Me.btn32 = New System.Windows.Forms.Button()
        Me.btn31 = New System.Windows.Forms.Button()
        Me.btn30 = New System.Windows.Forms.Button()
        Me.btn29 = New System.Windows.Forms.Button()
        Me.btn28 = New System.Windows.Forms.Button()
        Me.btn27 = New System.Windows.Forms.Button()
        Me.btn26 = New System.Windows.Forms.Button()
        Me.btn13 = New System.Windows.Forms.Button()
        Me.btn25 = New System.Windows.Forms.Button()
        Me.btn15 = New System.Windows.Forms.Button()
        Me.btn22 = New System.Windows.Forms.Button()
        Me.btn21 = New System.Windows.Forms.Button()
        Me.btn17 = New System.Windows.Forms.Button()
        Me.btn16 = New System.Windows.Forms.Button()
        Me.btn14 = New System.Windows.Forms.Button()
        Me.btn24 = New System.Windows.Forms.Button()
        Me.btn23 = New System.Windows.Forms.Button()
        Me.btn20 = New System.Windows.Forms.Button()
        Me.btn05 = New System.Windows.Forms.Button()
        Me.btn18 = New System.Windows.Forms.Button()
        Me.btn19 = New System.Windows.Forms.Button()
        Me.btn12 = New System.Windows.Forms.Button()
        Me.btn04 = New System.Windows.Forms.Button()
        Me.btn08 = New System.Windows.Forms.Button()
        Me.btn09 = New System.Windows.Forms.Button()
        Me.btn07 = New System.Windows.Forms.Button()
        Me.btn10 = New System.Windows.Forms.Button()
        Me.btn06 = New System.Windows.Forms.Button()
        Me.btn03 = New System.Windows.Forms.Button()
        Me.btn02 = New System.Windows.Forms.Button()
        Me.btn01 = New System.Windows.Forms.Button()
        Me.btn11 = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnRepAnt = New System.Windows.Forms.Button()
        Me.btnRes = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbar1 = New System.Windows.Forms.ProgressBar()
        Me.btnImpTod = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.btnInsFec = New System.Windows.Forms.Button()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.btnEnvRepCie = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.btn48)
        Me.GroupBox1.Controls.Add(Me.btn47)
        Me.GroupBox1.Controls.Add(Me.btn45)
        Me.GroupBox1.Controls.Add(Me.btn44)
        Me.GroupBox1.Controls.Add(Me.btn46)
        Me.GroupBox1.Controls.Add(Me.btn43)
        Me.GroupBox1.Controls.Add(Me.btn42)
        Me.GroupBox1.Controls.Add(Me.btn41)
        Me.GroupBox1.Controls.Add(Me.btn40)
        Me.GroupBox1.Controls.Add(Me.btn39)
        Me.GroupBox1.Controls.Add(Me.btn38)
        Me.GroupBox1.Controls.Add(Me.btn37)
        Me.GroupBox1.Controls.Add(Me.btn36)
        Me.GroupBox1.Controls.Add(Me.btn35)
        Me.GroupBox1.Controls.Add(Me.btn34)
        Me.GroupBox1.Controls.Add(Me.btn33)
        Me.GroupBox1.Controls.Add(Me.btn32)
        Me.GroupBox1.Controls.Add(Me.btn31)
        Me.GroupBox1.Controls.Add(Me.btn30)
        Me.GroupBox1.Controls.Add(Me.btn29)
        Me.GroupBox1.Controls.Add(Me.btn28)
        Me.GroupBox1.Controls.Add(Me.btn27)
        Me.GroupBox1.Controls.Add(Me.btn26)
        Me.GroupBox1.Controls.Add(Me.btn13)
        Me.GroupBox1.Controls.Add(Me.btn25)
        Me.GroupBox1.Controls.Add(Me.btn15)
        Me.GroupBox1.Controls.Add(Me.btn22)
        Me.GroupBox1.Controls.Add(Me.btn21)
        Me.GroupBox1.Controls.Add(Me.btn17)
        Me.GroupBox1.Controls.Add(Me.btn16)
        Me.GroupBox1.Controls.Add(Me.btn14)
        Me.GroupBox1.Controls.Add(Me.btn24)
        Me.GroupBox1.Controls.Add(Me.btn23)
        Me.GroupBox1.Controls.Add(Me.btn20)
        Me.GroupBox1.Controls.Add(Me.btn05)
        Me.GroupBox1.Controls.Add(Me.btn18)
        Me.GroupBox1.Controls.Add(Me.btn19)
        Me.GroupBox1.Controls.Add(Me.btn12)
        Me.GroupBox1.Controls.Add(Me.btn04)
        Me.GroupBox1.Controls.Add(Me.btn08)
        Me.GroupBox1.Controls.Add(Me.btn09)
        Me.GroupBox1.Controls.Add(Me.btn07)
        Me.GroupBox1.Controls.Add(Me.btn10)
        Me.GroupBox1.Controls.Add(Me.btn06)
        Me.GroupBox1.Controls.Add(Me.btn03)
        Me.GroupBox1.Controls.Add(Me.btn02)
        Me.GroupBox1.Controls.Add(Me.btn01)
        Me.GroupBox1.Controls.Add(Me.btn11)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(998, 520)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'btn48
        '
        Me.btn48.BackgroundImage = CType(resources.GetObject("btn48.BackgroundImage"), System.Drawing.Image)
        Me.btn48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn48.FlatAppearance.BorderSize = 0
        Me.btn48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn48.Location = New System.Drawing.Point(869, 430)
        Me.btn48.Name = "btn48"
        Me.btn48.Size = New System.Drawing.Size(120, 80)
        Me.btn48.TabIndex = 172
        Me.btn48.Text = "48  Impresoras re-direccionadas"
        '
        'btn47
        '
        Me.btn47.BackgroundImage = CType(resources.GetObject("btn47.BackgroundImage"), System.Drawing.Image)
        Me.btn47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn47.FlatAppearance.BorderSize = 0
        Me.btn47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn47.Location = New System.Drawing.Point(869, 348)
        Me.btn47.Name = "btn47"
        Me.btn47.Size = New System.Drawing.Size(120, 80)
        Me.btn47.TabIndex = 168
        Me.btn47.Text = "47  Correcciones y pagos cancelados"
        '
        'btn45
        '
        Me.btn45.BackgroundImage = CType(resources.GetObject("btn45.BackgroundImage"), System.Drawing.Image)
        Me.btn45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn45.FlatAppearance.BorderSize = 0
        Me.btn45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn45.Location = New System.Drawing.Point(869, 182)
        Me.btn45.Name = "btn45"
        Me.btn45.Size = New System.Drawing.Size(120, 80)
        Me.btn45.TabIndex = 167
        Me.btn45.Text = "45  Cuentas por repartidor"
        '
        'btn44
        '
        Me.btn44.BackgroundImage = CType(resources.GetObject("btn44.BackgroundImage"), System.Drawing.Image)
        Me.btn44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn44.FlatAppearance.BorderSize = 0
        Me.btn44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn44.Location = New System.Drawing.Point(869, 99)
        Me.btn44.Name = "btn44"
        Me.btn44.Size = New System.Drawing.Size(120, 80)
        Me.btn44.TabIndex = 166
        Me.btn44.Text = "44  Promotores de venta"
        '
        'btn46
        '
        Me.btn46.BackgroundImage = CType(resources.GetObject("btn46.BackgroundImage"), System.Drawing.Image)
        Me.btn46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn46.FlatAppearance.BorderSize = 0
        Me.btn46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn46.Location = New System.Drawing.Point(869, 265)
        Me.btn46.Name = "btn46"
        Me.btn46.Size = New System.Drawing.Size(120, 80)
        Me.btn46.TabIndex = 165
        Me.btn46.Text = "46  Repartidores"
        '
        'btn43
        '
        Me.btn43.BackgroundImage = CType(resources.GetObject("btn43.BackgroundImage"), System.Drawing.Image)
        Me.btn43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn43.FlatAppearance.BorderSize = 0
        Me.btn43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn43.Location = New System.Drawing.Point(869, 16)
        Me.btn43.Name = "btn43"
        Me.btn43.Size = New System.Drawing.Size(120, 80)
        Me.btn43.TabIndex = 164
        Me.btn43.Text = "43  Cuentas por promotor"
        '
        'btn42
        '
        Me.btn42.BackgroundImage = CType(resources.GetObject("btn42.BackgroundImage"), System.Drawing.Image)
        Me.btn42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn42.FlatAppearance.BorderSize = 0
        Me.btn42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn42.Location = New System.Drawing.Point(746, 431)
        Me.btn42.Name = "btn42"
        Me.btn42.Size = New System.Drawing.Size(120, 80)
        Me.btn42.TabIndex = 163
        Me.btn42.Text = "42  Auditoría de báscula manual"
        '
        'btn41
        '
        Me.btn41.BackgroundImage = CType(resources.GetObject("btn41.BackgroundImage"), System.Drawing.Image)
        Me.btn41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn41.FlatAppearance.BorderSize = 0
        Me.btn41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn41.Location = New System.Drawing.Point(746, 348)
        Me.btn41.Name = "btn41"
        Me.btn41.Size = New System.Drawing.Size(120, 80)
        Me.btn41.TabIndex = 162
        Me.btn41.Text = "41  Arqueo de cajero"
        '
        'btn40
        '
        Me.btn40.BackgroundImage = CType(resources.GetObject("btn40.BackgroundImage"), System.Drawing.Image)
        Me.btn40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn40.FlatAppearance.BorderSize = 0
        Me.btn40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn40.Location = New System.Drawing.Point(746, 265)
        Me.btn40.Name = "btn40"
        Me.btn40.Size = New System.Drawing.Size(120, 80)
        Me.btn40.TabIndex = 161
        Me.btn40.Text = "40  Consultar saldo  de puntos"
        '
        'btn39
        '
        Me.btn39.BackgroundImage = CType(resources.GetObject("btn39.BackgroundImage"), System.Drawing.Image)
        Me.btn39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn39.FlatAppearance.BorderSize = 0
        Me.btn39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn39.Location = New System.Drawing.Point(746, 182)
        Me.btn39.Name = "btn39"
        Me.btn39.Size = New System.Drawing.Size(120, 80)
        Me.btn39.TabIndex = 160
        Me.btn39.Text = "39  Consultar saldo  de certificado"
        '
        'btn38
        '
        Me.btn38.BackgroundImage = CType(resources.GetObject("btn38.BackgroundImage"), System.Drawing.Image)
        Me.btn38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn38.FlatAppearance.BorderSize = 0
        Me.btn38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn38.Location = New System.Drawing.Point(746, 99)
        Me.btn38.Name = "btn38"
        Me.btn38.Size = New System.Drawing.Size(120, 80)
        Me.btn38.TabIndex = 159
        Me.btn38.Text = "38  Plus separados  en notas"
        '
        'btn37
        '
        Me.btn37.BackgroundImage = CType(resources.GetObject("btn37.BackgroundImage"), System.Drawing.Image)
        Me.btn37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn37.FlatAppearance.BorderSize = 0
        Me.btn37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn37.Location = New System.Drawing.Point(746, 16)
        Me.btn37.Name = "btn37"
        Me.btn37.Size = New System.Drawing.Size(120, 80)
        Me.btn37.TabIndex = 158
        Me.btn37.Text = "37  Notas  modificadas"
        '
        'btn36
        '
        Me.btn36.BackgroundImage = CType(resources.GetObject("btn36.BackgroundImage"), System.Drawing.Image)
        Me.btn36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn36.FlatAppearance.BorderSize = 0
        Me.btn36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn36.Location = New System.Drawing.Point(623, 431)
        Me.btn36.Name = "btn36"
        Me.btn36.Size = New System.Drawing.Size(120, 80)
        Me.btn36.TabIndex = 156
        Me.btn36.Text = "36  Rotación de mesas"
        '
        'btn35
        '
        Me.btn35.BackgroundImage = CType(resources.GetObject("btn35.BackgroundImage"), System.Drawing.Image)
        Me.btn35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn35.FlatAppearance.BorderSize = 0
        Me.btn35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn35.Location = New System.Drawing.Point(623, 348)
        Me.btn35.Name = "btn35"
        Me.btn35.Size = New System.Drawing.Size(120, 80)
        Me.btn35.TabIndex = 154
        Me.btn35.Text = "35  Motivos de cancelación"
        '
        'btn34
        '
        Me.btn34.BackgroundImage = CType(resources.GetObject("btn34.BackgroundImage"), System.Drawing.Image)
        Me.btn34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn34.FlatAppearance.BorderSize = 0
        Me.btn34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn34.Location = New System.Drawing.Point(623, 265)
        Me.btn34.Name = "btn34"
        Me.btn34.Size = New System.Drawing.Size(120, 80)
        Me.btn34.TabIndex = 153
        Me.btn34.Text = "34  Catálogo de empleados"
        '
        'btn33
        '
        Me.btn33.BackgroundImage = CType(resources.GetObject("btn33.BackgroundImage"), System.Drawing.Image)
        Me.btn33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn33.FlatAppearance.BorderSize = 0
        Me.btn33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn33.Location = New System.Drawing.Point(623, 182)
        Me.btn33.Name = "btn33"
        Me.btn33.Size = New System.Drawing.Size(120, 80)
        Me.btn33.TabIndex = 152
        Me.btn33.Text = "33  Cobrado por cajeros"
        '
        'btn32
        '
        Me.btn32.BackgroundImage = CType(resources.GetObject("btn32.BackgroundImage"), System.Drawing.Image)
        Me.btn32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn32.FlatAppearance.BorderSize = 0
        Me.btn32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn32.Location = New System.Drawing.Point(623, 99)
        Me.btn32.Name = "btn32"
        Me.btn32.Size = New System.Drawing.Size(120, 80)
        Me.btn32.TabIndex = 151
        Me.btn32.Text = "32  Existencias"
        '
        'btn31
        '
        Me.btn31.BackgroundImage = CType(resources.GetObject("btn31.BackgroundImage"), System.Drawing.Image)
        Me.btn31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn31.FlatAppearance.BorderSize = 0
        Me.btn31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn31.Location = New System.Drawing.Point(623, 16)
        Me.btn31.Name = "btn31"
        Me.btn31.Size = New System.Drawing.Size(120, 80)
        Me.btn31.TabIndex = 150
        Me.btn31.Text = "31  Plus transferidos"
        '
        'btn30
        '
        Me.btn30.BackgroundImage = CType(resources.GetObject("btn30.BackgroundImage"), System.Drawing.Image)
        Me.btn30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn30.FlatAppearance.BorderSize = 0
        Me.btn30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn30.Location = New System.Drawing.Point(500, 431)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(120, 80)
        Me.btn30.TabIndex = 149
        Me.btn30.Text = "30   Estadística de Ventas"
        '
        'btn29
        '
        Me.btn29.BackgroundImage = CType(resources.GetObject("btn29.BackgroundImage"), System.Drawing.Image)
        Me.btn29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn29.FlatAppearance.BorderSize = 0
        Me.btn29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn29.Location = New System.Drawing.Point(500, 348)
        Me.btn29.Name = "btn29"
        Me.btn29.Size = New System.Drawing.Size(120, 80)
        Me.btn29.TabIndex = 148
        Me.btn29.Text = "29  Auditoría Impresión cuentas solicitadas > 1"
        '
        'btn28
        '
        Me.btn28.BackgroundImage = CType(resources.GetObject("btn28.BackgroundImage"), System.Drawing.Image)
        Me.btn28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn28.FlatAppearance.BorderSize = 0
        Me.btn28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn28.Location = New System.Drawing.Point(500, 265)
        Me.btn28.Name = "btn28"
        Me.btn28.Size = New System.Drawing.Size(120, 80)
        Me.btn28.TabIndex = 147
        Me.btn28.Text = "28  Auditoría de Pagos"
        '
        'btn27
        '
        Me.btn27.BackgroundImage = CType(resources.GetObject("btn27.BackgroundImage"), System.Drawing.Image)
        Me.btn27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn27.FlatAppearance.BorderSize = 0
        Me.btn27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn27.Location = New System.Drawing.Point(500, 182)
        Me.btn27.Name = "btn27"
        Me.btn27.Size = New System.Drawing.Size(120, 80)
        Me.btn27.TabIndex = 146
        Me.btn27.Text = "27  Ventas del día"
        '
        'btn26
        '
        Me.btn26.BackgroundImage = CType(resources.GetObject("btn26.BackgroundImage"), System.Drawing.Image)
        Me.btn26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn26.FlatAppearance.BorderSize = 0
        Me.btn26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn26.Location = New System.Drawing.Point(500, 99)
        Me.btn26.Name = "btn26"
        Me.btn26.Size = New System.Drawing.Size(120, 80)
        Me.btn26.TabIndex = 145
        Me.btn26.Text = "26  Ventas por Tipo"
        '
        'btn13
        '
        Me.btn13.BackgroundImage = CType(resources.GetObject("btn13.BackgroundImage"), System.Drawing.Image)
        Me.btn13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn13.FlatAppearance.BorderSize = 0
        Me.btn13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn13.Location = New System.Drawing.Point(254, 16)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(120, 80)
        Me.btn13.TabIndex = 144
        Me.btn13.Text = "13  Ventas por empleado que   ordena"
        '
        'btn25
        '
        Me.btn25.BackgroundImage = CType(resources.GetObject("btn25.BackgroundImage"), System.Drawing.Image)
        Me.btn25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn25.FlatAppearance.BorderSize = 0
        Me.btn25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn25.Location = New System.Drawing.Point(500, 16)
        Me.btn25.Name = "btn25"
        Me.btn25.Size = New System.Drawing.Size(120, 80)
        Me.btn25.TabIndex = 143
        Me.btn25.Text = "25  Cuentas  abiertas"
        '
        'btn15
        '
        Me.btn15.BackgroundImage = CType(resources.GetObject("btn15.BackgroundImage"), System.Drawing.Image)
        Me.btn15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn15.FlatAppearance.BorderSize = 0
        Me.btn15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn15.Location = New System.Drawing.Point(254, 182)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(120, 80)
        Me.btn15.TabIndex = 142
        Me.btn15.Text = "15  Corte de Cajero"
        '
        'btn22
        '
        Me.btn22.BackgroundImage = CType(resources.GetObject("btn22.BackgroundImage"), System.Drawing.Image)
        Me.btn22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn22.FlatAppearance.BorderSize = 0
        Me.btn22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn22.Location = New System.Drawing.Point(377, 265)
        Me.btn22.Name = "btn22"
        Me.btn22.Size = New System.Drawing.Size(120, 80)
        Me.btn22.TabIndex = 141
        Me.btn22.Text = "22  Comisión  por mesero"
        '
        'btn21
        '
        Me.btn21.BackgroundImage = CType(resources.GetObject("btn21.BackgroundImage"), System.Drawing.Image)
        Me.btn21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn21.FlatAppearance.BorderSize = 0
        Me.btn21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn21.Location = New System.Drawing.Point(377, 182)
        Me.btn21.Name = "btn21"
        Me.btn21.Size = New System.Drawing.Size(120, 80)
        Me.btn21.TabIndex = 140
        Me.btn21.Text = "21  Comisiones "
        '
        'btn17
        '
        Me.btn17.BackgroundImage = CType(resources.GetObject("btn17.BackgroundImage"), System.Drawing.Image)
        Me.btn17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn17.FlatAppearance.BorderSize = 0
        Me.btn17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn17.Location = New System.Drawing.Point(254, 348)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(120, 80)
        Me.btn17.TabIndex = 12
        Me.btn17.Text = "17  Cancelaciones"
        '
        'btn16
        '
        Me.btn16.BackgroundImage = CType(resources.GetObject("btn16.BackgroundImage"), System.Drawing.Image)
        Me.btn16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn16.FlatAppearance.BorderSize = 0
        Me.btn16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn16.Location = New System.Drawing.Point(254, 265)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(120, 80)
        Me.btn16.TabIndex = 13
        Me.btn16.Text = "16  Cortesías y Descuentos"
        '
        'btn14
        '
        Me.btn14.BackgroundImage = CType(resources.GetObject("btn14.BackgroundImage"), System.Drawing.Image)
        Me.btn14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn14.FlatAppearance.BorderSize = 0
        Me.btn14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn14.Location = New System.Drawing.Point(254, 99)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(120, 80)
        Me.btn14.TabIndex = 10
        Me.btn14.Text = "14  Auditoría de Cuentas"
        '
        'btn24
        '
        Me.btn24.BackgroundImage = CType(resources.GetObject("btn24.BackgroundImage"), System.Drawing.Image)
        Me.btn24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn24.FlatAppearance.BorderSize = 0
        Me.btn24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn24.Location = New System.Drawing.Point(377, 431)
        Me.btn24.Name = "btn24"
        Me.btn24.Size = New System.Drawing.Size(120, 80)
        Me.btn24.TabIndex = 138
        Me.btn24.Text = "24  Bonos por vendedor"
        '
        'btn23
        '
        Me.btn23.BackgroundImage = CType(resources.GetObject("btn23.BackgroundImage"), System.Drawing.Image)
        Me.btn23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn23.FlatAppearance.BorderSize = 0
        Me.btn23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn23.Location = New System.Drawing.Point(377, 348)
        Me.btn23.Name = "btn23"
        Me.btn23.Size = New System.Drawing.Size(120, 80)
        Me.btn23.TabIndex = 137
        Me.btn23.Text = "23  Bonos"
        '
        'btn20
        '
        Me.btn20.BackgroundImage = CType(resources.GetObject("btn20.BackgroundImage"), System.Drawing.Image)
        Me.btn20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn20.FlatAppearance.BorderSize = 0
        Me.btn20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn20.Location = New System.Drawing.Point(377, 99)
        Me.btn20.Name = "btn20"
        Me.btn20.Size = New System.Drawing.Size(120, 80)
        Me.btn20.TabIndex = 26
        Me.btn20.Text = "20  Propinas por mesero"
        '
        'btn05
        '
        Me.btn05.BackgroundImage = CType(resources.GetObject("btn05.BackgroundImage"), System.Drawing.Image)
        Me.btn05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn05.FlatAppearance.BorderSize = 0
        Me.btn05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn05.Location = New System.Drawing.Point(8, 348)
        Me.btn05.Name = "btn05"
        Me.btn05.Size = New System.Drawing.Size(120, 80)
        Me.btn05.TabIndex = 11
        Me.btn05.Text = "05  Ventas por  Clasificación"
        '
        'btn18
        '
        Me.btn18.BackgroundImage = CType(resources.GetObject("btn18.BackgroundImage"), System.Drawing.Image)
        Me.btn18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn18.FlatAppearance.BorderSize = 0
        Me.btn18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn18.Location = New System.Drawing.Point(254, 431)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(120, 80)
        Me.btn18.TabIndex = 21
        Me.btn18.Text = "18  Transferencias"
        '
        'btn19
        '
        Me.btn19.BackgroundImage = CType(resources.GetObject("btn19.BackgroundImage"), System.Drawing.Image)
        Me.btn19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn19.FlatAppearance.BorderSize = 0
        Me.btn19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn19.Location = New System.Drawing.Point(377, 16)
        Me.btn19.Name = "btn19"
        Me.btn19.Size = New System.Drawing.Size(120, 80)
        Me.btn19.TabIndex = 22
        Me.btn19.Text = "19  Propinas"
        '
        'btn12
        '
        Me.btn12.BackgroundImage = CType(resources.GetObject("btn12.BackgroundImage"), System.Drawing.Image)
        Me.btn12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn12.FlatAppearance.BorderSize = 0
        Me.btn12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn12.Location = New System.Drawing.Point(131, 431)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(120, 80)
        Me.btn12.TabIndex = 15
        Me.btn12.Text = "12  Ventas por empleado que abre"
        '
        'btn04
        '
        Me.btn04.BackgroundImage = CType(resources.GetObject("btn04.BackgroundImage"), System.Drawing.Image)
        Me.btn04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn04.FlatAppearance.BorderSize = 0
        Me.btn04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn04.Location = New System.Drawing.Point(8, 265)
        Me.btn04.Name = "btn04"
        Me.btn04.Size = New System.Drawing.Size(120, 80)
        Me.btn04.TabIndex = 9
        Me.btn04.Text = "04  Ventas por Hora"
        '
        'btn08
        '
        Me.btn08.BackgroundImage = CType(resources.GetObject("btn08.BackgroundImage"), System.Drawing.Image)
        Me.btn08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn08.FlatAppearance.BorderSize = 0
        Me.btn08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn08.Location = New System.Drawing.Point(131, 99)
        Me.btn08.Name = "btn08"
        Me.btn08.Size = New System.Drawing.Size(120, 80)
        Me.btn08.TabIndex = 8
        Me.btn08.Text = "08  Venta de Plus   por localización"
        '
        'btn09
        '
        Me.btn09.BackgroundImage = CType(resources.GetObject("btn09.BackgroundImage"), System.Drawing.Image)
        Me.btn09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn09.FlatAppearance.BorderSize = 0
        Me.btn09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn09.Location = New System.Drawing.Point(131, 182)
        Me.btn09.Name = "btn09"
        Me.btn09.Size = New System.Drawing.Size(120, 80)
        Me.btn09.TabIndex = 7
        Me.btn09.Text = "09  Venta de Plus por tarjeta"
        '
        'btn07
        '
        Me.btn07.BackgroundImage = CType(resources.GetObject("btn07.BackgroundImage"), System.Drawing.Image)
        Me.btn07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn07.FlatAppearance.BorderSize = 0
        Me.btn07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn07.Location = New System.Drawing.Point(131, 16)
        Me.btn07.Name = "btn07"
        Me.btn07.Size = New System.Drawing.Size(120, 80)
        Me.btn07.TabIndex = 6
        Me.btn07.Text = "07  Venta de Plus   por terminal pos"
        '
        'btn10
        '
        Me.btn10.BackgroundImage = CType(resources.GetObject("btn10.BackgroundImage"), System.Drawing.Image)
        Me.btn10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn10.FlatAppearance.BorderSize = 0
        Me.btn10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn10.Location = New System.Drawing.Point(131, 265)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(120, 80)
        Me.btn10.TabIndex = 4
        Me.btn10.Text = "10  Alto movimiento por importe"
        '
        'btn06
        '
        Me.btn06.BackgroundImage = CType(resources.GetObject("btn06.BackgroundImage"), System.Drawing.Image)
        Me.btn06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn06.FlatAppearance.BorderSize = 0
        Me.btn06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn06.Location = New System.Drawing.Point(8, 431)
        Me.btn06.Name = "btn06"
        Me.btn06.Size = New System.Drawing.Size(120, 80)
        Me.btn06.TabIndex = 3
        Me.btn06.Text = "06  Ventas por Plu"
        '
        'btn03
        '
        Me.btn03.BackgroundImage = CType(resources.GetObject("btn03.BackgroundImage"), System.Drawing.Image)
        Me.btn03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn03.FlatAppearance.BorderSize = 0
        Me.btn03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn03.Location = New System.Drawing.Point(8, 182)
        Me.btn03.Name = "btn03"
        Me.btn03.Size = New System.Drawing.Size(120, 80)
        Me.btn03.TabIndex = 2
        Me.btn03.Text = "03  Ventas por Subcategoría"
        '
        'btn02
        '
        Me.btn02.BackgroundImage = CType(resources.GetObject("btn02.BackgroundImage"), System.Drawing.Image)
        Me.btn02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn02.FlatAppearance.BorderSize = 0
        Me.btn02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn02.Location = New System.Drawing.Point(8, 99)
        Me.btn02.Name = "btn02"
        Me.btn02.Size = New System.Drawing.Size(120, 80)
        Me.btn02.TabIndex = 1
        Me.btn02.Text = "02  Ventas por Categoría"
        '
        'btn01
        '
        Me.btn01.BackgroundImage = CType(resources.GetObject("btn01.BackgroundImage"), System.Drawing.Image)
        Me.btn01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn01.FlatAppearance.BorderSize = 0
        Me.btn01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn01.Location = New System.Drawing.Point(8, 16)
        Me.btn01.Name = "btn01"
        Me.btn01.Size = New System.Drawing.Size(120, 80)
        Me.btn01.TabIndex = 0
        Me.btn01.Text = "01  Ventas por Supercategoría"
        '
        'btn11
        '
        Me.btn11.BackgroundImage = CType(resources.GetObject("btn11.BackgroundImage"), System.Drawing.Image)
        Me.btn11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn11.FlatAppearance.BorderSize = 0
        Me.btn11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn11.Location = New System.Drawing.Point(131, 348)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(120, 80)
        Me.btn11.TabIndex = 5
        Me.btn11.Text = "11  Alto movimiento por  cantidad"
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalir.Location = New System.Drawing.Point(876, 545)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(124, 65)
        Me.btnSalir.TabIndex = 135
        Me.btnSalir.UseVisualStyleBackColor = False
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
        Me.btnRepAnt.Location = New System.Drawing.Point(630, 544)
        Me.btnRepAnt.Name = "btnRepAnt"
        Me.btnRepAnt.Size = New System.Drawing.Size(124, 65)
        Me.btnRepAnt.TabIndex = 137
        Me.btnRepAnt.UseVisualStyleBackColor = False
        Me.btnRepAnt.Visible = False
        '
        'btnRes
        '
        Me.btnRes.BackgroundImage = CType(resources.GetObject("btnRes.BackgroundImage"), System.Drawing.Image)
        Me.btnRes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRes.Location = New System.Drawing.Point(14, 533)
        Me.btnRes.Name = "btnRes"
        Me.btnRes.Size = New System.Drawing.Size(53, 36)
        Me.btnRes.TabIndex = 169
        Me.btnRes.Text = "47 Respaldos"
        Me.btnRes.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(777, 545)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(73, 59)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 623)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(1014, 10)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 170
        Me.pbar1.Visible = False
        '
        'btnImpTod
        '
        Me.btnImpTod.BackgroundImage = CType(resources.GetObject("btnImpTod.BackgroundImage"), System.Drawing.Image)
        Me.btnImpTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpTod.FlatAppearance.BorderSize = 0
        Me.btnImpTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpTod.Location = New System.Drawing.Point(138, 545)
        Me.btnImpTod.Name = "btnImpTod"
        Me.btnImpTod.Size = New System.Drawing.Size(120, 65)
        Me.btnImpTod.TabIndex = 171
        Me.btnImpTod.Text = "Imprimir todas las cuentas abiertas"
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(73, 542)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 172
        Me.cmbWebColor.Visible = False
        '
        'btnInsFec
        '
        Me.btnInsFec.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsFec.BackgroundImage = CType(resources.GetObject("btnInsFec.BackgroundImage"), System.Drawing.Image)
        Me.btnInsFec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInsFec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInsFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsFec.ForeColor = System.Drawing.Color.White
        Me.btnInsFec.Location = New System.Drawing.Point(452, 581)
        Me.btnInsFec.Name = "btnInsFec"
        Me.btnInsFec.Size = New System.Drawing.Size(163, 29)
        Me.btnInsFec.TabIndex = 174
        Me.btnInsFec.Text = "Instalar fecha"
        Me.btnInsFec.UseVisualStyleBackColor = False
        '
        'dtpFec
        '
        Me.dtpFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(452, 545)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(163, 35)
        Me.dtpFec.TabIndex = 175
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(15, 582)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 176
        Me.PicLogo.TabStop = False
        '
        'btnEnvRepCie
        '
        Me.btnEnvRepCie.BackColor = System.Drawing.SystemColors.Window
        Me.btnEnvRepCie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnvRepCie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnvRepCie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvRepCie.Location = New System.Drawing.Point(261, 544)
        Me.btnEnvRepCie.Name = "btnEnvRepCie"
        Me.btnEnvRepCie.Size = New System.Drawing.Size(120, 65)
        Me.btnEnvRepCie.TabIndex = 177
        Me.btnEnvRepCie.Text = "Enviar a gerente general corte de ventas al cierre"
        Me.btnEnvRepCie.UseVisualStyleBackColor = False
        '
        'frmPos_ReportesPos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(1014, 633)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnEnvRepCie)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.btnInsFec)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnImpTod)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.btnRes)
        Me.Controls.Add(Me.btnRepAnt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_ReportesPos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SISTEMA  PUNTO  DE  VENTA  SIERRA   -   REPORTES POS"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
