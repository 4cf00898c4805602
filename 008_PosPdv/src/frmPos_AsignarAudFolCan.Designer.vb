<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_AsignarAudFolCan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarAudFolCan))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCtaCob = New System.Windows.Forms.Button
        Me.btnAudTie = New System.Windows.Forms.Button
        Me.btnFolModif = New System.Windows.Forms.Button
        Me.btnAudCta = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnFolCan = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCtaCob)
        Me.GroupBox1.Controls.Add(Me.btnAudTie)
        Me.GroupBox1.Controls.Add(Me.btnFolModif)
        Me.GroupBox1.Controls.Add(Me.btnAudCta)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Controls.Add(Me.btnFolCan)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(402, 180)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'btnCtaCob
        '
        Me.btnCtaCob.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtaCob.BackgroundImage = CType(resources.GetObject("btnCtaCob.BackgroundImage"), System.Drawing.Image)
        Me.btnCtaCob.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCtaCob.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCtaCob.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCtaCob.ForeColor = System.Drawing.Color.White
        Me.btnCtaCob.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCtaCob.Location = New System.Drawing.Point(141, 99)
        Me.btnCtaCob.Name = "btnCtaCob"
        Me.btnCtaCob.Size = New System.Drawing.Size(120, 65)
        Me.btnCtaCob.TabIndex = 113
        Me.btnCtaCob.Text = "Auditoría de Ctas y Cob"
        Me.btnCtaCob.UseVisualStyleBackColor = False
        '
        'btnAudTie
        '
        Me.btnAudTie.BackColor = System.Drawing.SystemColors.Control
        Me.btnAudTie.BackgroundImage = CType(resources.GetObject("btnAudTie.BackgroundImage"), System.Drawing.Image)
        Me.btnAudTie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAudTie.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAudTie.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAudTie.ForeColor = System.Drawing.Color.Black
        Me.btnAudTie.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAudTie.Location = New System.Drawing.Point(15, 99)
        Me.btnAudTie.Name = "btnAudTie"
        Me.btnAudTie.Size = New System.Drawing.Size(120, 65)
        Me.btnAudTie.TabIndex = 112
        Me.btnAudTie.Text = "Auditoría de tiempos"
        Me.btnAudTie.UseVisualStyleBackColor = False
        '
        'btnFolModif
        '
        Me.btnFolModif.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolModif.BackgroundImage = CType(resources.GetObject("btnFolModif.BackgroundImage"), System.Drawing.Image)
        Me.btnFolModif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolModif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolModif.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolModif.ForeColor = System.Drawing.Color.White
        Me.btnFolModif.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolModif.Location = New System.Drawing.Point(267, 19)
        Me.btnFolModif.Name = "btnFolModif"
        Me.btnFolModif.Size = New System.Drawing.Size(120, 65)
        Me.btnFolModif.TabIndex = 111
        Me.btnFolModif.UseVisualStyleBackColor = False
        '
        'btnAudCta
        '
        Me.btnAudCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnAudCta.BackgroundImage = CType(resources.GetObject("btnAudCta.BackgroundImage"), System.Drawing.Image)
        Me.btnAudCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAudCta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAudCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAudCta.ForeColor = System.Drawing.Color.White
        Me.btnAudCta.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAudCta.Location = New System.Drawing.Point(15, 19)
        Me.btnAudCta.Name = "btnAudCta"
        Me.btnAudCta.Size = New System.Drawing.Size(120, 65)
        Me.btnAudCta.TabIndex = 101
        Me.btnAudCta.UseVisualStyleBackColor = False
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
        Me.btnSalir.Location = New System.Drawing.Point(267, 99)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnFolCan
        '
        Me.btnFolCan.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolCan.BackgroundImage = CType(resources.GetObject("btnFolCan.BackgroundImage"), System.Drawing.Image)
        Me.btnFolCan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolCan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolCan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolCan.ForeColor = System.Drawing.Color.White
        Me.btnFolCan.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolCan.Location = New System.Drawing.Point(141, 19)
        Me.btnFolCan.Name = "btnFolCan"
        Me.btnFolCan.Size = New System.Drawing.Size(120, 65)
        Me.btnFolCan.TabIndex = 104
        Me.btnFolCan.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(152, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 110
        Me.PictureBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(26, 267)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarAudFolCan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_AsignarAudFolCan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAudCta As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnFolCan As System.Windows.Forms.Button
    Friend WithEvents btnFolModif As System.Windows.Forms.Button
    Friend WithEvents btnAudTie As System.Windows.Forms.Button
    Friend WithEvents btnCtaCob As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
