<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_AsignarOpcion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarOpcion))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnTod = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnAbi = New System.Windows.Forms.Button
        Me.btnCob = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTod)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Controls.Add(Me.btnAbi)
        Me.GroupBox1.Controls.Add(Me.btnCob)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 216)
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
        Me.btnTod.Location = New System.Drawing.Point(30, 122)
        Me.btnTod.Name = "btnTod"
        Me.btnTod.Size = New System.Drawing.Size(120, 65)
        Me.btnTod.TabIndex = 99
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
        Me.btnSalir.Location = New System.Drawing.Point(190, 122)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnAbi
        '
        Me.btnAbi.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbi.BackgroundImage = CType(resources.GetObject("btnAbi.BackgroundImage"), System.Drawing.Image)
        Me.btnAbi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbi.FlatAppearance.BorderSize = 0
        Me.btnAbi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbi.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbi.ForeColor = System.Drawing.Color.White
        Me.btnAbi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAbi.Location = New System.Drawing.Point(30, 34)
        Me.btnAbi.Name = "btnAbi"
        Me.btnAbi.Size = New System.Drawing.Size(120, 65)
        Me.btnAbi.TabIndex = 101
        Me.btnAbi.UseVisualStyleBackColor = False
        '
        'btnCob
        '
        Me.btnCob.BackColor = System.Drawing.SystemColors.Control
        Me.btnCob.BackgroundImage = CType(resources.GetObject("btnCob.BackgroundImage"), System.Drawing.Image)
        Me.btnCob.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCob.FlatAppearance.BorderSize = 0
        Me.btnCob.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCob.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCob.ForeColor = System.Drawing.Color.White
        Me.btnCob.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCob.Location = New System.Drawing.Point(190, 34)
        Me.btnCob.Name = "btnCob"
        Me.btnCob.Size = New System.Drawing.Size(120, 65)
        Me.btnCob.TabIndex = 104
        Me.btnCob.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(125, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 110
        Me.PictureBox1.TabStop = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(114, 312)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 312)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarOpcion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 345)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_AsignarOpcion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTod As System.Windows.Forms.Button
    Friend WithEvents btnAbi As System.Windows.Forms.Button
    Friend WithEvents btnCob As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
