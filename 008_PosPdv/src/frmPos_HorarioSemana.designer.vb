<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_HorarioSemana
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_HorarioSemana))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblF7 = New System.Windows.Forms.Label
        Me.lblH7 = New System.Windows.Forms.Label
        Me.lblD7 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lblF6 = New System.Windows.Forms.Label
        Me.lblH6 = New System.Windows.Forms.Label
        Me.lblD6 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblF5 = New System.Windows.Forms.Label
        Me.lblH5 = New System.Windows.Forms.Label
        Me.lblD5 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblF4 = New System.Windows.Forms.Label
        Me.lblH4 = New System.Windows.Forms.Label
        Me.lblD4 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lblF3 = New System.Windows.Forms.Label
        Me.lblH3 = New System.Windows.Forms.Label
        Me.lblD3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblF2 = New System.Windows.Forms.Label
        Me.lblH2 = New System.Windows.Forms.Label
        Me.lblD2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblF1 = New System.Windows.Forms.Label
        Me.lblH1 = New System.Windows.Forms.Label
        Me.lblD1 = New System.Windows.Forms.Label
        Me.fraHorario = New System.Windows.Forms.GroupBox
        Me.lblHorario = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDiasSem = New System.Windows.Forms.Label
        Me.lblFec = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnImp = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraHorario.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.fraHorario)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(778, 301)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox3.Controls.Add(Me.GroupBox9)
        Me.GroupBox3.Controls.Add(Me.GroupBox8)
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 183)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(764, 111)
        Me.GroupBox3.TabIndex = 83
        Me.GroupBox3.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblF7)
        Me.GroupBox9.Controls.Add(Me.lblH7)
        Me.GroupBox9.Controls.Add(Me.lblD7)
        Me.GroupBox9.Location = New System.Drawing.Point(650, 9)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        '
        'lblF7
        '
        Me.lblF7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF7.ForeColor = System.Drawing.Color.Black
        Me.lblF7.Location = New System.Drawing.Point(5, 40)
        Me.lblF7.Name = "lblF7"
        Me.lblF7.Size = New System.Drawing.Size(97, 18)
        Me.lblF7.TabIndex = 2
        Me.lblF7.Text = "25-Abr-2020"
        Me.lblF7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH7
        '
        Me.lblH7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH7.ForeColor = System.Drawing.Color.Red
        Me.lblH7.Location = New System.Drawing.Point(5, 64)
        Me.lblH7.Name = "lblH7"
        Me.lblH7.Size = New System.Drawing.Size(97, 18)
        Me.lblH7.TabIndex = 1
        Me.lblH7.Text = "08:00 - 14:00"
        Me.lblH7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD7
        '
        Me.lblD7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD7.ForeColor = System.Drawing.Color.Blue
        Me.lblD7.Location = New System.Drawing.Point(8, 16)
        Me.lblD7.Name = "lblD7"
        Me.lblD7.Size = New System.Drawing.Size(94, 20)
        Me.lblD7.TabIndex = 1
        Me.lblD7.Text = "Sábado"
        Me.lblD7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblF6)
        Me.GroupBox8.Controls.Add(Me.lblH6)
        Me.GroupBox8.Controls.Add(Me.lblD6)
        Me.GroupBox8.Location = New System.Drawing.Point(543, 9)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        '
        'lblF6
        '
        Me.lblF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF6.ForeColor = System.Drawing.Color.Black
        Me.lblF6.Location = New System.Drawing.Point(5, 40)
        Me.lblF6.Name = "lblF6"
        Me.lblF6.Size = New System.Drawing.Size(97, 18)
        Me.lblF6.TabIndex = 2
        Me.lblF6.Text = "24-Abr-2020"
        Me.lblF6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH6
        '
        Me.lblH6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH6.ForeColor = System.Drawing.Color.Red
        Me.lblH6.Location = New System.Drawing.Point(5, 64)
        Me.lblH6.Name = "lblH6"
        Me.lblH6.Size = New System.Drawing.Size(97, 18)
        Me.lblH6.TabIndex = 1
        Me.lblH6.Text = "08:00 - 14:00"
        Me.lblH6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD6
        '
        Me.lblD6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD6.ForeColor = System.Drawing.Color.Blue
        Me.lblD6.Location = New System.Drawing.Point(8, 16)
        Me.lblD6.Name = "lblD6"
        Me.lblD6.Size = New System.Drawing.Size(94, 20)
        Me.lblD6.TabIndex = 1
        Me.lblD6.Text = "Viernes"
        Me.lblD6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblF5)
        Me.GroupBox7.Controls.Add(Me.lblH5)
        Me.GroupBox7.Controls.Add(Me.lblD5)
        Me.GroupBox7.Location = New System.Drawing.Point(436, 9)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'lblF5
        '
        Me.lblF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF5.ForeColor = System.Drawing.Color.Black
        Me.lblF5.Location = New System.Drawing.Point(5, 40)
        Me.lblF5.Name = "lblF5"
        Me.lblF5.Size = New System.Drawing.Size(97, 18)
        Me.lblF5.TabIndex = 2
        Me.lblF5.Text = "23-Abr-2020"
        Me.lblF5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH5
        '
        Me.lblH5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH5.ForeColor = System.Drawing.Color.Red
        Me.lblH5.Location = New System.Drawing.Point(5, 64)
        Me.lblH5.Name = "lblH5"
        Me.lblH5.Size = New System.Drawing.Size(97, 18)
        Me.lblH5.TabIndex = 1
        Me.lblH5.Text = "08:00 - 14:00"
        Me.lblH5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD5
        '
        Me.lblD5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD5.ForeColor = System.Drawing.Color.Blue
        Me.lblD5.Location = New System.Drawing.Point(8, 16)
        Me.lblD5.Name = "lblD5"
        Me.lblD5.Size = New System.Drawing.Size(94, 20)
        Me.lblD5.TabIndex = 1
        Me.lblD5.Text = "Jueves"
        Me.lblD5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblF4)
        Me.GroupBox6.Controls.Add(Me.lblH4)
        Me.GroupBox6.Controls.Add(Me.lblD4)
        Me.GroupBox6.Location = New System.Drawing.Point(329, 9)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'lblF4
        '
        Me.lblF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF4.ForeColor = System.Drawing.Color.Black
        Me.lblF4.Location = New System.Drawing.Point(5, 40)
        Me.lblF4.Name = "lblF4"
        Me.lblF4.Size = New System.Drawing.Size(97, 18)
        Me.lblF4.TabIndex = 2
        Me.lblF4.Text = "22-Abr-2020"
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH4
        '
        Me.lblH4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH4.ForeColor = System.Drawing.Color.Red
        Me.lblH4.Location = New System.Drawing.Point(5, 64)
        Me.lblH4.Name = "lblH4"
        Me.lblH4.Size = New System.Drawing.Size(97, 18)
        Me.lblH4.TabIndex = 1
        Me.lblH4.Text = "08:00 - 14:00"
        Me.lblH4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD4
        '
        Me.lblD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD4.ForeColor = System.Drawing.Color.Blue
        Me.lblD4.Location = New System.Drawing.Point(8, 16)
        Me.lblD4.Name = "lblD4"
        Me.lblD4.Size = New System.Drawing.Size(94, 20)
        Me.lblD4.TabIndex = 1
        Me.lblD4.Text = "Miércoles"
        Me.lblD4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblF3)
        Me.GroupBox5.Controls.Add(Me.lblH3)
        Me.GroupBox5.Controls.Add(Me.lblD3)
        Me.GroupBox5.Location = New System.Drawing.Point(222, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'lblF3
        '
        Me.lblF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF3.ForeColor = System.Drawing.Color.Black
        Me.lblF3.Location = New System.Drawing.Point(5, 40)
        Me.lblF3.Name = "lblF3"
        Me.lblF3.Size = New System.Drawing.Size(97, 18)
        Me.lblF3.TabIndex = 2
        Me.lblF3.Text = "21-Abr-2020"
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH3
        '
        Me.lblH3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH3.ForeColor = System.Drawing.Color.Red
        Me.lblH3.Location = New System.Drawing.Point(5, 64)
        Me.lblH3.Name = "lblH3"
        Me.lblH3.Size = New System.Drawing.Size(97, 18)
        Me.lblH3.TabIndex = 1
        Me.lblH3.Text = "08:00 - 14:00"
        Me.lblH3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD3
        '
        Me.lblD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD3.ForeColor = System.Drawing.Color.Blue
        Me.lblD3.Location = New System.Drawing.Point(8, 16)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.Size = New System.Drawing.Size(94, 20)
        Me.lblD3.TabIndex = 1
        Me.lblD3.Text = "Martes"
        Me.lblD3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblF2)
        Me.GroupBox4.Controls.Add(Me.lblH2)
        Me.GroupBox4.Controls.Add(Me.lblD2)
        Me.GroupBox4.Location = New System.Drawing.Point(115, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'lblF2
        '
        Me.lblF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF2.ForeColor = System.Drawing.Color.Black
        Me.lblF2.Location = New System.Drawing.Point(5, 40)
        Me.lblF2.Name = "lblF2"
        Me.lblF2.Size = New System.Drawing.Size(97, 18)
        Me.lblF2.TabIndex = 2
        Me.lblF2.Text = "20-Abr-2020"
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH2
        '
        Me.lblH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH2.ForeColor = System.Drawing.Color.Red
        Me.lblH2.Location = New System.Drawing.Point(5, 64)
        Me.lblH2.Name = "lblH2"
        Me.lblH2.Size = New System.Drawing.Size(97, 18)
        Me.lblH2.TabIndex = 1
        Me.lblH2.Text = "08:00 - 14:00"
        Me.lblH2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD2
        '
        Me.lblD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD2.ForeColor = System.Drawing.Color.Blue
        Me.lblD2.Location = New System.Drawing.Point(8, 16)
        Me.lblD2.Name = "lblD2"
        Me.lblD2.Size = New System.Drawing.Size(94, 20)
        Me.lblD2.TabIndex = 1
        Me.lblD2.Text = "Lunes"
        Me.lblD2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblF1)
        Me.GroupBox2.Controls.Add(Me.lblH1)
        Me.GroupBox2.Controls.Add(Me.lblD1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 92)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'lblF1
        '
        Me.lblF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF1.ForeColor = System.Drawing.Color.Black
        Me.lblF1.Location = New System.Drawing.Point(5, 40)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.Size = New System.Drawing.Size(97, 18)
        Me.lblF1.TabIndex = 2
        Me.lblF1.Text = "19-Abr-2020"
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH1
        '
        Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH1.ForeColor = System.Drawing.Color.Red
        Me.lblH1.Location = New System.Drawing.Point(5, 64)
        Me.lblH1.Name = "lblH1"
        Me.lblH1.Size = New System.Drawing.Size(97, 18)
        Me.lblH1.TabIndex = 1
        Me.lblH1.Text = "08:00 - 14:00"
        Me.lblH1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD1
        '
        Me.lblD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD1.ForeColor = System.Drawing.Color.Blue
        Me.lblD1.Location = New System.Drawing.Point(8, 16)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.Size = New System.Drawing.Size(94, 20)
        Me.lblD1.TabIndex = 1
        Me.lblD1.Text = "Domingo"
        Me.lblD1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraHorario
        '
        Me.fraHorario.BackColor = System.Drawing.Color.LightYellow
        Me.fraHorario.Controls.Add(Me.lblHorario)
        Me.fraHorario.Controls.Add(Me.Label8)
        Me.fraHorario.Controls.Add(Me.lblDiasSem)
        Me.fraHorario.Controls.Add(Me.lblFec)
        Me.fraHorario.Location = New System.Drawing.Point(254, 61)
        Me.fraHorario.Name = "fraHorario"
        Me.fraHorario.Size = New System.Drawing.Size(271, 105)
        Me.fraHorario.TabIndex = 82
        Me.fraHorario.TabStop = False
        '
        'lblHorario
        '
        Me.lblHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHorario.ForeColor = System.Drawing.Color.Red
        Me.lblHorario.Location = New System.Drawing.Point(6, 56)
        Me.lblHorario.Name = "lblHorario"
        Me.lblHorario.Size = New System.Drawing.Size(259, 35)
        Me.lblHorario.TabIndex = 112
        Me.lblHorario.Text = "08:00  a  16:00"
        Me.lblHorario.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(50, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 16)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "HORARIO DE TRABAJO"
        '
        'lblDiasSem
        '
        Me.lblDiasSem.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiasSem.ForeColor = System.Drawing.Color.Blue
        Me.lblDiasSem.Location = New System.Drawing.Point(54, 36)
        Me.lblDiasSem.Name = "lblDiasSem"
        Me.lblDiasSem.Size = New System.Drawing.Size(80, 18)
        Me.lblDiasSem.TabIndex = 4
        Me.lblDiasSem.Text = "Miércoles"
        Me.lblDiasSem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFec
        '
        Me.lblFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFec.ForeColor = System.Drawing.Color.Black
        Me.lblFec.Location = New System.Drawing.Point(134, 35)
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Size = New System.Drawing.Size(90, 18)
        Me.lblFec.TabIndex = 6
        Me.lblFec.Text = "25/04/2020"
        Me.lblFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(256, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(269, 29)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tu horario de mañana"
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(273, 317)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowTodayCircle = False
        Me.MonthCalendar1.TabIndex = 84
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSalir.Location = New System.Drawing.Point(661, 414)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 99
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnImp
        '
        Me.btnImp.BackColor = System.Drawing.SystemColors.Control
        Me.btnImp.BackgroundImage = CType(resources.GetObject("btnImp.BackgroundImage"), System.Drawing.Image)
        Me.btnImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImp.ForeColor = System.Drawing.Color.Black
        Me.btnImp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImp.Location = New System.Drawing.Point(533, 414)
        Me.btnImp.Name = "btnImp"
        Me.btnImp.Size = New System.Drawing.Size(120, 65)
        Me.btnImp.TabIndex = 100
        Me.btnImp.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(128, 458)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(4, 4)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.PicLogo)
        Me.Panel1.Location = New System.Drawing.Point(12, 457)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(60, 30)
        Me.Panel1.TabIndex = 135
        '
        'frmPos_HorarioSemana
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(791, 499)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnImp)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_HorarioSemana"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.fraHorario.ResumeLayout(False)
        Me.fraHorario.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblH1 As System.Windows.Forms.Label
    Friend WithEvents lblD1 As System.Windows.Forms.Label
    Friend WithEvents fraHorario As System.Windows.Forms.GroupBox
    Friend WithEvents lblHorario As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDiasSem As System.Windows.Forms.Label
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF7 As System.Windows.Forms.Label
    Friend WithEvents lblH7 As System.Windows.Forms.Label
    Friend WithEvents lblD7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblH6 As System.Windows.Forms.Label
    Friend WithEvents lblD6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    Friend WithEvents lblH5 As System.Windows.Forms.Label
    Friend WithEvents lblD5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblH4 As System.Windows.Forms.Label
    Friend WithEvents lblD4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblH3 As System.Windows.Forms.Label
    Friend WithEvents lblD3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents lblH2 As System.Windows.Forms.Label
    Friend WithEvents lblD2 As System.Windows.Forms.Label
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnImp As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
