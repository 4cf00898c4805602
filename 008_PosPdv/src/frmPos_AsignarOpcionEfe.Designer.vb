<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_AsignarOpcionEfe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarOpcionEfe))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnTod = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnEfe = New System.Windows.Forms.Button()
        Me.btnEntSal = New System.Windows.Forms.Button()
        Me.btnSal = New System.Windows.Forms.Button()
        Me.btnEnt = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTod)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Controls.Add(Me.btnEfe)
        Me.GroupBox1.Controls.Add(Me.btnEntSal)
        Me.GroupBox1.Controls.Add(Me.btnSal)
        Me.GroupBox1.Controls.Add(Me.btnEnt)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(447, 185)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'btnTod
        '
        Me.btnTod.BackColor = System.Drawing.SystemColors.Control
        Me.btnTod.BackgroundImage = CType(resources.GetObject("btnTod.BackgroundImage"), System.Drawing.Image)
        Me.btnTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTod.FlatAppearance.BorderSize = 0
        Me.btnTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTod.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTod.ForeColor = System.Drawing.Color.White
        Me.btnTod.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTod.Location = New System.Drawing.Point(162, 99)
        Me.btnTod.Name = "btnTod"
        Me.btnTod.Size = New System.Drawing.Size(110, 65)
        Me.btnTod.TabIndex = 106
        Me.btnTod.UseVisualStyleBackColor = False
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
        Me.btnSalir.Location = New System.Drawing.Point(310, 99)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(110, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnEfe
        '
        Me.btnEfe.BackColor = System.Drawing.SystemColors.Control
        Me.btnEfe.BackgroundImage = CType(resources.GetObject("btnEfe.BackgroundImage"), System.Drawing.Image)
        Me.btnEfe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEfe.FlatAppearance.BorderSize = 0
        Me.btnEfe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEfe.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEfe.ForeColor = System.Drawing.Color.White
        Me.btnEfe.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEfe.Location = New System.Drawing.Point(15, 99)
        Me.btnEfe.Name = "btnEfe"
        Me.btnEfe.Size = New System.Drawing.Size(110, 65)
        Me.btnEfe.TabIndex = 105
        Me.btnEfe.UseVisualStyleBackColor = False
        '
        'btnEntSal
        '
        Me.btnEntSal.BackColor = System.Drawing.SystemColors.Control
        Me.btnEntSal.BackgroundImage = CType(resources.GetObject("btnEntSal.BackgroundImage"), System.Drawing.Image)
        Me.btnEntSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEntSal.FlatAppearance.BorderSize = 0
        Me.btnEntSal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEntSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEntSal.ForeColor = System.Drawing.Color.White
        Me.btnEntSal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEntSal.Location = New System.Drawing.Point(310, 19)
        Me.btnEntSal.Name = "btnEntSal"
        Me.btnEntSal.Size = New System.Drawing.Size(110, 65)
        Me.btnEntSal.TabIndex = 99
        Me.btnEntSal.UseVisualStyleBackColor = False
        '
        'btnSal
        '
        Me.btnSal.BackColor = System.Drawing.SystemColors.Control
        Me.btnSal.BackgroundImage = CType(resources.GetObject("btnSal.BackgroundImage"), System.Drawing.Image)
        Me.btnSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSal.FlatAppearance.BorderSize = 0
        Me.btnSal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSal.ForeColor = System.Drawing.Color.White
        Me.btnSal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSal.Location = New System.Drawing.Point(15, 19)
        Me.btnSal.Name = "btnSal"
        Me.btnSal.Size = New System.Drawing.Size(110, 65)
        Me.btnSal.TabIndex = 101
        Me.btnSal.UseVisualStyleBackColor = False
        '
        'btnEnt
        '
        Me.btnEnt.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnt.BackgroundImage = CType(resources.GetObject("btnEnt.BackgroundImage"), System.Drawing.Image)
        Me.btnEnt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnt.FlatAppearance.BorderSize = 0
        Me.btnEnt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnt.ForeColor = System.Drawing.Color.White
        Me.btnEnt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEnt.Location = New System.Drawing.Point(162, 19)
        Me.btnEnt.Name = "btnEnt"
        Me.btnEnt.Size = New System.Drawing.Size(110, 65)
        Me.btnEnt.TabIndex = 104
        Me.btnEnt.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(153, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(157, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 110
        Me.PictureBox1.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(128, 286)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(26, 285)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarOpcionEfe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 319)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_AsignarOpcionEfe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEntSal As System.Windows.Forms.Button
    Friend WithEvents btnSal As System.Windows.Forms.Button
    Friend WithEvents btnEnt As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnEfe As System.Windows.Forms.Button
    Friend WithEvents btnTod As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
