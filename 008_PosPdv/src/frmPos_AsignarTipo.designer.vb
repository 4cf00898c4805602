<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_AsignarTipo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarTipo))
        Me.btnCom = New System.Windows.Forms.Button
        Me.btnLle = New System.Windows.Forms.Button
        Me.btnDom = New System.Windows.Forms.Button
        Me.btnAut = New System.Windows.Forms.Button
        Me.btnMos = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDidiFood = New System.Windows.Forms.Button
        Me.btnRappi = New System.Windows.Forms.Button
        Me.btnSinDelantal = New System.Windows.Forms.Button
        Me.btnUberEat = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnSalir = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnLle.Location = New System.Drawing.Point(165, 19)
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
        Me.btnDom.Location = New System.Drawing.Point(315, 19)
        Me.btnDom.Name = "btnDom"
        Me.btnDom.Size = New System.Drawing.Size(120, 65)
        Me.btnDom.TabIndex = 102
        Me.btnDom.UseVisualStyleBackColor = False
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
        Me.btnAut.Location = New System.Drawing.Point(165, 110)
        Me.btnAut.Name = "btnAut"
        Me.btnAut.Size = New System.Drawing.Size(120, 65)
        Me.btnAut.TabIndex = 103
        Me.btnAut.UseVisualStyleBackColor = False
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
        Me.btnMos.Location = New System.Drawing.Point(16, 110)
        Me.btnMos.Name = "btnMos"
        Me.btnMos.Size = New System.Drawing.Size(120, 65)
        Me.btnMos.TabIndex = 104
        Me.btnMos.UseVisualStyleBackColor = False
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
        Me.GroupBox1.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 288)
        Me.GroupBox1.TabIndex = 107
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
        Me.btnDidiFood.Location = New System.Drawing.Point(315, 201)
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
        Me.btnRappi.Location = New System.Drawing.Point(165, 201)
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
        Me.btnSinDelantal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSinDelantal.Location = New System.Drawing.Point(15, 201)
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
        Me.btnUberEat.Location = New System.Drawing.Point(315, 110)
        Me.btnUberEat.Name = "btnUberEat"
        Me.btnUberEat.Size = New System.Drawing.Size(120, 65)
        Me.btnUberEat.TabIndex = 110
        Me.btnUberEat.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(136, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(155, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 108
        Me.PictureBox1.TabStop = False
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
        Me.btnSalir.Location = New System.Drawing.Point(326, 372)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(127, 416)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 29)
        Me.Label1.TabIndex = 134
        Me.Label1.Text = "Asignar tipo de venta"
        Me.Label1.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(26, 415)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 135
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarTipo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_AsignarTipo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCom As System.Windows.Forms.Button
    Friend WithEvents btnLle As System.Windows.Forms.Button
    Friend WithEvents btnDom As System.Windows.Forms.Button
    Friend WithEvents btnAut As System.Windows.Forms.Button
    Friend WithEvents btnMos As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnUberEat As System.Windows.Forms.Button
    Friend WithEvents btnDidiFood As System.Windows.Forms.Button
    Friend WithEvents btnRappi As System.Windows.Forms.Button
    Friend WithEvents btnSinDelantal As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
