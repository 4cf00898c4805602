<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_PersonalizarTicket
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_PersonalizarTicket))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkTc15 = New System.Windows.Forms.CheckBox()
        Me.chkTc14 = New System.Windows.Forms.CheckBox()
        Me.chkTc13 = New System.Windows.Forms.CheckBox()
        Me.chkTc12 = New System.Windows.Forms.CheckBox()
        Me.chkTc11 = New System.Windows.Forms.CheckBox()
        Me.chkTc10 = New System.Windows.Forms.CheckBox()
        Me.chkTc09 = New System.Windows.Forms.CheckBox()
        Me.chkTc08 = New System.Windows.Forms.CheckBox()
        Me.chkTc07 = New System.Windows.Forms.CheckBox()
        Me.chkTc06 = New System.Windows.Forms.CheckBox()
        Me.chkTc05 = New System.Windows.Forms.CheckBox()
        Me.chkTc04 = New System.Windows.Forms.CheckBox()
        Me.chkTc03 = New System.Windows.Forms.CheckBox()
        Me.chkTc02 = New System.Windows.Forms.CheckBox()
        Me.chkTc01 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkTd10 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkTd11 = New System.Windows.Forms.CheckBox()
        Me.chkTd09 = New System.Windows.Forms.CheckBox()
        Me.chkTd08 = New System.Windows.Forms.CheckBox()
        Me.chkTd07 = New System.Windows.Forms.CheckBox()
        Me.chkTd06 = New System.Windows.Forms.CheckBox()
        Me.chkTd05 = New System.Windows.Forms.CheckBox()
        Me.chkTd04 = New System.Windows.Forms.CheckBox()
        Me.chkTd03 = New System.Windows.Forms.CheckBox()
        Me.chkTd02 = New System.Windows.Forms.CheckBox()
        Me.chkTd01 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkTktBas = New System.Windows.Forms.CheckBox()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkTc15)
        Me.GroupBox1.Controls.Add(Me.chkTc14)
        Me.GroupBox1.Controls.Add(Me.chkTc13)
        Me.GroupBox1.Controls.Add(Me.chkTc12)
        Me.GroupBox1.Controls.Add(Me.chkTc11)
        Me.GroupBox1.Controls.Add(Me.chkTc10)
        Me.GroupBox1.Controls.Add(Me.chkTc09)
        Me.GroupBox1.Controls.Add(Me.chkTc08)
        Me.GroupBox1.Controls.Add(Me.chkTc07)
        Me.GroupBox1.Controls.Add(Me.chkTc06)
        Me.GroupBox1.Controls.Add(Me.chkTc05)
        Me.GroupBox1.Controls.Add(Me.chkTc04)
        Me.GroupBox1.Controls.Add(Me.chkTc03)
        Me.GroupBox1.Controls.Add(Me.chkTc02)
        Me.GroupBox1.Controls.Add(Me.chkTc01)
        Me.GroupBox1.Location = New System.Drawing.Point(259, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 331)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ticket de Cobro"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 309)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Mensaje de propina incluida"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 296)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Logo de pagado"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 283)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Logo de la empresa"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(17, 270)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Adicionalmente puede eliminar"
        '
        'chkTc15
        '
        Me.chkTc15.AutoSize = True
        Me.chkTc15.Location = New System.Drawing.Point(15, 243)
        Me.chkTc15.Name = "chkTc15"
        Me.chkTc15.Size = New System.Drawing.Size(155, 17)
        Me.chkTc15.TabIndex = 14
        Me.chkTc15.Text = "15 CodBarW - Página Web"
        Me.chkTc15.UseVisualStyleBackColor = True
        '
        'chkTc14
        '
        Me.chkTc14.AutoSize = True
        Me.chkTc14.Location = New System.Drawing.Point(15, 228)
        Me.chkTc14.Name = "chkTc14"
        Me.chkTc14.Size = New System.Drawing.Size(173, 17)
        Me.chkTc14.TabIndex = 13
        Me.chkTc14.Text = "14 TarjCred - Tarjeta de crédito"
        Me.chkTc14.UseVisualStyleBackColor = True
        '
        'chkTc13
        '
        Me.chkTc13.AutoSize = True
        Me.chkTc13.Location = New System.Drawing.Point(15, 212)
        Me.chkTc13.Name = "chkTc13"
        Me.chkTc13.Size = New System.Drawing.Size(195, 17)
        Me.chkTc13.TabIndex = 12
        Me.chkTc13.Text = "13 DatosCli - Crédito y Vtas teléfono"
        Me.chkTc13.UseVisualStyleBackColor = True
        '
        'chkTc12
        '
        Me.chkTc12.AutoSize = True
        Me.chkTc12.Location = New System.Drawing.Point(15, 196)
        Me.chkTc12.Name = "chkTc12"
        Me.chkTc12.Size = New System.Drawing.Size(142, 17)
        Me.chkTc12.TabIndex = 11
        Me.chkTc12.Text = "12 Clasificación - Ali Beb"
        Me.chkTc12.UseVisualStyleBackColor = True
        '
        'chkTc11
        '
        Me.chkTc11.AutoSize = True
        Me.chkTc11.Location = New System.Drawing.Point(15, 180)
        Me.chkTc11.Name = "chkTc11"
        Me.chkTc11.Size = New System.Drawing.Size(170, 17)
        Me.chkTc11.TabIndex = 10
        Me.chkTc11.Text = "11 CodBarQ - QRCode factura"
        Me.chkTc11.UseVisualStyleBackColor = True
        '
        'chkTc10
        '
        Me.chkTc10.AutoSize = True
        Me.chkTc10.Location = New System.Drawing.Point(15, 164)
        Me.chkTc10.Name = "chkTc10"
        Me.chkTc10.Size = New System.Drawing.Size(151, 17)
        Me.chkTc10.TabIndex = 9
        Me.chkTc10.Text = "10 CodBar - Barras factura"
        Me.chkTc10.UseVisualStyleBackColor = True
        '
        'chkTc09
        '
        Me.chkTc09.AutoSize = True
        Me.chkTc09.Location = New System.Drawing.Point(15, 148)
        Me.chkTc09.Name = "chkTc09"
        Me.chkTc09.Size = New System.Drawing.Size(167, 17)
        Me.chkTc09.TabIndex = 8
        Me.chkTc09.Text = "09 Mensaje - Al final del ticket"
        Me.chkTc09.UseVisualStyleBackColor = True
        '
        'chkTc08
        '
        Me.chkTc08.AutoSize = True
        Me.chkTc08.Location = New System.Drawing.Point(15, 132)
        Me.chkTc08.Name = "chkTc08"
        Me.chkTc08.Size = New System.Drawing.Size(178, 17)
        Me.chkTc08.TabIndex = 7
        Me.chkTc08.Text = "08 SaldoPuntos - Recompensas"
        Me.chkTc08.UseVisualStyleBackColor = True
        '
        'chkTc07
        '
        Me.chkTc07.AutoSize = True
        Me.chkTc07.Location = New System.Drawing.Point(15, 116)
        Me.chkTc07.Name = "chkTc07"
        Me.chkTc07.Size = New System.Drawing.Size(176, 17)
        Me.chkTc07.TabIndex = 6
        Me.chkTc07.Text = "07 SaldoCertificado Certificados"
        Me.chkTc07.UseVisualStyleBackColor = True
        '
        'chkTc06
        '
        Me.chkTc06.AutoSize = True
        Me.chkTc06.Location = New System.Drawing.Point(15, 100)
        Me.chkTc06.Name = "chkTc06"
        Me.chkTc06.Size = New System.Drawing.Size(184, 17)
        Me.chkTc06.TabIndex = 5
        Me.chkTc06.Text = "06 PropinaSug - Propina sugerida"
        Me.chkTc06.UseVisualStyleBackColor = True
        '
        'chkTc05
        '
        Me.chkTc05.AutoSize = True
        Me.chkTc05.Enabled = False
        Me.chkTc05.Location = New System.Drawing.Point(15, 84)
        Me.chkTc05.Name = "chkTc05"
        Me.chkTc05.Size = New System.Drawing.Size(71, 17)
        Me.chkTc05.TabIndex = 4
        Me.chkTc05.Text = "05 Pagos"
        Me.chkTc05.UseVisualStyleBackColor = True
        '
        'chkTc04
        '
        Me.chkTc04.AutoSize = True
        Me.chkTc04.Enabled = False
        Me.chkTc04.Location = New System.Drawing.Point(15, 67)
        Me.chkTc04.Name = "chkTc04"
        Me.chkTc04.Size = New System.Drawing.Size(77, 17)
        Me.chkTc04.TabIndex = 3
        Me.chkTc04.Text = "04 Propina"
        Me.chkTc04.UseVisualStyleBackColor = True
        '
        'chkTc03
        '
        Me.chkTc03.AutoSize = True
        Me.chkTc03.Enabled = False
        Me.chkTc03.Location = New System.Drawing.Point(15, 51)
        Me.chkTc03.Name = "chkTc03"
        Me.chkTc03.Size = New System.Drawing.Size(56, 17)
        Me.chkTc03.TabIndex = 2
        Me.chkTc03.Text = "03 Iva"
        Me.chkTc03.UseVisualStyleBackColor = True
        '
        'chkTc02
        '
        Me.chkTc02.AutoSize = True
        Me.chkTc02.Enabled = False
        Me.chkTc02.Location = New System.Drawing.Point(15, 35)
        Me.chkTc02.Name = "chkTc02"
        Me.chkTc02.Size = New System.Drawing.Size(98, 17)
        Me.chkTc02.TabIndex = 1
        Me.chkTc02.Text = "02 Descuentos"
        Me.chkTc02.UseVisualStyleBackColor = True
        '
        'chkTc01
        '
        Me.chkTc01.AutoSize = True
        Me.chkTc01.Enabled = False
        Me.chkTc01.Location = New System.Drawing.Point(15, 19)
        Me.chkTc01.Name = "chkTc01"
        Me.chkTc01.Size = New System.Drawing.Size(111, 17)
        Me.chkTc01.TabIndex = 0
        Me.chkTc01.Text = "01 Cardex de plus"
        Me.chkTc01.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(410, 31)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "NO INCLUIR SUB INFORMES"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkTd10)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.chkTd11)
        Me.GroupBox2.Controls.Add(Me.chkTd09)
        Me.GroupBox2.Controls.Add(Me.chkTd08)
        Me.GroupBox2.Controls.Add(Me.chkTd07)
        Me.GroupBox2.Controls.Add(Me.chkTd06)
        Me.GroupBox2.Controls.Add(Me.chkTd05)
        Me.GroupBox2.Controls.Add(Me.chkTd04)
        Me.GroupBox2.Controls.Add(Me.chkTd03)
        Me.GroupBox2.Controls.Add(Me.chkTd02)
        Me.GroupBox2.Controls.Add(Me.chkTd01)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(241, 331)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ticket de Debe"
        '
        'chkTd10
        '
        Me.chkTd10.AutoSize = True
        Me.chkTd10.Location = New System.Drawing.Point(15, 164)
        Me.chkTd10.Name = "chkTd10"
        Me.chkTd10.Size = New System.Drawing.Size(206, 17)
        Me.chkTd10.TabIndex = 19
        Me.chkTd10.Text = "10 CodBar - QRCode para token cash"
        Me.chkTd10.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Mensaje de token cash"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(31, 283)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Logo de la empresa"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(17, 270)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Adicionalmente puede eliminar"
        '
        'chkTd11
        '
        Me.chkTd11.AutoSize = True
        Me.chkTd11.Location = New System.Drawing.Point(15, 180)
        Me.chkTd11.Name = "chkTd11"
        Me.chkTd11.Size = New System.Drawing.Size(216, 17)
        Me.chkTd11.TabIndex = 14
        Me.chkTd11.Text = "11 CodBarW - Pago con App certificado"
        Me.chkTd11.UseVisualStyleBackColor = True
        '
        'chkTd09
        '
        Me.chkTd09.AutoSize = True
        Me.chkTd09.Location = New System.Drawing.Point(15, 148)
        Me.chkTd09.Name = "chkTd09"
        Me.chkTd09.Size = New System.Drawing.Size(195, 17)
        Me.chkTd09.TabIndex = 12
        Me.chkTd09.Text = "09 DatosCli - Crédito y Vtas teléfono"
        Me.chkTd09.UseVisualStyleBackColor = True
        '
        'chkTd08
        '
        Me.chkTd08.AutoSize = True
        Me.chkTd08.Location = New System.Drawing.Point(15, 132)
        Me.chkTd08.Name = "chkTd08"
        Me.chkTd08.Size = New System.Drawing.Size(167, 17)
        Me.chkTd08.TabIndex = 8
        Me.chkTd08.Text = "08 Mensaje - Al final del ticket"
        Me.chkTd08.UseVisualStyleBackColor = True
        '
        'chkTd07
        '
        Me.chkTd07.AutoSize = True
        Me.chkTd07.Location = New System.Drawing.Point(15, 116)
        Me.chkTd07.Name = "chkTd07"
        Me.chkTd07.Size = New System.Drawing.Size(172, 17)
        Me.chkTd07.TabIndex = 6
        Me.chkTd07.Text = "07 Firma - firma de autorización"
        Me.chkTd07.UseVisualStyleBackColor = True
        '
        'chkTd06
        '
        Me.chkTd06.AutoSize = True
        Me.chkTd06.Location = New System.Drawing.Point(15, 100)
        Me.chkTd06.Name = "chkTd06"
        Me.chkTd06.Size = New System.Drawing.Size(184, 17)
        Me.chkTd06.TabIndex = 5
        Me.chkTd06.Text = "06 PropinaSug - Propina sugerida"
        Me.chkTd06.UseVisualStyleBackColor = True
        '
        'chkTd05
        '
        Me.chkTd05.AutoSize = True
        Me.chkTd05.Enabled = False
        Me.chkTd05.Location = New System.Drawing.Point(15, 84)
        Me.chkTd05.Name = "chkTd05"
        Me.chkTd05.Size = New System.Drawing.Size(71, 17)
        Me.chkTd05.TabIndex = 4
        Me.chkTd05.Text = "05 Pagos"
        Me.chkTd05.UseVisualStyleBackColor = True
        '
        'chkTd04
        '
        Me.chkTd04.AutoSize = True
        Me.chkTd04.Enabled = False
        Me.chkTd04.Location = New System.Drawing.Point(15, 67)
        Me.chkTd04.Name = "chkTd04"
        Me.chkTd04.Size = New System.Drawing.Size(77, 17)
        Me.chkTd04.TabIndex = 3
        Me.chkTd04.Text = "04 Propina"
        Me.chkTd04.UseVisualStyleBackColor = True
        '
        'chkTd03
        '
        Me.chkTd03.AutoSize = True
        Me.chkTd03.Enabled = False
        Me.chkTd03.Location = New System.Drawing.Point(15, 51)
        Me.chkTd03.Name = "chkTd03"
        Me.chkTd03.Size = New System.Drawing.Size(56, 17)
        Me.chkTd03.TabIndex = 2
        Me.chkTd03.Text = "03 Iva"
        Me.chkTd03.UseVisualStyleBackColor = True
        '
        'chkTd02
        '
        Me.chkTd02.AutoSize = True
        Me.chkTd02.Enabled = False
        Me.chkTd02.Location = New System.Drawing.Point(15, 35)
        Me.chkTd02.Name = "chkTd02"
        Me.chkTd02.Size = New System.Drawing.Size(98, 17)
        Me.chkTd02.TabIndex = 1
        Me.chkTd02.Text = "02 Descuentos"
        Me.chkTd02.UseVisualStyleBackColor = True
        '
        'chkTd01
        '
        Me.chkTd01.AutoSize = True
        Me.chkTd01.Enabled = False
        Me.chkTd01.Location = New System.Drawing.Point(15, 19)
        Me.chkTd01.Name = "chkTd01"
        Me.chkTd01.Size = New System.Drawing.Size(111, 17)
        Me.chkTd01.TabIndex = 0
        Me.chkTd01.Text = "01 Cardex de plus"
        Me.chkTd01.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(13, 454)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(421, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "NOTA: Eliminar sub informes de un ticket hace que la impresión sea mucho mas rápid" & _
            "a. "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(49, 467)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(138, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Es notorio en equipo lentos."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(49, 480)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(414, 13)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "Pruebe el ticket modificado. Debe coincidir con esta personalización para que no " & _
            "falle."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(506, 95)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(265, 331)
        Me.GroupBox3.TabIndex = 47
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tickets"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 309)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(228, 13)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Ticket básico - cyrNotaDb000 y cyrNotaCb000"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(101, 283)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(114, 13)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "01, 02, 03, 04, 05 y 09"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 270)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(198, 13)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "cyrNotaCover000 - Incluye sub informes."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(8, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(213, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "NOTA: Debe renombrar los tickets a utilizar."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(8, 207)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(212, 13)
        Me.Label24.TabIndex = 12
        Me.Label24.Text = "En alta de POS definir el formato de tickets."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 223)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(134, 22)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 174)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(236, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "cyrEntSalEfe000 - Nota entrada y salida efectivo"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 148)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(249, 13)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "cyrComandaLocal000 - Comanda autoenrutamiento"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 161)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(227, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "cyrComprbante000 - Comprobante de comisión"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(138, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "cyrComanda000 - Comanda"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(197, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "cyrNotaCover000 - Nota de cobro cover"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 46)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(212, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "cyrNotaDN000 - Nota de debe en una nota"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 33)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(203, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "cyrNotaDu000 - Nota de debe sin unitario"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "cyrNotaD000 - Nota de debe"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(174, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "cyrNotaCN000 - Notas en una nota"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(205, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "cyrNotaCu000 - Nota de cobro sin unitario"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 71)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(146, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "cyrNotaC000 - Nota de cobro"
        '
        'chkTktBas
        '
        Me.chkTktBas.AutoSize = True
        Me.chkTktBas.Location = New System.Drawing.Point(517, 432)
        Me.chkTktBas.Name = "chkTktBas"
        Me.chkTktBas.Size = New System.Drawing.Size(211, 17)
        Me.chkTktBas.TabIndex = 48
        Me.chkTktBas.Text = "Ticket básico ( ya existen los formatos )"
        Me.chkTktBas.UseVisualStyleBackColor = True
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 509)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(779, 44)
        Me.ToolStrip1.TabIndex = 154
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmPdv_PersonalizarTicket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 538)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkTktBas)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_PersonalizarTicket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Personalizar tickets"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTc01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc07 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc06 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTc02 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkTc15 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkTd11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd07 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd06 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTd01 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTd10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkTktBas As System.Windows.Forms.CheckBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
End Class
