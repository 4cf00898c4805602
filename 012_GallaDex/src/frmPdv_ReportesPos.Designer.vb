Partial Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ReportesPos))
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnGenRepPdf = New System.Windows.Forms.Button
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn48 = New System.Windows.Forms.Button
        Me.btn47 = New System.Windows.Forms.Button
        Me.btn46 = New System.Windows.Forms.Button
        Me.btn45 = New System.Windows.Forms.Button
        Me.btn44 = New System.Windows.Forms.Button
        Me.btn43 = New System.Windows.Forms.Button
        Me.btn42 = New System.Windows.Forms.Button
        Me.btn41 = New System.Windows.Forms.Button
        Me.btn40 = New System.Windows.Forms.Button
        Me.btn39 = New System.Windows.Forms.Button
        Me.btn37 = New System.Windows.Forms.Button
        Me.btn38 = New System.Windows.Forms.Button
        Me.btn36 = New System.Windows.Forms.Button
        Me.btn35 = New System.Windows.Forms.Button
        Me.btn34 = New System.Windows.Forms.Button
        Me.btn33 = New System.Windows.Forms.Button
        Me.btn32 = New System.Windows.Forms.Button
        Me.btn31 = New System.Windows.Forms.Button
        Me.btn30 = New System.Windows.Forms.Button
        Me.btn29 = New System.Windows.Forms.Button
        Me.btn28 = New System.Windows.Forms.Button
        Me.btn27 = New System.Windows.Forms.Button
        Me.btn26 = New System.Windows.Forms.Button
        Me.btn13 = New System.Windows.Forms.Button
        Me.btn25 = New System.Windows.Forms.Button
        Me.btn15 = New System.Windows.Forms.Button
        Me.btn22 = New System.Windows.Forms.Button
        Me.btn21 = New System.Windows.Forms.Button
        Me.btn17 = New System.Windows.Forms.Button
        Me.btn16 = New System.Windows.Forms.Button
        Me.btn14 = New System.Windows.Forms.Button
        Me.btn24 = New System.Windows.Forms.Button
        Me.btn23 = New System.Windows.Forms.Button
        Me.btn20 = New System.Windows.Forms.Button
        Me.btn05 = New System.Windows.Forms.Button
        Me.btn18 = New System.Windows.Forms.Button
        Me.btn19 = New System.Windows.Forms.Button
        Me.btn12 = New System.Windows.Forms.Button
        Me.btn04 = New System.Windows.Forms.Button
        Me.btn08 = New System.Windows.Forms.Button
        Me.btn09 = New System.Windows.Forms.Button
        Me.btn07 = New System.Windows.Forms.Button
        Me.btn10 = New System.Windows.Forms.Button
        Me.btn06 = New System.Windows.Forms.Button
        Me.btn03 = New System.Windows.Forms.Button
        Me.btn02 = New System.Windows.Forms.Button
        Me.btn01 = New System.Windows.Forms.Button
        Me.btn11 = New System.Windows.Forms.Button
        Me.btnRepAnt = New System.Windows.Forms.Button
        Me.btnRes = New System.Windows.Forms.Button
        Me.btnInsFec = New System.Windows.Forms.Button
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.btnEnvRepCie = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalir.Location = New System.Drawing.Point(863, 532)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(124, 65)
        Me.btnSalir.TabIndex = 135
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnGenRepPdf
        '
        Me.btnGenRepPdf.BackColor = System.Drawing.SystemColors.Control
        Me.btnGenRepPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGenRepPdf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenRepPdf.ForeColor = System.Drawing.Color.Black
        Me.btnGenRepPdf.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGenRepPdf.Location = New System.Drawing.Point(267, 530)
        Me.btnGenRepPdf.Name = "btnGenRepPdf"
        Me.btnGenRepPdf.Size = New System.Drawing.Size(115, 45)
        Me.btnGenRepPdf.TabIndex = 137
        Me.btnGenRepPdf.Text = "Generar Reportes POS"
        Me.btnGenRepPdf.UseVisualStyleBackColor = False
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 601)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(1007, 18)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 140
        Me.pbar1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.btn19)
        Me.GroupBox1.Controls.Add(Me.btn48)
        Me.GroupBox1.Controls.Add(Me.btn47)
        Me.GroupBox1.Controls.Add(Me.btn46)
        Me.GroupBox1.Controls.Add(Me.btn45)
        Me.GroupBox1.Controls.Add(Me.btn44)
        Me.GroupBox1.Controls.Add(Me.btn43)
        Me.GroupBox1.Controls.Add(Me.btn42)
        Me.GroupBox1.Controls.Add(Me.btn41)
        Me.GroupBox1.Controls.Add(Me.btn40)
        Me.GroupBox1.Controls.Add(Me.btn39)
        Me.GroupBox1.Controls.Add(Me.btn37)
        Me.GroupBox1.Controls.Add(Me.btn38)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(983, 508)
        Me.GroupBox1.TabIndex = 141
        Me.GroupBox1.TabStop = False
        '
        'btn48
        '
        Me.btn48.BackgroundImage = CType(resources.GetObject("btn48.BackgroundImage"), System.Drawing.Image)
        Me.btn48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn48.Location = New System.Drawing.Point(855, 421)
        Me.btn48.Name = "btn48"
        Me.btn48.Size = New System.Drawing.Size(120, 80)
        Me.btn48.TabIndex = 171
        Me.btn48.Text = "48  Impresoras re-direccionadas"
        '
        'btn47
        '
        Me.btn47.BackgroundImage = CType(resources.GetObject("btn47.BackgroundImage"), System.Drawing.Image)
        Me.btn47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn47.Location = New System.Drawing.Point(855, 340)
        Me.btn47.Name = "btn47"
        Me.btn47.Size = New System.Drawing.Size(120, 80)
        Me.btn47.TabIndex = 170
        Me.btn47.Text = "47  Correcciones y pagos cancelados"
        '
        'btn46
        '
        Me.btn46.BackgroundImage = CType(resources.GetObject("btn46.BackgroundImage"), System.Drawing.Image)
        Me.btn46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn46.Location = New System.Drawing.Point(855, 259)
        Me.btn46.Name = "btn46"
        Me.btn46.Size = New System.Drawing.Size(120, 80)
        Me.btn46.TabIndex = 169
        Me.btn46.Text = "46  Repartidores"
        '
        'btn45
        '
        Me.btn45.BackgroundImage = CType(resources.GetObject("btn45.BackgroundImage"), System.Drawing.Image)
        Me.btn45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn45.Location = New System.Drawing.Point(855, 179)
        Me.btn45.Name = "btn45"
        Me.btn45.Size = New System.Drawing.Size(120, 80)
        Me.btn45.TabIndex = 168
        Me.btn45.Text = "45  Cuentas por repartidor"
        '
        'btn44
        '
        Me.btn44.BackgroundImage = CType(resources.GetObject("btn44.BackgroundImage"), System.Drawing.Image)
        Me.btn44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn44.Location = New System.Drawing.Point(855, 98)
        Me.btn44.Name = "btn44"
        Me.btn44.Size = New System.Drawing.Size(120, 80)
        Me.btn44.TabIndex = 167
        Me.btn44.Text = "44  Promotores de venta"
        '
        'btn43
        '
        Me.btn43.BackgroundImage = CType(resources.GetObject("btn43.BackgroundImage"), System.Drawing.Image)
        Me.btn43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn43.Location = New System.Drawing.Point(855, 16)
        Me.btn43.Name = "btn43"
        Me.btn43.Size = New System.Drawing.Size(120, 80)
        Me.btn43.TabIndex = 165
        Me.btn43.Text = "43  Cuentas por promotor"
        '
        'btn42
        '
        Me.btn42.BackgroundImage = CType(resources.GetObject("btn42.BackgroundImage"), System.Drawing.Image)
        Me.btn42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn42.Location = New System.Drawing.Point(734, 421)
        Me.btn42.Name = "btn42"
        Me.btn42.Size = New System.Drawing.Size(120, 80)
        Me.btn42.TabIndex = 164
        Me.btn42.Text = "42  Auditoría de báscula manual"
        '
        'btn41
        '
        Me.btn41.BackgroundImage = CType(resources.GetObject("btn41.BackgroundImage"), System.Drawing.Image)
        Me.btn41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn41.Location = New System.Drawing.Point(734, 340)
        Me.btn41.Name = "btn41"
        Me.btn41.Size = New System.Drawing.Size(120, 80)
        Me.btn41.TabIndex = 163
        Me.btn41.Text = "41  Arqueo de cajero"
        '
        'btn40
        '
        Me.btn40.BackgroundImage = CType(resources.GetObject("btn40.BackgroundImage"), System.Drawing.Image)
        Me.btn40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn40.Location = New System.Drawing.Point(734, 259)
        Me.btn40.Name = "btn40"
        Me.btn40.Size = New System.Drawing.Size(120, 80)
        Me.btn40.TabIndex = 162
        Me.btn40.Text = "40  Consultar saldo  de puntos"
        '
        'btn39
        '
        Me.btn39.BackgroundImage = CType(resources.GetObject("btn39.BackgroundImage"), System.Drawing.Image)
        Me.btn39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn39.Location = New System.Drawing.Point(734, 178)
        Me.btn39.Name = "btn39"
        Me.btn39.Size = New System.Drawing.Size(120, 80)
        Me.btn39.TabIndex = 161
        Me.btn39.Text = "39  Consultar saldo  de certificado"
        '
        'btn37
        '
        Me.btn37.BackgroundImage = CType(resources.GetObject("btn37.BackgroundImage"), System.Drawing.Image)
        Me.btn37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn37.Location = New System.Drawing.Point(734, 16)
        Me.btn37.Name = "btn37"
        Me.btn37.Size = New System.Drawing.Size(120, 80)
        Me.btn37.TabIndex = 157
        Me.btn37.Text = "37  Notas  modificadas"
        '
        'btn38
        '
        Me.btn38.BackgroundImage = CType(resources.GetObject("btn38.BackgroundImage"), System.Drawing.Image)
        Me.btn38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn38.Location = New System.Drawing.Point(734, 97)
        Me.btn38.Name = "btn38"
        Me.btn38.Size = New System.Drawing.Size(120, 80)
        Me.btn38.TabIndex = 156
        Me.btn38.Text = "38  Plus separados  en notas"
        '
        'btn36
        '
        Me.btn36.BackgroundImage = CType(resources.GetObject("btn36.BackgroundImage"), System.Drawing.Image)
        Me.btn36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn36.Location = New System.Drawing.Point(613, 421)
        Me.btn36.Name = "btn36"
        Me.btn36.Size = New System.Drawing.Size(120, 80)
        Me.btn36.TabIndex = 155
        Me.btn36.Text = "36  Rotación de mesas"
        '
        'btn35
        '
        Me.btn35.BackgroundImage = CType(resources.GetObject("btn35.BackgroundImage"), System.Drawing.Image)
        Me.btn35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn35.Location = New System.Drawing.Point(613, 340)
        Me.btn35.Name = "btn35"
        Me.btn35.Size = New System.Drawing.Size(120, 80)
        Me.btn35.TabIndex = 154
        Me.btn35.Text = "35  Motivos de cancelación"
        '
        'btn34
        '
        Me.btn34.BackgroundImage = CType(resources.GetObject("btn34.BackgroundImage"), System.Drawing.Image)
        Me.btn34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn34.Location = New System.Drawing.Point(613, 259)
        Me.btn34.Name = "btn34"
        Me.btn34.Size = New System.Drawing.Size(120, 80)
        Me.btn34.TabIndex = 153
        Me.btn34.Text = "34  Catálogo de empleados"
        '
        'btn33
        '
        Me.btn33.BackgroundImage = CType(resources.GetObject("btn33.BackgroundImage"), System.Drawing.Image)
        Me.btn33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn33.Location = New System.Drawing.Point(613, 178)
        Me.btn33.Name = "btn33"
        Me.btn33.Size = New System.Drawing.Size(120, 80)
        Me.btn33.TabIndex = 152
        Me.btn33.Text = "33  Cobrado por cajeros"
        '
        'btn32
        '
        Me.btn32.BackgroundImage = CType(resources.GetObject("btn32.BackgroundImage"), System.Drawing.Image)
        Me.btn32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn32.Location = New System.Drawing.Point(613, 97)
        Me.btn32.Name = "btn32"
        Me.btn32.Size = New System.Drawing.Size(120, 80)
        Me.btn32.TabIndex = 151
        Me.btn32.Text = "32  Existencias"
        '
        'btn31
        '
        Me.btn31.BackgroundImage = CType(resources.GetObject("btn31.BackgroundImage"), System.Drawing.Image)
        Me.btn31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn31.Location = New System.Drawing.Point(613, 16)
        Me.btn31.Name = "btn31"
        Me.btn31.Size = New System.Drawing.Size(120, 80)
        Me.btn31.TabIndex = 150
        Me.btn31.Text = "31  Plus transferidos"
        '
        'btn30
        '
        Me.btn30.BackgroundImage = CType(resources.GetObject("btn30.BackgroundImage"), System.Drawing.Image)
        Me.btn30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn30.Location = New System.Drawing.Point(492, 422)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(120, 80)
        Me.btn30.TabIndex = 149
        Me.btn30.Text = "30   Estadística de Ventas"
        '
        'btn29
        '
        Me.btn29.BackgroundImage = CType(resources.GetObject("btn29.BackgroundImage"), System.Drawing.Image)
        Me.btn29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn29.Location = New System.Drawing.Point(492, 341)
        Me.btn29.Name = "btn29"
        Me.btn29.Size = New System.Drawing.Size(120, 80)
        Me.btn29.TabIndex = 148
        Me.btn29.Text = "29  Auditoría Impresión cuentas solicitadas > 1"
        '
        'btn28
        '
        Me.btn28.BackgroundImage = CType(resources.GetObject("btn28.BackgroundImage"), System.Drawing.Image)
        Me.btn28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn28.Location = New System.Drawing.Point(492, 260)
        Me.btn28.Name = "btn28"
        Me.btn28.Size = New System.Drawing.Size(120, 80)
        Me.btn28.TabIndex = 147
        Me.btn28.Text = "28  Auditoría de Pagos"
        '
        'btn27
        '
        Me.btn27.BackgroundImage = CType(resources.GetObject("btn27.BackgroundImage"), System.Drawing.Image)
        Me.btn27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn27.Location = New System.Drawing.Point(492, 179)
        Me.btn27.Name = "btn27"
        Me.btn27.Size = New System.Drawing.Size(120, 80)
        Me.btn27.TabIndex = 146
        Me.btn27.Text = "27  Ventas del día"
        '
        'btn26
        '
        Me.btn26.BackgroundImage = CType(resources.GetObject("btn26.BackgroundImage"), System.Drawing.Image)
        Me.btn26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn26.Location = New System.Drawing.Point(492, 98)
        Me.btn26.Name = "btn26"
        Me.btn26.Size = New System.Drawing.Size(120, 80)
        Me.btn26.TabIndex = 145
        Me.btn26.Text = "26  Ventas por Tipo"
        '
        'btn13
        '
        Me.btn13.BackgroundImage = CType(resources.GetObject("btn13.BackgroundImage"), System.Drawing.Image)
        Me.btn13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn13.Location = New System.Drawing.Point(250, 16)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(120, 80)
        Me.btn13.TabIndex = 144
        Me.btn13.Text = "13  Ventas por empleado que   ordena"
        '
        'btn25
        '
        Me.btn25.BackgroundImage = CType(resources.GetObject("btn25.BackgroundImage"), System.Drawing.Image)
        Me.btn25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn25.Location = New System.Drawing.Point(492, 16)
        Me.btn25.Name = "btn25"
        Me.btn25.Size = New System.Drawing.Size(120, 80)
        Me.btn25.TabIndex = 143
        Me.btn25.Text = "25  Cuentas "
        '
        'btn15
        '
        Me.btn15.BackgroundImage = CType(resources.GetObject("btn15.BackgroundImage"), System.Drawing.Image)
        Me.btn15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn15.Location = New System.Drawing.Point(250, 179)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(120, 80)
        Me.btn15.TabIndex = 142
        Me.btn15.Text = "15  Corte de Cajero"
        '
        'btn22
        '
        Me.btn22.BackgroundImage = CType(resources.GetObject("btn22.BackgroundImage"), System.Drawing.Image)
        Me.btn22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn22.Location = New System.Drawing.Point(371, 260)
        Me.btn22.Name = "btn22"
        Me.btn22.Size = New System.Drawing.Size(120, 80)
        Me.btn22.TabIndex = 141
        Me.btn22.Text = "22  Comisión  por mesero"
        '
        'btn21
        '
        Me.btn21.BackgroundImage = CType(resources.GetObject("btn21.BackgroundImage"), System.Drawing.Image)
        Me.btn21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn21.Location = New System.Drawing.Point(371, 179)
        Me.btn21.Name = "btn21"
        Me.btn21.Size = New System.Drawing.Size(120, 80)
        Me.btn21.TabIndex = 140
        Me.btn21.Text = "21  Comisiones "
        '
        'btn17
        '
        Me.btn17.BackgroundImage = CType(resources.GetObject("btn17.BackgroundImage"), System.Drawing.Image)
        Me.btn17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn17.Location = New System.Drawing.Point(250, 341)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(120, 80)
        Me.btn17.TabIndex = 12
        Me.btn17.Text = "17  Cancelaciones"
        '
        'btn16
        '
        Me.btn16.BackgroundImage = CType(resources.GetObject("btn16.BackgroundImage"), System.Drawing.Image)
        Me.btn16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn16.Location = New System.Drawing.Point(250, 260)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(120, 80)
        Me.btn16.TabIndex = 13
        Me.btn16.Text = "16  Cortesías y Descuentos"
        '
        'btn14
        '
        Me.btn14.BackgroundImage = CType(resources.GetObject("btn14.BackgroundImage"), System.Drawing.Image)
        Me.btn14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn14.Location = New System.Drawing.Point(250, 98)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(120, 80)
        Me.btn14.TabIndex = 10
        Me.btn14.Text = "14  Auditoría de Cuentas"
        '
        'btn24
        '
        Me.btn24.BackgroundImage = CType(resources.GetObject("btn24.BackgroundImage"), System.Drawing.Image)
        Me.btn24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn24.Location = New System.Drawing.Point(371, 422)
        Me.btn24.Name = "btn24"
        Me.btn24.Size = New System.Drawing.Size(120, 80)
        Me.btn24.TabIndex = 138
        Me.btn24.Text = "24  Bonos por vendedor"
        '
        'btn23
        '
        Me.btn23.BackgroundImage = CType(resources.GetObject("btn23.BackgroundImage"), System.Drawing.Image)
        Me.btn23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn23.Location = New System.Drawing.Point(371, 341)
        Me.btn23.Name = "btn23"
        Me.btn23.Size = New System.Drawing.Size(120, 80)
        Me.btn23.TabIndex = 137
        Me.btn23.Text = "23  Bonos"
        '
        'btn20
        '
        Me.btn20.BackgroundImage = CType(resources.GetObject("btn20.BackgroundImage"), System.Drawing.Image)
        Me.btn20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn20.Location = New System.Drawing.Point(371, 98)
        Me.btn20.Name = "btn20"
        Me.btn20.Size = New System.Drawing.Size(120, 80)
        Me.btn20.TabIndex = 26
        Me.btn20.Text = "20  Propinas por mesero"
        '
        'btn05
        '
        Me.btn05.BackgroundImage = CType(resources.GetObject("btn05.BackgroundImage"), System.Drawing.Image)
        Me.btn05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn05.Location = New System.Drawing.Point(8, 340)
        Me.btn05.Name = "btn05"
        Me.btn05.Size = New System.Drawing.Size(120, 80)
        Me.btn05.TabIndex = 11
        Me.btn05.Text = "05  Ventas por  Clasificación"
        '
        'btn18
        '
        Me.btn18.BackgroundImage = CType(resources.GetObject("btn18.BackgroundImage"), System.Drawing.Image)
        Me.btn18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn18.Location = New System.Drawing.Point(250, 422)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(120, 80)
        Me.btn18.TabIndex = 21
        Me.btn18.Text = "18  Transferencias"
        '
        'btn19
        '
        Me.btn19.BackgroundImage = CType(resources.GetObject("btn19.BackgroundImage"), System.Drawing.Image)
        Me.btn19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn19.Location = New System.Drawing.Point(371, 16)
        Me.btn19.Name = "btn19"
        Me.btn19.Size = New System.Drawing.Size(120, 80)
        Me.btn19.TabIndex = 22
        Me.btn19.Text = "19  Propinas"
        '
        'btn12
        '
        Me.btn12.BackgroundImage = CType(resources.GetObject("btn12.BackgroundImage"), System.Drawing.Image)
        Me.btn12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn12.Location = New System.Drawing.Point(129, 421)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(120, 80)
        Me.btn12.TabIndex = 15
        Me.btn12.Text = "12  Ventas por empleado que abre"
        '
        'btn04
        '
        Me.btn04.BackgroundImage = CType(resources.GetObject("btn04.BackgroundImage"), System.Drawing.Image)
        Me.btn04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn04.Location = New System.Drawing.Point(8, 259)
        Me.btn04.Name = "btn04"
        Me.btn04.Size = New System.Drawing.Size(120, 80)
        Me.btn04.TabIndex = 9
        Me.btn04.Text = "04  Ventas por Hora"
        '
        'btn08
        '
        Me.btn08.BackgroundImage = CType(resources.GetObject("btn08.BackgroundImage"), System.Drawing.Image)
        Me.btn08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn08.Location = New System.Drawing.Point(129, 97)
        Me.btn08.Name = "btn08"
        Me.btn08.Size = New System.Drawing.Size(120, 80)
        Me.btn08.TabIndex = 8
        Me.btn08.Text = "08  Venta de Plus   por localización"
        '
        'btn09
        '
        Me.btn09.BackgroundImage = CType(resources.GetObject("btn09.BackgroundImage"), System.Drawing.Image)
        Me.btn09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn09.Location = New System.Drawing.Point(129, 178)
        Me.btn09.Name = "btn09"
        Me.btn09.Size = New System.Drawing.Size(120, 80)
        Me.btn09.TabIndex = 7
        Me.btn09.Text = "09  Venta de Plus por tarjeta"
        '
        'btn07
        '
        Me.btn07.BackgroundImage = CType(resources.GetObject("btn07.BackgroundImage"), System.Drawing.Image)
        Me.btn07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn07.Location = New System.Drawing.Point(129, 16)
        Me.btn07.Name = "btn07"
        Me.btn07.Size = New System.Drawing.Size(120, 80)
        Me.btn07.TabIndex = 6
        Me.btn07.Text = "07  Venta de Plus   por terminal pos"
        '
        'btn10
        '
        Me.btn10.BackgroundImage = CType(resources.GetObject("btn10.BackgroundImage"), System.Drawing.Image)
        Me.btn10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn10.Location = New System.Drawing.Point(129, 259)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(120, 80)
        Me.btn10.TabIndex = 4
        Me.btn10.Text = "10  Alto movimiento por importe"
        '
        'btn06
        '
        Me.btn06.BackgroundImage = CType(resources.GetObject("btn06.BackgroundImage"), System.Drawing.Image)
        Me.btn06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn06.Location = New System.Drawing.Point(8, 421)
        Me.btn06.Name = "btn06"
        Me.btn06.Size = New System.Drawing.Size(120, 80)
        Me.btn06.TabIndex = 3
        Me.btn06.Text = "06  Ventas por Plu"
        '
        'btn03
        '
        Me.btn03.BackgroundImage = CType(resources.GetObject("btn03.BackgroundImage"), System.Drawing.Image)
        Me.btn03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn03.Location = New System.Drawing.Point(8, 178)
        Me.btn03.Name = "btn03"
        Me.btn03.Size = New System.Drawing.Size(120, 80)
        Me.btn03.TabIndex = 2
        Me.btn03.Text = "03  Ventas por Subcategoría"
        '
        'btn02
        '
        Me.btn02.BackgroundImage = CType(resources.GetObject("btn02.BackgroundImage"), System.Drawing.Image)
        Me.btn02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn02.Location = New System.Drawing.Point(8, 97)
        Me.btn02.Name = "btn02"
        Me.btn02.Size = New System.Drawing.Size(120, 80)
        Me.btn02.TabIndex = 1
        Me.btn02.Text = "02  Ventas por Categoría"
        '
        'btn01
        '
        Me.btn01.BackgroundImage = CType(resources.GetObject("btn01.BackgroundImage"), System.Drawing.Image)
        Me.btn01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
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
        Me.btn11.Location = New System.Drawing.Point(129, 340)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(120, 80)
        Me.btn11.TabIndex = 5
        Me.btn11.Text = "11  Alto movimiento por  cantidad"
        '
        'btnRepAnt
        '
        Me.btnRepAnt.BackColor = System.Drawing.SystemColors.Control
        Me.btnRepAnt.BackgroundImage = CType(resources.GetObject("btnRepAnt.BackgroundImage"), System.Drawing.Image)
        Me.btnRepAnt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRepAnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRepAnt.ForeColor = System.Drawing.Color.White
        Me.btnRepAnt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRepAnt.Location = New System.Drawing.Point(114, 530)
        Me.btnRepAnt.Name = "btnRepAnt"
        Me.btnRepAnt.Size = New System.Drawing.Size(124, 65)
        Me.btnRepAnt.TabIndex = 142
        Me.btnRepAnt.UseVisualStyleBackColor = False
        Me.btnRepAnt.Visible = False
        '
        'btnRes
        '
        Me.btnRes.BackgroundImage = CType(resources.GetObject("btnRes.BackgroundImage"), System.Drawing.Image)
        Me.btnRes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRes.Location = New System.Drawing.Point(20, 526)
        Me.btnRes.Name = "btnRes"
        Me.btnRes.Size = New System.Drawing.Size(53, 36)
        Me.btnRes.TabIndex = 170
        Me.btnRes.Text = "47 Respaldos"
        Me.btnRes.Visible = False
        '
        'btnInsFec
        '
        Me.btnInsFec.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsFec.BackgroundImage = CType(resources.GetObject("btnInsFec.BackgroundImage"), System.Drawing.Image)
        Me.btnInsFec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInsFec.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnInsFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsFec.ForeColor = System.Drawing.Color.White
        Me.btnInsFec.Location = New System.Drawing.Point(425, 566)
        Me.btnInsFec.Name = "btnInsFec"
        Me.btnInsFec.Size = New System.Drawing.Size(163, 29)
        Me.btnInsFec.TabIndex = 172
        Me.btnInsFec.Text = "Instalar fecha"
        Me.btnInsFec.UseVisualStyleBackColor = False
        '
        'dtpFec
        '
        Me.dtpFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(425, 530)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(163, 35)
        Me.dtpFec.TabIndex = 171
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 573)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
        '
        'btnEnvRepCie
        '
        Me.btnEnvRepCie.BackgroundImage = CType(resources.GetObject("btnEnvRepCie.BackgroundImage"), System.Drawing.Image)
        Me.btnEnvRepCie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnvRepCie.Location = New System.Drawing.Point(625, 526)
        Me.btnEnvRepCie.Name = "btnEnvRepCie"
        Me.btnEnvRepCie.Size = New System.Drawing.Size(120, 65)
        Me.btnEnvRepCie.TabIndex = 174
        Me.btnEnvRepCie.Text = "Enviar a gerente general corte de ventas al cierre"
        Me.btnEnvRepCie.Visible = False
        '
        'frmPdv_ReportesPos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ClientSize = New System.Drawing.Size(1007, 619)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnEnvRepCie)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnInsFec)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.btnRes)
        Me.Controls.Add(Me.btnRepAnt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.btnGenRepPdf)
        Me.Controls.Add(Me.btnSalir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPdv_ReportesPos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SISTEMA  PUNTO  DE  VENTA  SIERRA   -   REPORTES POS"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
