<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_RepVtaAud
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_RepVtaAud))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkCxc = New System.Windows.Forms.CheckBox()
        Me.chkAudCtas = New System.Windows.Forms.CheckBox()
        Me.chk91102 = New System.Windows.Forms.CheckBox()
        Me.chk92 = New System.Windows.Forms.CheckBox()
        Me.chkTodFor = New System.Windows.Forms.CheckBox()
        Me.chkVtaEmpEng = New System.Windows.Forms.CheckBox()
        Me.chkAudCajRes = New System.Windows.Forms.CheckBox()
        Me.chkVtaHor = New System.Windows.Forms.CheckBox()
        Me.chkEntSal = New System.Windows.Forms.CheckBox()
        Me.chkAudCor = New System.Windows.Forms.CheckBox()
        Me.chkAudCan = New System.Windows.Forms.CheckBox()
        Me.chkAudCaj = New System.Windows.Forms.CheckBox()
        Me.chkVtaEmp = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEmp = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkVtaSkus = New System.Windows.Forms.CheckBox()
        Me.chkGraVtaMes = New System.Windows.Forms.CheckBox()
        Me.chkGraMes = New System.Windows.Forms.CheckBox()
        Me.chkVtaAnu = New System.Windows.Forms.CheckBox()
        Me.chkVtaSup = New System.Windows.Forms.CheckBox()
        Me.chkCorCan = New System.Windows.Forms.CheckBox()
        Me.chkAnaMes = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkAnvAlmLoc = New System.Windows.Forms.CheckBox()
        Me.chkInsCuaAlmLoc = New System.Windows.Forms.CheckBox()
        Me.chkVtaPluAlmLoc = New System.Windows.Forms.CheckBox()
        Me.chkInsCuaAlm = New System.Windows.Forms.CheckBox()
        Me.chkAnvMes = New System.Windows.Forms.CheckBox()
        Me.chkAnvDia = New System.Windows.Forms.CheckBox()
        Me.chkAnvAlm = New System.Windows.Forms.CheckBox()
        Me.chkVtaPluAlm = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkSiHay = New System.Windows.Forms.CheckBox()
        Me.chkRecVer = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCorte = New System.Windows.Forms.CheckBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.chkAnvCla = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkCxc)
        Me.GroupBox1.Controls.Add(Me.chkAudCtas)
        Me.GroupBox1.Controls.Add(Me.chk91102)
        Me.GroupBox1.Controls.Add(Me.chk92)
        Me.GroupBox1.Controls.Add(Me.chkTodFor)
        Me.GroupBox1.Controls.Add(Me.chkVtaEmpEng)
        Me.GroupBox1.Controls.Add(Me.chkAudCajRes)
        Me.GroupBox1.Controls.Add(Me.chkVtaHor)
        Me.GroupBox1.Controls.Add(Me.chkEntSal)
        Me.GroupBox1.Controls.Add(Me.chkAudCor)
        Me.GroupBox1.Controls.Add(Me.chkAudCan)
        Me.GroupBox1.Controls.Add(Me.chkAudCaj)
        Me.GroupBox1.Controls.Add(Me.chkVtaEmp)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 208)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auditoria de ventas"
        '
        'chkCxc
        '
        Me.chkCxc.AutoSize = True
        Me.chkCxc.Location = New System.Drawing.Point(15, 185)
        Me.chkCxc.Name = "chkCxc"
        Me.chkCxc.Size = New System.Drawing.Size(116, 17)
        Me.chkCxc.TabIndex = 12
        Me.chkCxc.Text = "Cuentas por cobrar"
        Me.ToolTip1.SetToolTip(Me.chkCxc, "Cuentas por cobrar. Todos tarjeta, efectivo y cortesia")
        Me.chkCxc.UseVisualStyleBackColor = True
        '
        'chkAudCtas
        '
        Me.chkAudCtas.AutoSize = True
        Me.chkAudCtas.Location = New System.Drawing.Point(144, 36)
        Me.chkAudCtas.Name = "chkAudCtas"
        Me.chkAudCtas.Size = New System.Drawing.Size(65, 17)
        Me.chkAudCtas.TabIndex = 11
        Me.chkAudCtas.Text = "Cuentas"
        Me.chkAudCtas.UseVisualStyleBackColor = True
        '
        'chk91102
        '
        Me.chk91102.AutoSize = True
        Me.chk91102.Location = New System.Drawing.Point(15, 169)
        Me.chk91102.Name = "chk91102"
        Me.chk91102.Size = New System.Drawing.Size(95, 17)
        Me.chk91102.TabIndex = 10
        Me.chk91102.Text = "91102 Dólares"
        Me.chk91102.UseVisualStyleBackColor = True
        '
        'chk92
        '
        Me.chk92.AutoSize = True
        Me.chk92.Location = New System.Drawing.Point(15, 153)
        Me.chk92.Name = "chk92"
        Me.chk92.Size = New System.Drawing.Size(129, 17)
        Me.chk92.TabIndex = 9
        Me.chk92.Text = "92 Tarjetas de crédito"
        Me.chk92.UseVisualStyleBackColor = True
        '
        'chkTodFor
        '
        Me.chkTodFor.AutoSize = True
        Me.chkTodFor.Location = New System.Drawing.Point(15, 137)
        Me.chkTodFor.Name = "chkTodFor"
        Me.chkTodFor.Size = New System.Drawing.Size(148, 17)
        Me.chkTodFor.TabIndex = 8
        Me.chkTodFor.Text = "Todas las formas de pago"
        Me.chkTodFor.UseVisualStyleBackColor = True
        '
        'chkVtaEmpEng
        '
        Me.chkVtaEmpEng.AutoSize = True
        Me.chkVtaEmpEng.Location = New System.Drawing.Point(144, 19)
        Me.chkVtaEmpEng.Name = "chkVtaEmpEng"
        Me.chkVtaEmpEng.Size = New System.Drawing.Size(69, 17)
        Me.chkVtaEmpEng.TabIndex = 7
        Me.chkVtaEmpEng.Text = "En inglés"
        Me.chkVtaEmpEng.UseVisualStyleBackColor = True
        '
        'chkAudCajRes
        '
        Me.chkAudCajRes.AutoSize = True
        Me.chkAudCajRes.Location = New System.Drawing.Point(15, 121)
        Me.chkAudCajRes.Name = "chkAudCajRes"
        Me.chkAudCajRes.Size = New System.Drawing.Size(160, 17)
        Me.chkAudCajRes.TabIndex = 6
        Me.chkAudCajRes.Text = "Auditoria por cajero resúmen"
        Me.chkAudCajRes.UseVisualStyleBackColor = True
        '
        'chkVtaHor
        '
        Me.chkVtaHor.AutoSize = True
        Me.chkVtaHor.Location = New System.Drawing.Point(15, 104)
        Me.chkVtaHor.Name = "chkVtaHor"
        Me.chkVtaHor.Size = New System.Drawing.Size(101, 17)
        Me.chkVtaHor.TabIndex = 5
        Me.chkVtaHor.Text = "Ventas por hora"
        Me.chkVtaHor.UseVisualStyleBackColor = True
        '
        'chkEntSal
        '
        Me.chkEntSal.AutoSize = True
        Me.chkEntSal.Location = New System.Drawing.Point(15, 87)
        Me.chkEntSal.Name = "chkEntSal"
        Me.chkEntSal.Size = New System.Drawing.Size(111, 17)
        Me.chkEntSal.TabIndex = 4
        Me.chkEntSal.Text = "Entradas y salidas"
        Me.chkEntSal.UseVisualStyleBackColor = True
        '
        'chkAudCor
        '
        Me.chkAudCor.AutoSize = True
        Me.chkAudCor.Location = New System.Drawing.Point(15, 70)
        Me.chkAudCor.Name = "chkAudCor"
        Me.chkAudCor.Size = New System.Drawing.Size(193, 17)
        Me.chkAudCor.TabIndex = 3
        Me.chkAudCor.Text = "Auditoria de cortesias y descuentos"
        Me.chkAudCor.UseVisualStyleBackColor = True
        '
        'chkAudCan
        '
        Me.chkAudCan.AutoSize = True
        Me.chkAudCan.Location = New System.Drawing.Point(15, 53)
        Me.chkAudCan.Name = "chkAudCan"
        Me.chkAudCan.Size = New System.Drawing.Size(196, 17)
        Me.chkAudCan.TabIndex = 2
        Me.chkAudCan.Text = "Auditoria cancelaciones por gerente"
        Me.chkAudCan.UseVisualStyleBackColor = True
        '
        'chkAudCaj
        '
        Me.chkAudCaj.AutoSize = True
        Me.chkAudCaj.Location = New System.Drawing.Point(15, 36)
        Me.chkAudCaj.Name = "chkAudCaj"
        Me.chkAudCaj.Size = New System.Drawing.Size(117, 17)
        Me.chkAudCaj.TabIndex = 1
        Me.chkAudCaj.Text = "Auditoria por cajero"
        Me.chkAudCaj.UseVisualStyleBackColor = True
        '
        'chkVtaEmp
        '
        Me.chkVtaEmp.AutoSize = True
        Me.chkVtaEmp.Location = New System.Drawing.Point(15, 19)
        Me.chkVtaEmp.Name = "chkVtaEmp"
        Me.chkVtaEmp.Size = New System.Drawing.Size(121, 17)
        Me.chkVtaEmp.TabIndex = 0
        Me.chkVtaEmp.Text = "Ventas por Empresa"
        Me.chkVtaEmp.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(31, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(430, 16)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Enviar por correo electrónico a"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEmp
        '
        Me.lblEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmp.ForeColor = System.Drawing.Color.Red
        Me.lblEmp.Location = New System.Drawing.Point(31, 27)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(430, 16)
        Me.lblEmp.TabIndex = 36
        Me.lblEmp.Text = "1001  Juan Pérez Gómez"
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkVtaSkus)
        Me.GroupBox2.Controls.Add(Me.chkGraVtaMes)
        Me.GroupBox2.Controls.Add(Me.chkGraMes)
        Me.GroupBox2.Controls.Add(Me.chkVtaAnu)
        Me.GroupBox2.Controls.Add(Me.chkVtaSup)
        Me.GroupBox2.Controls.Add(Me.chkCorCan)
        Me.GroupBox2.Controls.Add(Me.chkAnaMes)
        Me.GroupBox2.Location = New System.Drawing.Point(238, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(269, 138)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Estadística de ventas"
        '
        'chkVtaSkus
        '
        Me.chkVtaSkus.AutoSize = True
        Me.chkVtaSkus.Location = New System.Drawing.Point(15, 116)
        Me.chkVtaSkus.Name = "chkVtaSkus"
        Me.chkVtaSkus.Size = New System.Drawing.Size(94, 17)
        Me.chkVtaSkus.TabIndex = 10
        Me.chkVtaSkus.Text = "Venta de skus"
        Me.chkVtaSkus.UseVisualStyleBackColor = True
        '
        'chkGraVtaMes
        '
        Me.chkGraVtaMes.AutoSize = True
        Me.chkGraVtaMes.Location = New System.Drawing.Point(15, 51)
        Me.chkGraVtaMes.Name = "chkGraVtaMes"
        Me.chkGraVtaMes.Size = New System.Drawing.Size(152, 17)
        Me.chkGraVtaMes.TabIndex = 9
        Me.chkGraVtaMes.Text = "Gráfica de ventas mensual"
        Me.chkGraVtaMes.UseVisualStyleBackColor = True
        '
        'chkGraMes
        '
        Me.chkGraMes.AutoSize = True
        Me.chkGraMes.Location = New System.Drawing.Point(15, 36)
        Me.chkGraMes.Name = "chkGraMes"
        Me.chkGraMes.Size = New System.Drawing.Size(152, 17)
        Me.chkGraMes.TabIndex = 8
        Me.chkGraMes.Text = "Gráfica de ventas semanal"
        Me.chkGraMes.UseVisualStyleBackColor = True
        '
        'chkVtaAnu
        '
        Me.chkVtaAnu.AutoSize = True
        Me.chkVtaAnu.Location = New System.Drawing.Point(15, 100)
        Me.chkVtaAnu.Name = "chkVtaAnu"
        Me.chkVtaAnu.Size = New System.Drawing.Size(99, 17)
        Me.chkVtaAnu.TabIndex = 7
        Me.chkVtaAnu.Text = "Ventas anuales"
        Me.chkVtaAnu.UseVisualStyleBackColor = True
        '
        'chkVtaSup
        '
        Me.chkVtaSup.AutoSize = True
        Me.chkVtaSup.Location = New System.Drawing.Point(15, 84)
        Me.chkVtaSup.Name = "chkVtaSup"
        Me.chkVtaSup.Size = New System.Drawing.Size(150, 17)
        Me.chkVtaSup.TabIndex = 4
        Me.chkVtaSup.Text = "Ventas por supercategoria"
        Me.chkVtaSup.UseVisualStyleBackColor = True
        '
        'chkCorCan
        '
        Me.chkCorCan.AutoSize = True
        Me.chkCorCan.Location = New System.Drawing.Point(15, 67)
        Me.chkCorCan.Name = "chkCorCan"
        Me.chkCorCan.Size = New System.Drawing.Size(149, 17)
        Me.chkCorCan.TabIndex = 2
        Me.chkCorCan.Text = "Cortesias y cancelaciones"
        Me.chkCorCan.UseVisualStyleBackColor = True
        '
        'chkAnaMes
        '
        Me.chkAnaMes.AutoSize = True
        Me.chkAnaMes.Location = New System.Drawing.Point(15, 19)
        Me.chkAnaMes.Name = "chkAnaMes"
        Me.chkAnaMes.Size = New System.Drawing.Size(106, 17)
        Me.chkAnaMes.TabIndex = 0
        Me.chkAnaMes.Text = "Ventas analítico "
        Me.chkAnaMes.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblEmp)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(493, 54)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(268, 202)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 39
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAnvCla)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.chkAnvAlmLoc)
        Me.GroupBox4.Controls.Add(Me.chkInsCuaAlmLoc)
        Me.GroupBox4.Controls.Add(Me.chkVtaPluAlmLoc)
        Me.GroupBox4.Controls.Add(Me.chkInsCuaAlm)
        Me.GroupBox4.Controls.Add(Me.chkAnvMes)
        Me.GroupBox4.Controls.Add(Me.chkAnvDia)
        Me.GroupBox4.Controls.Add(Me.chkAnvAlm)
        Me.GroupBox4.Controls.Add(Me.chkVtaPluAlm)
        Me.GroupBox4.Location = New System.Drawing.Point(238, 235)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(269, 132)
        Me.GroupBox4.TabIndex = 40
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Análisis de la venta"
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(15, 82)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(192, 10)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        '
        'chkAnvAlmLoc
        '
        Me.chkAnvAlmLoc.AutoSize = True
        Me.chkAnvAlmLoc.Location = New System.Drawing.Point(213, 53)
        Me.chkAnvAlmLoc.Name = "chkAnvAlmLoc"
        Me.chkAnvAlmLoc.Size = New System.Drawing.Size(44, 17)
        Me.chkAnvAlmLoc.TabIndex = 11
        Me.chkAnvAlmLoc.Text = "Loc"
        Me.ToolTip1.SetToolTip(Me.chkAnvAlmLoc, "Análisis de la venta por localización")
        Me.chkAnvAlmLoc.UseVisualStyleBackColor = True
        '
        'chkInsCuaAlmLoc
        '
        Me.chkInsCuaAlmLoc.AutoSize = True
        Me.chkInsCuaAlmLoc.Location = New System.Drawing.Point(213, 36)
        Me.chkInsCuaAlmLoc.Name = "chkInsCuaAlmLoc"
        Me.chkInsCuaAlmLoc.Size = New System.Drawing.Size(44, 17)
        Me.chkInsCuaAlmLoc.TabIndex = 10
        Me.chkInsCuaAlmLoc.Text = "Loc"
        Me.ToolTip1.SetToolTip(Me.chkInsCuaAlmLoc, "Insumos cuantificados por localización")
        Me.chkInsCuaAlmLoc.UseVisualStyleBackColor = True
        '
        'chkVtaPluAlmLoc
        '
        Me.chkVtaPluAlmLoc.AutoSize = True
        Me.chkVtaPluAlmLoc.Location = New System.Drawing.Point(213, 19)
        Me.chkVtaPluAlmLoc.Name = "chkVtaPluAlmLoc"
        Me.chkVtaPluAlmLoc.Size = New System.Drawing.Size(44, 17)
        Me.chkVtaPluAlmLoc.TabIndex = 9
        Me.chkVtaPluAlmLoc.Text = "Loc"
        Me.ToolTip1.SetToolTip(Me.chkVtaPluAlmLoc, "Venta de plus por localización")
        Me.chkVtaPluAlmLoc.UseVisualStyleBackColor = True
        '
        'chkInsCuaAlm
        '
        Me.chkInsCuaAlm.AutoSize = True
        Me.chkInsCuaAlm.Location = New System.Drawing.Point(15, 36)
        Me.chkInsCuaAlm.Name = "chkInsCuaAlm"
        Me.chkInsCuaAlm.Size = New System.Drawing.Size(192, 17)
        Me.chkInsCuaAlm.TabIndex = 8
        Me.chkInsCuaAlm.Text = "Insumos cuantificados por almacén"
        Me.ToolTip1.SetToolTip(Me.chkInsCuaAlm, "Insumos cuantificados por almacén")
        Me.chkInsCuaAlm.UseVisualStyleBackColor = True
        '
        'chkAnvMes
        '
        Me.chkAnvMes.AutoSize = True
        Me.chkAnvMes.Location = New System.Drawing.Point(15, 112)
        Me.chkAnvMes.Name = "chkAnvMes"
        Me.chkAnvMes.Size = New System.Drawing.Size(157, 17)
        Me.chkAnvMes.TabIndex = 7
        Me.chkAnvMes.Text = "Análisis de la venta por mes"
        Me.ToolTip1.SetToolTip(Me.chkAnvMes, "Análisis de la venta por mes")
        Me.chkAnvMes.UseVisualStyleBackColor = True
        '
        'chkAnvDia
        '
        Me.chkAnvDia.AutoSize = True
        Me.chkAnvDia.Location = New System.Drawing.Point(15, 96)
        Me.chkAnvDia.Name = "chkAnvDia"
        Me.chkAnvDia.Size = New System.Drawing.Size(154, 17)
        Me.chkAnvDia.TabIndex = 4
        Me.chkAnvDia.Text = "Análisis de la venta por día"
        Me.ToolTip1.SetToolTip(Me.chkAnvDia, "Análisis de la venta por día")
        Me.chkAnvDia.UseVisualStyleBackColor = True
        '
        'chkAnvAlm
        '
        Me.chkAnvAlm.AutoSize = True
        Me.chkAnvAlm.Location = New System.Drawing.Point(15, 53)
        Me.chkAnvAlm.Name = "chkAnvAlm"
        Me.chkAnvAlm.Size = New System.Drawing.Size(178, 17)
        Me.chkAnvAlm.TabIndex = 2
        Me.chkAnvAlm.Text = "Análisis de la venta por almacén"
        Me.ToolTip1.SetToolTip(Me.chkAnvAlm, "Análisis de la venta por almacén")
        Me.chkAnvAlm.UseVisualStyleBackColor = True
        '
        'chkVtaPluAlm
        '
        Me.chkVtaPluAlm.AutoSize = True
        Me.chkVtaPluAlm.Location = New System.Drawing.Point(15, 19)
        Me.chkVtaPluAlm.Name = "chkVtaPluAlm"
        Me.chkVtaPluAlm.Size = New System.Drawing.Size(152, 17)
        Me.chkVtaPluAlm.TabIndex = 0
        Me.chkVtaPluAlm.Text = "Venta de plus por almacén"
        Me.ToolTip1.SetToolTip(Me.chkVtaPluAlm, "Venta de plus por almacén")
        Me.chkVtaPluAlm.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkSiHay)
        Me.GroupBox5.Controls.Add(Me.chkRecVer)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 322)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(218, 45)
        Me.GroupBox5.TabIndex = 41
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Costos"
        '
        'chkSiHay
        '
        Me.chkSiHay.AutoSize = True
        Me.chkSiHay.Location = New System.Drawing.Point(144, 19)
        Me.chkSiHay.Name = "chkSiHay"
        Me.chkSiHay.Size = New System.Drawing.Size(55, 17)
        Me.chkSiHay.TabIndex = 8
        Me.chkSiHay.Text = "Si hay"
        Me.chkSiHay.UseVisualStyleBackColor = True
        '
        'chkRecVer
        '
        Me.chkRecVer.AutoSize = True
        Me.chkRecVer.Location = New System.Drawing.Point(15, 19)
        Me.chkRecVer.Name = "chkRecVer"
        Me.chkRecVer.Size = New System.Drawing.Size(115, 17)
        Me.chkRecVer.TabIndex = 7
        Me.chkRecVer.Text = "Recetas a verificar"
        Me.chkRecVer.UseVisualStyleBackColor = True
        '
        'chkCorte
        '
        Me.chkCorte.AutoSize = True
        Me.chkCorte.Location = New System.Drawing.Point(253, 419)
        Me.chkCorte.Name = "chkCorte"
        Me.chkCorte.Size = New System.Drawing.Size(211, 17)
        Me.chkCorte.TabIndex = 150
        Me.chkCorte.Text = "Autorizado para recibir corte de ventas "
        Me.ToolTip1.SetToolTip(Me.chkCorte, "Autorizado para recibir corte de ventas ")
        Me.chkCorte.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 420)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'chkAnvCla
        '
        Me.chkAnvCla.AutoSize = True
        Me.chkAnvCla.Location = New System.Drawing.Point(15, 70)
        Me.chkAnvCla.Name = "chkAnvCla"
        Me.chkAnvCla.Size = New System.Drawing.Size(196, 17)
        Me.chkAnvCla.TabIndex = 3
        Me.chkAnvCla.Text = "Análisis de la venta por clasificación"
        Me.ToolTip1.SetToolTip(Me.chkAnvCla, "Análisis de la venta por clasificación")
        Me.chkAnvCla.UseVisualStyleBackColor = True
        '
        'frmPdv_RepVtaAud
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 448)
        Me.Controls.Add(Me.chkCorte)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_RepVtaAud"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reportes de auditoría y análisis de ventas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEntSal As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCor As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCan As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCaj As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaEmp As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVtaSup As System.Windows.Forms.CheckBox
    Friend WithEvents chkCorCan As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnaMes As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaAnu As System.Windows.Forms.CheckBox
    Friend WithEvents chkGraMes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInsCuaAlm As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnvMes As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnvDia As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnvAlm As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaPluAlm As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaHor As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCajRes As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaEmpEng As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRecVer As System.Windows.Forms.CheckBox
    Friend WithEvents chkSiHay As System.Windows.Forms.CheckBox
    Friend WithEvents chkGraVtaMes As System.Windows.Forms.CheckBox
    Friend WithEvents chk92 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTodFor As System.Windows.Forms.CheckBox
    Friend WithEvents chk91102 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCtas As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAnvAlmLoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsCuaAlmLoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaPluAlmLoc As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkCxc As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkCorte As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaSkus As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnvCla As System.Windows.Forms.CheckBox
End Class
