<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_TipoVenta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_TipoVenta))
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDidiFood = New System.Windows.Forms.Button()
        Me.btnRappi = New System.Windows.Forms.Button()
        Me.btnSinDelantal = New System.Windows.Forms.Button()
        Me.btnUberEat = New System.Windows.Forms.Button()
        Me.btnCom = New System.Windows.Forms.Button()
        Me.btnLle = New System.Windows.Forms.Button()
        Me.btnDom = New System.Windows.Forms.Button()
        Me.btnMos = New System.Windows.Forms.Button()
        Me.btnAut = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.cmbWebColor.TabIndex = 91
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
        Me.GroupBox4.Size = New System.Drawing.Size(281, 92)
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDidiFood)
        Me.GroupBox1.Controls.Add(Me.btnRappi)
        Me.GroupBox1.Controls.Add(Me.btnSinDelantal)
        Me.GroupBox1.Controls.Add(Me.btnUberEat)
        Me.GroupBox1.Controls.Add(Me.btnCom)
        Me.GroupBox1.Controls.Add(Me.btnLle)
        Me.GroupBox1.Controls.Add(Me.btnDom)
        Me.GroupBox1.Controls.Add(Me.btnMos)
        Me.GroupBox1.Controls.Add(Me.btnAut)
        Me.GroupBox1.Location = New System.Drawing.Point(38, 157)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(447, 277)
        Me.GroupBox1.TabIndex = 108
        Me.GroupBox1.TabStop = False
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
        Me.btnDidiFood.Location = New System.Drawing.Point(310, 192)
        Me.btnDidiFood.Name = "btnDidiFood"
        Me.btnDidiFood.Size = New System.Drawing.Size(120, 65)
        Me.btnDidiFood.TabIndex = 113
        Me.btnDidiFood.UseVisualStyleBackColor = False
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
        Me.btnRappi.Location = New System.Drawing.Point(162, 192)
        Me.btnRappi.Name = "btnRappi"
        Me.btnRappi.Size = New System.Drawing.Size(120, 65)
        Me.btnRappi.TabIndex = 112
        Me.btnRappi.UseVisualStyleBackColor = False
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
        Me.btnSinDelantal.Location = New System.Drawing.Point(15, 192)
        Me.btnSinDelantal.Name = "btnSinDelantal"
        Me.btnSinDelantal.Size = New System.Drawing.Size(120, 65)
        Me.btnSinDelantal.TabIndex = 111
        Me.btnSinDelantal.UseVisualStyleBackColor = False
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
        Me.btnUberEat.Location = New System.Drawing.Point(310, 105)
        Me.btnUberEat.Name = "btnUberEat"
        Me.btnUberEat.Size = New System.Drawing.Size(120, 65)
        Me.btnUberEat.TabIndex = 110
        Me.btnUberEat.UseVisualStyleBackColor = False
        '
        'btnCom
        '
        Me.btnCom.BackColor = System.Drawing.SystemColors.Control
        Me.btnCom.BackgroundImage = CType(resources.GetObject("btnCom.BackgroundImage"), System.Drawing.Image)
        Me.btnCom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCom.FlatAppearance.BorderSize = 0
        Me.btnCom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCom.ForeColor = System.Drawing.Color.White
        Me.btnCom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCom.Location = New System.Drawing.Point(15, 19)
        Me.btnCom.Name = "btnCom"
        Me.btnCom.Size = New System.Drawing.Size(120, 65)
        Me.btnCom.TabIndex = 99
        Me.btnCom.UseVisualStyleBackColor = False
        '
        'btnLle
        '
        Me.btnLle.BackColor = System.Drawing.SystemColors.Control
        Me.btnLle.BackgroundImage = CType(resources.GetObject("btnLle.BackgroundImage"), System.Drawing.Image)
        Me.btnLle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLle.FlatAppearance.BorderSize = 0
        Me.btnLle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLle.ForeColor = System.Drawing.Color.White
        Me.btnLle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLle.Location = New System.Drawing.Point(162, 19)
        Me.btnLle.Name = "btnLle"
        Me.btnLle.Size = New System.Drawing.Size(120, 65)
        Me.btnLle.TabIndex = 101
        Me.btnLle.UseVisualStyleBackColor = False
        '
        'btnDom
        '
        Me.btnDom.BackColor = System.Drawing.SystemColors.Control
        Me.btnDom.BackgroundImage = CType(resources.GetObject("btnDom.BackgroundImage"), System.Drawing.Image)
        Me.btnDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDom.FlatAppearance.BorderSize = 0
        Me.btnDom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDom.ForeColor = System.Drawing.Color.Black
        Me.btnDom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDom.Location = New System.Drawing.Point(310, 19)
        Me.btnDom.Name = "btnDom"
        Me.btnDom.Size = New System.Drawing.Size(120, 65)
        Me.btnDom.TabIndex = 102
        Me.btnDom.UseVisualStyleBackColor = False
        '
        'btnMos
        '
        Me.btnMos.BackColor = System.Drawing.SystemColors.Control
        Me.btnMos.BackgroundImage = CType(resources.GetObject("btnMos.BackgroundImage"), System.Drawing.Image)
        Me.btnMos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMos.FlatAppearance.BorderSize = 0
        Me.btnMos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMos.ForeColor = System.Drawing.Color.White
        Me.btnMos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMos.Location = New System.Drawing.Point(15, 105)
        Me.btnMos.Name = "btnMos"
        Me.btnMos.Size = New System.Drawing.Size(120, 65)
        Me.btnMos.TabIndex = 104
        Me.btnMos.UseVisualStyleBackColor = False
        '
        'btnAut
        '
        Me.btnAut.BackColor = System.Drawing.SystemColors.Control
        Me.btnAut.BackgroundImage = CType(resources.GetObject("btnAut.BackgroundImage"), System.Drawing.Image)
        Me.btnAut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAut.FlatAppearance.BorderSize = 0
        Me.btnAut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAut.ForeColor = System.Drawing.Color.White
        Me.btnAut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAut.Location = New System.Drawing.Point(162, 105)
        Me.btnAut.Name = "btnAut"
        Me.btnAut.Size = New System.Drawing.Size(120, 65)
        Me.btnAut.TabIndex = 103
        Me.btnAut.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 454)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'frmPdv_TipoVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 484)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_TipoVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Tipo de venta personalizado"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDidiFood As System.Windows.Forms.Button
    Friend WithEvents btnRappi As System.Windows.Forms.Button
    Friend WithEvents btnSinDelantal As System.Windows.Forms.Button
    Friend WithEvents btnUberEat As System.Windows.Forms.Button
    Friend WithEvents btnCom As System.Windows.Forms.Button
    Friend WithEvents btnLle As System.Windows.Forms.Button
    Friend WithEvents btnDom As System.Windows.Forms.Button
    Friend WithEvents btnMos As System.Windows.Forms.Button
    Friend WithEvents btnAut As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
