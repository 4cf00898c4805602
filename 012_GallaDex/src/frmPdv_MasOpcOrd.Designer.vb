<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_MasOpcOrd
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_MasOpcOrd))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmbNorNeg = New System.Windows.Forms.ComboBox
        Me.cmbTamLet = New System.Windows.Forms.ComboBox
        Me.chkBtnOrig = New System.Windows.Forms.CheckBox
        Me.cmbNegBla = New System.Windows.Forms.ComboBox
        Me.chkTxt = New System.Windows.Forms.CheckBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.btnImg = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblNorNeg = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblTamLet = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnAltSku = New System.Windows.Forms.Button
        Me.btnGerente = New System.Windows.Forms.Button
        Me.btnPinPad = New System.Windows.Forms.Button
        Me.btnImp2V = New System.Windows.Forms.Button
        Me.btnExiUpcSku = New System.Windows.Forms.Button
        Me.btnTabPre = New System.Windows.Forms.Button
        Me.btnAsiRep = New System.Windows.Forms.Button
        Me.btnAsigPro = New System.Windows.Forms.Button
        Me.btnBasculaManual = New System.Windows.Forms.Button
        Me.btnCancCta = New System.Windows.Forms.Button
        Me.btnModTipo = New System.Windows.Forms.Button
        Me.btnDuplicado = New System.Windows.Forms.Button
        Me.btnFirma = New System.Windows.Forms.Button
        Me.btnVtasDom = New System.Windows.Forms.Button
        Me.btnMemo = New System.Windows.Forms.Button
        Me.btnImpConsolidado = New System.Windows.Forms.Button
        Me.btnCredito = New System.Windows.Forms.Button
        Me.btnSku = New System.Windows.Forms.Button
        Me.btnUpc = New System.Windows.Forms.Button
        Me.btnPre = New System.Windows.Forms.Button
        Me.btnModPer = New System.Windows.Forms.Button
        Me.btnModNot = New System.Windows.Forms.Button
        Me.btnSepNot = New System.Windows.Forms.Button
        Me.btnDlls = New System.Windows.Forms.Button
        Me.btnAsiNom = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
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
        'ToolTip1
        '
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
        Me.cmbWebColor.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.cmbWebColor, "Seleccionar color")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkBtnOrig)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(510, 124)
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
        Me.GroupBox4.Size = New System.Drawing.Size(279, 92)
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
        Me.GroupBox2.Controls.Add(Me.btnAltSku)
        Me.GroupBox2.Controls.Add(Me.btnGerente)
        Me.GroupBox2.Controls.Add(Me.btnPinPad)
        Me.GroupBox2.Controls.Add(Me.btnImp2V)
        Me.GroupBox2.Controls.Add(Me.btnExiUpcSku)
        Me.GroupBox2.Controls.Add(Me.btnTabPre)
        Me.GroupBox2.Controls.Add(Me.btnAsiRep)
        Me.GroupBox2.Controls.Add(Me.btnAsigPro)
        Me.GroupBox2.Controls.Add(Me.btnBasculaManual)
        Me.GroupBox2.Controls.Add(Me.btnCancCta)
        Me.GroupBox2.Controls.Add(Me.btnModTipo)
        Me.GroupBox2.Controls.Add(Me.btnDuplicado)
        Me.GroupBox2.Controls.Add(Me.btnFirma)
        Me.GroupBox2.Controls.Add(Me.btnVtasDom)
        Me.GroupBox2.Controls.Add(Me.btnMemo)
        Me.GroupBox2.Controls.Add(Me.btnImpConsolidado)
        Me.GroupBox2.Controls.Add(Me.btnCredito)
        Me.GroupBox2.Controls.Add(Me.btnSku)
        Me.GroupBox2.Controls.Add(Me.btnUpc)
        Me.GroupBox2.Controls.Add(Me.btnPre)
        Me.GroupBox2.Controls.Add(Me.btnModPer)
        Me.GroupBox2.Controls.Add(Me.btnModNot)
        Me.GroupBox2.Controls.Add(Me.btnSepNot)
        Me.GroupBox2.Controls.Add(Me.btnDlls)
        Me.GroupBox2.Controls.Add(Me.btnAsiNom)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(510, 490)
        Me.GroupBox2.TabIndex = 87
        Me.GroupBox2.TabStop = False
        '
        'btnAltSku
        '
        Me.btnAltSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnAltSku.BackgroundImage = CType(resources.GetObject("btnAltSku.BackgroundImage"), System.Drawing.Image)
        Me.btnAltSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltSku.FlatAppearance.BorderSize = 0
        Me.btnAltSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltSku.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltSku.ForeColor = System.Drawing.Color.White
        Me.btnAltSku.Location = New System.Drawing.Point(255, 343)
        Me.btnAltSku.Name = "btnAltSku"
        Me.btnAltSku.Size = New System.Drawing.Size(122, 65)
        Me.btnAltSku.TabIndex = 184
        Me.btnAltSku.Text = "Alta de UPCs/SKUs"
        Me.btnAltSku.UseVisualStyleBackColor = False
        '
        'btnGerente
        '
        Me.btnGerente.BackColor = System.Drawing.SystemColors.Control
        Me.btnGerente.BackgroundImage = CType(resources.GetObject("btnGerente.BackgroundImage"), System.Drawing.Image)
        Me.btnGerente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGerente.FlatAppearance.BorderSize = 0
        Me.btnGerente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGerente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGerente.ForeColor = System.Drawing.Color.White
        Me.btnGerente.Location = New System.Drawing.Point(379, 343)
        Me.btnGerente.Name = "btnGerente"
        Me.btnGerente.Size = New System.Drawing.Size(122, 65)
        Me.btnGerente.TabIndex = 130
        Me.btnGerente.Text = "Gerente"
        Me.btnGerente.UseVisualStyleBackColor = False
        '
        'btnPinPad
        '
        Me.btnPinPad.BackColor = System.Drawing.SystemColors.Control
        Me.btnPinPad.BackgroundImage = CType(resources.GetObject("btnPinPad.BackgroundImage"), System.Drawing.Image)
        Me.btnPinPad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPinPad.FlatAppearance.BorderSize = 0
        Me.btnPinPad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPinPad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPinPad.ForeColor = System.Drawing.Color.Black
        Me.btnPinPad.Location = New System.Drawing.Point(7, 342)
        Me.btnPinPad.Name = "btnPinPad"
        Me.btnPinPad.Size = New System.Drawing.Size(122, 65)
        Me.btnPinPad.TabIndex = 129
        Me.btnPinPad.UseVisualStyleBackColor = False
        '
        'btnImp2V
        '
        Me.btnImp2V.BackColor = System.Drawing.SystemColors.Control
        Me.btnImp2V.BackgroundImage = CType(resources.GetObject("btnImp2V.BackgroundImage"), System.Drawing.Image)
        Me.btnImp2V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImp2V.FlatAppearance.BorderSize = 0
        Me.btnImp2V.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImp2V.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImp2V.ForeColor = System.Drawing.Color.White
        Me.btnImp2V.Location = New System.Drawing.Point(131, 342)
        Me.btnImp2V.Name = "btnImp2V"
        Me.btnImp2V.Size = New System.Drawing.Size(122, 65)
        Me.btnImp2V.TabIndex = 128
        Me.btnImp2V.UseVisualStyleBackColor = False
        '
        'btnExiUpcSku
        '
        Me.btnExiUpcSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnExiUpcSku.BackgroundImage = CType(resources.GetObject("btnExiUpcSku.BackgroundImage"), System.Drawing.Image)
        Me.btnExiUpcSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExiUpcSku.FlatAppearance.BorderSize = 0
        Me.btnExiUpcSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExiUpcSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExiUpcSku.ForeColor = System.Drawing.Color.White
        Me.btnExiUpcSku.Location = New System.Drawing.Point(379, 275)
        Me.btnExiUpcSku.Name = "btnExiUpcSku"
        Me.btnExiUpcSku.Size = New System.Drawing.Size(122, 65)
        Me.btnExiUpcSku.TabIndex = 127
        Me.btnExiUpcSku.UseVisualStyleBackColor = False
        '
        'btnTabPre
        '
        Me.btnTabPre.BackColor = System.Drawing.SystemColors.Control
        Me.btnTabPre.BackgroundImage = CType(resources.GetObject("btnTabPre.BackgroundImage"), System.Drawing.Image)
        Me.btnTabPre.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTabPre.FlatAppearance.BorderSize = 0
        Me.btnTabPre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTabPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTabPre.ForeColor = System.Drawing.Color.White
        Me.btnTabPre.Location = New System.Drawing.Point(7, 413)
        Me.btnTabPre.Name = "btnTabPre"
        Me.btnTabPre.Size = New System.Drawing.Size(122, 65)
        Me.btnTabPre.TabIndex = 46
        Me.btnTabPre.UseVisualStyleBackColor = False
        Me.btnTabPre.Visible = False
        '
        'btnAsiRep
        '
        Me.btnAsiRep.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsiRep.BackgroundImage = CType(resources.GetObject("btnAsiRep.BackgroundImage"), System.Drawing.Image)
        Me.btnAsiRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsiRep.FlatAppearance.BorderSize = 0
        Me.btnAsiRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsiRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsiRep.ForeColor = System.Drawing.Color.White
        Me.btnAsiRep.Location = New System.Drawing.Point(255, 275)
        Me.btnAsiRep.Name = "btnAsiRep"
        Me.btnAsiRep.Size = New System.Drawing.Size(122, 65)
        Me.btnAsiRep.TabIndex = 43
        Me.btnAsiRep.UseVisualStyleBackColor = False
        '
        'btnAsigPro
        '
        Me.btnAsigPro.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsigPro.BackgroundImage = CType(resources.GetObject("btnAsigPro.BackgroundImage"), System.Drawing.Image)
        Me.btnAsigPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsigPro.FlatAppearance.BorderSize = 0
        Me.btnAsigPro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsigPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsigPro.ForeColor = System.Drawing.Color.White
        Me.btnAsigPro.Location = New System.Drawing.Point(131, 275)
        Me.btnAsigPro.Name = "btnAsigPro"
        Me.btnAsigPro.Size = New System.Drawing.Size(122, 65)
        Me.btnAsigPro.TabIndex = 42
        Me.btnAsigPro.UseVisualStyleBackColor = False
        '
        'btnBasculaManual
        '
        Me.btnBasculaManual.BackColor = System.Drawing.SystemColors.Control
        Me.btnBasculaManual.BackgroundImage = CType(resources.GetObject("btnBasculaManual.BackgroundImage"), System.Drawing.Image)
        Me.btnBasculaManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBasculaManual.FlatAppearance.BorderSize = 0
        Me.btnBasculaManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBasculaManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBasculaManual.ForeColor = System.Drawing.Color.White
        Me.btnBasculaManual.Location = New System.Drawing.Point(7, 275)
        Me.btnBasculaManual.Name = "btnBasculaManual"
        Me.btnBasculaManual.Size = New System.Drawing.Size(122, 65)
        Me.btnBasculaManual.TabIndex = 41
        Me.btnBasculaManual.UseVisualStyleBackColor = False
        '
        'btnCancCta
        '
        Me.btnCancCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancCta.BackgroundImage = CType(resources.GetObject("btnCancCta.BackgroundImage"), System.Drawing.Image)
        Me.btnCancCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancCta.FlatAppearance.BorderSize = 0
        Me.btnCancCta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancCta.ForeColor = System.Drawing.Color.White
        Me.btnCancCta.Location = New System.Drawing.Point(379, 141)
        Me.btnCancCta.Name = "btnCancCta"
        Me.btnCancCta.Size = New System.Drawing.Size(122, 65)
        Me.btnCancCta.TabIndex = 40
        Me.btnCancCta.UseVisualStyleBackColor = False
        '
        'btnModTipo
        '
        Me.btnModTipo.BackColor = System.Drawing.SystemColors.Control
        Me.btnModTipo.BackgroundImage = CType(resources.GetObject("btnModTipo.BackgroundImage"), System.Drawing.Image)
        Me.btnModTipo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnModTipo.FlatAppearance.BorderSize = 0
        Me.btnModTipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModTipo.ForeColor = System.Drawing.Color.White
        Me.btnModTipo.Location = New System.Drawing.Point(131, 208)
        Me.btnModTipo.Name = "btnModTipo"
        Me.btnModTipo.Size = New System.Drawing.Size(122, 65)
        Me.btnModTipo.TabIndex = 39
        Me.btnModTipo.UseVisualStyleBackColor = False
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
        Me.btnDuplicado.Location = New System.Drawing.Point(379, 208)
        Me.btnDuplicado.Name = "btnDuplicado"
        Me.btnDuplicado.Size = New System.Drawing.Size(122, 65)
        Me.btnDuplicado.TabIndex = 38
        Me.btnDuplicado.UseVisualStyleBackColor = False
        '
        'btnFirma
        '
        Me.btnFirma.BackColor = System.Drawing.SystemColors.Control
        Me.btnFirma.BackgroundImage = CType(resources.GetObject("btnFirma.BackgroundImage"), System.Drawing.Image)
        Me.btnFirma.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFirma.FlatAppearance.BorderSize = 0
        Me.btnFirma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFirma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFirma.ForeColor = System.Drawing.Color.Black
        Me.btnFirma.Location = New System.Drawing.Point(379, 74)
        Me.btnFirma.Name = "btnFirma"
        Me.btnFirma.Size = New System.Drawing.Size(122, 65)
        Me.btnFirma.TabIndex = 37
        Me.btnFirma.UseVisualStyleBackColor = False
        '
        'btnVtasDom
        '
        Me.btnVtasDom.BackColor = System.Drawing.SystemColors.Control
        Me.btnVtasDom.BackgroundImage = CType(resources.GetObject("btnVtasDom.BackgroundImage"), System.Drawing.Image)
        Me.btnVtasDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVtasDom.FlatAppearance.BorderSize = 0
        Me.btnVtasDom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVtasDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVtasDom.Location = New System.Drawing.Point(7, 141)
        Me.btnVtasDom.Name = "btnVtasDom"
        Me.btnVtasDom.Size = New System.Drawing.Size(122, 65)
        Me.btnVtasDom.TabIndex = 36
        Me.btnVtasDom.UseVisualStyleBackColor = False
        '
        'btnMemo
        '
        Me.btnMemo.BackColor = System.Drawing.SystemColors.Control
        Me.btnMemo.BackgroundImage = CType(resources.GetObject("btnMemo.BackgroundImage"), System.Drawing.Image)
        Me.btnMemo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMemo.FlatAppearance.BorderSize = 0
        Me.btnMemo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMemo.ForeColor = System.Drawing.Color.White
        Me.btnMemo.Location = New System.Drawing.Point(7, 208)
        Me.btnMemo.Name = "btnMemo"
        Me.btnMemo.Size = New System.Drawing.Size(122, 65)
        Me.btnMemo.TabIndex = 35
        Me.btnMemo.UseVisualStyleBackColor = False
        '
        'btnImpConsolidado
        '
        Me.btnImpConsolidado.BackColor = System.Drawing.SystemColors.Control
        Me.btnImpConsolidado.BackgroundImage = CType(resources.GetObject("btnImpConsolidado.BackgroundImage"), System.Drawing.Image)
        Me.btnImpConsolidado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpConsolidado.FlatAppearance.BorderSize = 0
        Me.btnImpConsolidado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpConsolidado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpConsolidado.ForeColor = System.Drawing.Color.White
        Me.btnImpConsolidado.Location = New System.Drawing.Point(255, 208)
        Me.btnImpConsolidado.Name = "btnImpConsolidado"
        Me.btnImpConsolidado.Size = New System.Drawing.Size(122, 65)
        Me.btnImpConsolidado.TabIndex = 34
        Me.btnImpConsolidado.UseVisualStyleBackColor = False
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
        Me.btnCredito.Location = New System.Drawing.Point(255, 141)
        Me.btnCredito.Name = "btnCredito"
        Me.btnCredito.Size = New System.Drawing.Size(122, 65)
        Me.btnCredito.TabIndex = 33
        Me.btnCredito.UseVisualStyleBackColor = False
        '
        'btnSku
        '
        Me.btnSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnSku.BackgroundImage = CType(resources.GetObject("btnSku.BackgroundImage"), System.Drawing.Image)
        Me.btnSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSku.FlatAppearance.BorderSize = 0
        Me.btnSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSku.ForeColor = System.Drawing.Color.White
        Me.btnSku.Location = New System.Drawing.Point(255, 7)
        Me.btnSku.Name = "btnSku"
        Me.btnSku.Size = New System.Drawing.Size(122, 65)
        Me.btnSku.TabIndex = 32
        Me.btnSku.UseVisualStyleBackColor = False
        '
        'btnUpc
        '
        Me.btnUpc.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpc.BackgroundImage = CType(resources.GetObject("btnUpc.BackgroundImage"), System.Drawing.Image)
        Me.btnUpc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUpc.FlatAppearance.BorderSize = 0
        Me.btnUpc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpc.ForeColor = System.Drawing.Color.White
        Me.btnUpc.Location = New System.Drawing.Point(131, 7)
        Me.btnUpc.Name = "btnUpc"
        Me.btnUpc.Size = New System.Drawing.Size(122, 65)
        Me.btnUpc.TabIndex = 31
        Me.btnUpc.UseVisualStyleBackColor = False
        '
        'btnPre
        '
        Me.btnPre.BackColor = System.Drawing.SystemColors.Control
        Me.btnPre.BackgroundImage = CType(resources.GetObject("btnPre.BackgroundImage"), System.Drawing.Image)
        Me.btnPre.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPre.FlatAppearance.BorderSize = 0
        Me.btnPre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPre.ForeColor = System.Drawing.Color.White
        Me.btnPre.Location = New System.Drawing.Point(7, 7)
        Me.btnPre.Name = "btnPre"
        Me.btnPre.Size = New System.Drawing.Size(122, 65)
        Me.btnPre.TabIndex = 30
        Me.btnPre.UseVisualStyleBackColor = False
        '
        'btnModPer
        '
        Me.btnModPer.BackColor = System.Drawing.SystemColors.Control
        Me.btnModPer.BackgroundImage = CType(resources.GetObject("btnModPer.BackgroundImage"), System.Drawing.Image)
        Me.btnModPer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnModPer.FlatAppearance.BorderSize = 0
        Me.btnModPer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModPer.ForeColor = System.Drawing.Color.Black
        Me.btnModPer.Location = New System.Drawing.Point(131, 74)
        Me.btnModPer.Name = "btnModPer"
        Me.btnModPer.Size = New System.Drawing.Size(122, 65)
        Me.btnModPer.TabIndex = 29
        Me.btnModPer.UseVisualStyleBackColor = False
        '
        'btnModNot
        '
        Me.btnModNot.BackColor = System.Drawing.SystemColors.Control
        Me.btnModNot.BackgroundImage = CType(resources.GetObject("btnModNot.BackgroundImage"), System.Drawing.Image)
        Me.btnModNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnModNot.FlatAppearance.BorderSize = 0
        Me.btnModNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModNot.ForeColor = System.Drawing.Color.White
        Me.btnModNot.Location = New System.Drawing.Point(7, 74)
        Me.btnModNot.Name = "btnModNot"
        Me.btnModNot.Size = New System.Drawing.Size(122, 65)
        Me.btnModNot.TabIndex = 28
        Me.btnModNot.UseVisualStyleBackColor = False
        '
        'btnSepNot
        '
        Me.btnSepNot.BackColor = System.Drawing.SystemColors.Control
        Me.btnSepNot.BackgroundImage = CType(resources.GetObject("btnSepNot.BackgroundImage"), System.Drawing.Image)
        Me.btnSepNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSepNot.FlatAppearance.BorderSize = 0
        Me.btnSepNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSepNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSepNot.ForeColor = System.Drawing.Color.White
        Me.btnSepNot.Location = New System.Drawing.Point(255, 74)
        Me.btnSepNot.Name = "btnSepNot"
        Me.btnSepNot.Size = New System.Drawing.Size(122, 65)
        Me.btnSepNot.TabIndex = 26
        Me.btnSepNot.UseVisualStyleBackColor = False
        '
        'btnDlls
        '
        Me.btnDlls.BackColor = System.Drawing.SystemColors.Control
        Me.btnDlls.BackgroundImage = CType(resources.GetObject("btnDlls.BackgroundImage"), System.Drawing.Image)
        Me.btnDlls.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDlls.FlatAppearance.BorderSize = 0
        Me.btnDlls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDlls.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDlls.ForeColor = System.Drawing.Color.White
        Me.btnDlls.Location = New System.Drawing.Point(131, 141)
        Me.btnDlls.Name = "btnDlls"
        Me.btnDlls.Size = New System.Drawing.Size(122, 65)
        Me.btnDlls.TabIndex = 25
        Me.btnDlls.UseVisualStyleBackColor = False
        '
        'btnAsiNom
        '
        Me.btnAsiNom.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsiNom.BackgroundImage = CType(resources.GetObject("btnAsiNom.BackgroundImage"), System.Drawing.Image)
        Me.btnAsiNom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsiNom.FlatAppearance.BorderSize = 0
        Me.btnAsiNom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsiNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsiNom.ForeColor = System.Drawing.Color.Black
        Me.btnAsiNom.Location = New System.Drawing.Point(379, 7)
        Me.btnAsiNom.Name = "btnAsiNom"
        Me.btnAsiNom.Size = New System.Drawing.Size(122, 65)
        Me.btnAsiNom.TabIndex = 24
        Me.btnAsiNom.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(379, 414)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(122, 65)
        Me.btnSalir.TabIndex = 18
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 659)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'frmPdv_MasOpcOrd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 686)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPdv_MasOpcOrd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Mas opciones ordenar personalizado"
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPinPad As System.Windows.Forms.Button
    Friend WithEvents btnImp2V As System.Windows.Forms.Button
    Friend WithEvents btnExiUpcSku As System.Windows.Forms.Button
    Friend WithEvents btnTabPre As System.Windows.Forms.Button
    Friend WithEvents btnAsiRep As System.Windows.Forms.Button
    Friend WithEvents btnAsigPro As System.Windows.Forms.Button
    Friend WithEvents btnBasculaManual As System.Windows.Forms.Button
    Friend WithEvents btnCancCta As System.Windows.Forms.Button
    Friend WithEvents btnModTipo As System.Windows.Forms.Button
    Friend WithEvents btnDuplicado As System.Windows.Forms.Button
    Friend WithEvents btnFirma As System.Windows.Forms.Button
    Friend WithEvents btnVtasDom As System.Windows.Forms.Button
    Friend WithEvents btnMemo As System.Windows.Forms.Button
    Friend WithEvents btnImpConsolidado As System.Windows.Forms.Button
    Friend WithEvents btnCredito As System.Windows.Forms.Button
    Friend WithEvents btnSku As System.Windows.Forms.Button
    Friend WithEvents btnUpc As System.Windows.Forms.Button
    Friend WithEvents btnPre As System.Windows.Forms.Button
    Friend WithEvents btnModPer As System.Windows.Forms.Button
    Friend WithEvents btnModNot As System.Windows.Forms.Button
    Friend WithEvents btnSepNot As System.Windows.Forms.Button
    Friend WithEvents btnDlls As System.Windows.Forms.Button
    Friend WithEvents btnAsiNom As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnGerente As System.Windows.Forms.Button
    Friend WithEvents btnAltSku As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
