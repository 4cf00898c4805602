<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_MasOpcCta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_MasOpcCta))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmbNorNeg = New System.Windows.Forms.ComboBox()
        Me.cmbTamLet = New System.Windows.Forms.ComboBox()
        Me.chkBtnOrig = New System.Windows.Forms.CheckBox()
        Me.cmbNegBla = New System.Windows.Forms.ComboBox()
        Me.chkTxt = New System.Windows.Forms.CheckBox()
        Me.chkDup = New System.Windows.Forms.CheckBox()
        Me.btnImg = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblNorNeg = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTamLet = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSku = New System.Windows.Forms.Button()
        Me.btnActImg = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btnAltReserva = New System.Windows.Forms.Button()
        Me.btnReserva = New System.Windows.Forms.Button()
        Me.btnResMes = New System.Windows.Forms.Button()
        Me.BtnAbrCaja = New System.Windows.Forms.Button()
        Me.btnSalEmp = New System.Windows.Forms.Button()
        Me.btnRedImp = New System.Windows.Forms.Button()
        Me.btnFac = New System.Windows.Forms.Button()
        Me.btnConRec = New System.Windows.Forms.Button()
        Me.btnAltaHue = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnCancCmd = New System.Windows.Forms.Button()
        Me.btnActCta = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.btnImg.Size = New System.Drawing.Size(122, 65)
        Me.btnImg.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.btnImg, "Botón")
        Me.btnImg.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(94, 14)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(178, 21)
        Me.cmbWebColor.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.cmbWebColor, "Seleccionar color")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkBtnOrig)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(517, 124)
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
        Me.GroupBox4.Location = New System.Drawing.Point(222, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(282, 92)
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
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Blue
        Me.GroupBox2.Controls.Add(Me.btnSku)
        Me.GroupBox2.Controls.Add(Me.btnActImg)
        Me.GroupBox2.Controls.Add(Me.ListBox1)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.btnAltReserva)
        Me.GroupBox2.Controls.Add(Me.btnReserva)
        Me.GroupBox2.Controls.Add(Me.btnResMes)
        Me.GroupBox2.Controls.Add(Me.BtnAbrCaja)
        Me.GroupBox2.Controls.Add(Me.btnSalEmp)
        Me.GroupBox2.Controls.Add(Me.btnRedImp)
        Me.GroupBox2.Controls.Add(Me.btnFac)
        Me.GroupBox2.Controls.Add(Me.btnConRec)
        Me.GroupBox2.Controls.Add(Me.btnAltaHue)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 295)
        Me.GroupBox2.TabIndex = 87
        Me.GroupBox2.TabStop = False
        '
        'btnSku
        '
        Me.btnSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnSku.BackgroundImage = CType(resources.GetObject("btnSku.BackgroundImage"), System.Drawing.Image)
        Me.btnSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSku.FlatAppearance.BorderSize = 0
        Me.btnSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSku.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSku.ForeColor = System.Drawing.Color.White
        Me.btnSku.Location = New System.Drawing.Point(135, 222)
        Me.btnSku.Name = "btnSku"
        Me.btnSku.Size = New System.Drawing.Size(122, 65)
        Me.btnSku.TabIndex = 183
        Me.btnSku.Text = "Alta de UPCs/SKUs"
        Me.btnSku.UseVisualStyleBackColor = False
        '
        'btnActImg
        '
        Me.btnActImg.BackColor = System.Drawing.SystemColors.Control
        Me.btnActImg.BackgroundImage = CType(resources.GetObject("btnActImg.BackgroundImage"), System.Drawing.Image)
        Me.btnActImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActImg.FlatAppearance.BorderSize = 0
        Me.btnActImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActImg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActImg.ForeColor = System.Drawing.Color.White
        Me.btnActImg.Location = New System.Drawing.Point(7, 222)
        Me.btnActImg.Name = "btnActImg"
        Me.btnActImg.Size = New System.Drawing.Size(122, 65)
        Me.btnActImg.TabIndex = 180
        Me.btnActImg.Text = "Actualizar imagenes"
        Me.btnActImg.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(274, 260)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(20, 17)
        Me.ListBox1.TabIndex = 179
        Me.ListBox1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(351, 256)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(25, 21)
        Me.ComboBox1.TabIndex = 133
        Me.ComboBox1.Visible = False
        '
        'btnAltReserva
        '
        Me.btnAltReserva.BackColor = System.Drawing.SystemColors.Control
        Me.btnAltReserva.BackgroundImage = CType(resources.GetObject("btnAltReserva.BackgroundImage"), System.Drawing.Image)
        Me.btnAltReserva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltReserva.FlatAppearance.BorderSize = 0
        Me.btnAltReserva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltReserva.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltReserva.ForeColor = System.Drawing.Color.White
        Me.btnAltReserva.Location = New System.Drawing.Point(263, 151)
        Me.btnAltReserva.Name = "btnAltReserva"
        Me.btnAltReserva.Size = New System.Drawing.Size(122, 65)
        Me.btnAltReserva.TabIndex = 49
        Me.btnAltReserva.Text = "Alta de Reservaciones"
        Me.btnAltReserva.UseVisualStyleBackColor = False
        '
        'btnReserva
        '
        Me.btnReserva.BackColor = System.Drawing.SystemColors.Control
        Me.btnReserva.BackgroundImage = CType(resources.GetObject("btnReserva.BackgroundImage"), System.Drawing.Image)
        Me.btnReserva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReserva.FlatAppearance.BorderSize = 0
        Me.btnReserva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserva.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserva.ForeColor = System.Drawing.Color.White
        Me.btnReserva.Location = New System.Drawing.Point(135, 151)
        Me.btnReserva.Name = "btnReserva"
        Me.btnReserva.Size = New System.Drawing.Size(122, 65)
        Me.btnReserva.TabIndex = 48
        Me.btnReserva.Text = "Consultar Reservaciones"
        Me.btnReserva.UseVisualStyleBackColor = False
        '
        'btnResMes
        '
        Me.btnResMes.BackColor = System.Drawing.SystemColors.Control
        Me.btnResMes.BackgroundImage = CType(resources.GetObject("btnResMes.BackgroundImage"), System.Drawing.Image)
        Me.btnResMes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnResMes.FlatAppearance.BorderSize = 0
        Me.btnResMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResMes.ForeColor = System.Drawing.Color.White
        Me.btnResMes.Location = New System.Drawing.Point(7, 151)
        Me.btnResMes.Name = "btnResMes"
        Me.btnResMes.Size = New System.Drawing.Size(122, 65)
        Me.btnResMes.TabIndex = 47
        Me.btnResMes.UseVisualStyleBackColor = False
        '
        'BtnAbrCaja
        '
        Me.BtnAbrCaja.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAbrCaja.BackgroundImage = CType(resources.GetObject("BtnAbrCaja.BackgroundImage"), System.Drawing.Image)
        Me.BtnAbrCaja.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnAbrCaja.FlatAppearance.BorderSize = 0
        Me.BtnAbrCaja.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAbrCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAbrCaja.ForeColor = System.Drawing.Color.White
        Me.BtnAbrCaja.Location = New System.Drawing.Point(263, 79)
        Me.BtnAbrCaja.Name = "BtnAbrCaja"
        Me.BtnAbrCaja.Size = New System.Drawing.Size(122, 65)
        Me.BtnAbrCaja.TabIndex = 44
        Me.BtnAbrCaja.UseVisualStyleBackColor = False
        '
        'btnSalEmp
        '
        Me.btnSalEmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalEmp.BackgroundImage = CType(resources.GetObject("btnSalEmp.BackgroundImage"), System.Drawing.Image)
        Me.btnSalEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalEmp.FlatAppearance.BorderSize = 0
        Me.btnSalEmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalEmp.ForeColor = System.Drawing.Color.White
        Me.btnSalEmp.Location = New System.Drawing.Point(135, 79)
        Me.btnSalEmp.Name = "btnSalEmp"
        Me.btnSalEmp.Size = New System.Drawing.Size(122, 65)
        Me.btnSalEmp.TabIndex = 43
        Me.btnSalEmp.UseVisualStyleBackColor = False
        '
        'btnRedImp
        '
        Me.btnRedImp.BackColor = System.Drawing.SystemColors.Control
        Me.btnRedImp.BackgroundImage = CType(resources.GetObject("btnRedImp.BackgroundImage"), System.Drawing.Image)
        Me.btnRedImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRedImp.FlatAppearance.BorderSize = 0
        Me.btnRedImp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRedImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRedImp.ForeColor = System.Drawing.Color.White
        Me.btnRedImp.Location = New System.Drawing.Point(263, 8)
        Me.btnRedImp.Name = "btnRedImp"
        Me.btnRedImp.Size = New System.Drawing.Size(122, 65)
        Me.btnRedImp.TabIndex = 42
        Me.btnRedImp.UseVisualStyleBackColor = False
        '
        'btnFac
        '
        Me.btnFac.BackColor = System.Drawing.SystemColors.Control
        Me.btnFac.BackgroundImage = CType(resources.GetObject("btnFac.BackgroundImage"), System.Drawing.Image)
        Me.btnFac.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFac.FlatAppearance.BorderSize = 0
        Me.btnFac.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFac.ForeColor = System.Drawing.Color.Black
        Me.btnFac.Location = New System.Drawing.Point(7, 8)
        Me.btnFac.Name = "btnFac"
        Me.btnFac.Size = New System.Drawing.Size(122, 65)
        Me.btnFac.TabIndex = 41
        Me.btnFac.UseVisualStyleBackColor = False
        '
        'btnConRec
        '
        Me.btnConRec.BackColor = System.Drawing.SystemColors.Control
        Me.btnConRec.BackgroundImage = CType(resources.GetObject("btnConRec.BackgroundImage"), System.Drawing.Image)
        Me.btnConRec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConRec.FlatAppearance.BorderSize = 0
        Me.btnConRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConRec.ForeColor = System.Drawing.Color.White
        Me.btnConRec.Location = New System.Drawing.Point(135, 8)
        Me.btnConRec.Name = "btnConRec"
        Me.btnConRec.Size = New System.Drawing.Size(122, 65)
        Me.btnConRec.TabIndex = 40
        Me.btnConRec.UseVisualStyleBackColor = False
        '
        'btnAltaHue
        '
        Me.btnAltaHue.BackColor = System.Drawing.SystemColors.Control
        Me.btnAltaHue.BackgroundImage = CType(resources.GetObject("btnAltaHue.BackgroundImage"), System.Drawing.Image)
        Me.btnAltaHue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltaHue.FlatAppearance.BorderSize = 0
        Me.btnAltaHue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltaHue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltaHue.ForeColor = System.Drawing.Color.White
        Me.btnAltaHue.Location = New System.Drawing.Point(7, 79)
        Me.btnAltaHue.Name = "btnAltaHue"
        Me.btnAltaHue.Size = New System.Drawing.Size(122, 65)
        Me.btnAltaHue.TabIndex = 34
        Me.btnAltaHue.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(263, 222)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(122, 65)
        Me.btnSalir.TabIndex = 18
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnCancCmd
        '
        Me.btnCancCmd.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancCmd.BackgroundImage = CType(resources.GetObject("btnCancCmd.BackgroundImage"), System.Drawing.Image)
        Me.btnCancCmd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancCmd.FlatAppearance.BorderSize = 0
        Me.btnCancCmd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancCmd.ForeColor = System.Drawing.Color.White
        Me.btnCancCmd.Location = New System.Drawing.Point(473, 383)
        Me.btnCancCmd.Name = "btnCancCmd"
        Me.btnCancCmd.Size = New System.Drawing.Size(56, 65)
        Me.btnCancCmd.TabIndex = 46
        Me.btnCancCmd.UseVisualStyleBackColor = False
        Me.btnCancCmd.Visible = False
        '
        'btnActCta
        '
        Me.btnActCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnActCta.BackgroundImage = CType(resources.GetObject("btnActCta.BackgroundImage"), System.Drawing.Image)
        Me.btnActCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActCta.FlatAppearance.BorderSize = 0
        Me.btnActCta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActCta.ForeColor = System.Drawing.Color.White
        Me.btnActCta.Location = New System.Drawing.Point(469, 304)
        Me.btnActCta.Name = "btnActCta"
        Me.btnActCta.Size = New System.Drawing.Size(60, 65)
        Me.btnActCta.TabIndex = 45
        Me.btnActCta.UseVisualStyleBackColor = False
        Me.btnActCta.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(17, 465)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'frmPdv_MasOpcCta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 496)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnActCta)
        Me.Controls.Add(Me.btnCancCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_MasOpcCta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Valtoria  -  Mas opciones cuenta personalizado"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbNorNeg As System.Windows.Forms.ComboBox
    Friend WithEvents lblNorNeg As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTamLet As System.Windows.Forms.ComboBox
    Friend WithEvents lblTamLet As System.Windows.Forms.Label
    Friend WithEvents chkBtnOrig As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbNegBla As System.Windows.Forms.ComboBox
    Friend WithEvents chkTxt As System.Windows.Forms.CheckBox
    Friend WithEvents chkDup As System.Windows.Forms.CheckBox
    Friend WithEvents btnImg As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnActImg As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnAltReserva As System.Windows.Forms.Button
    Friend WithEvents btnReserva As System.Windows.Forms.Button
    Friend WithEvents btnResMes As System.Windows.Forms.Button
    Friend WithEvents btnCancCmd As System.Windows.Forms.Button
    Friend WithEvents btnActCta As System.Windows.Forms.Button
    Friend WithEvents BtnAbrCaja As System.Windows.Forms.Button
    Friend WithEvents btnSalEmp As System.Windows.Forms.Button
    Friend WithEvents btnRedImp As System.Windows.Forms.Button
    Friend WithEvents btnFac As System.Windows.Forms.Button
    Friend WithEvents btnConRec As System.Windows.Forms.Button
    Friend WithEvents btnAltaHue As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnSku As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
