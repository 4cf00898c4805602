<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AsignarVtaDia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AsignarVtaDia))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSolCms = New System.Windows.Forms.CheckBox
        Me.btnAudCta = New System.Windows.Forms.Button
        Me.btnFolCan = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnSalir = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.chkEsp = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEsp)
        Me.GroupBox1.Controls.Add(Me.chkSolCms)
        Me.GroupBox1.Controls.Add(Me.btnAudCta)
        Me.GroupBox1.Controls.Add(Me.btnFolCan)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(334, 110)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'chkSolCms
        '
        Me.chkSolCms.AutoSize = True
        Me.chkSolCms.Location = New System.Drawing.Point(214, 87)
        Me.chkSolCms.Name = "chkSolCms"
        Me.chkSolCms.Size = New System.Drawing.Size(91, 17)
        Me.chkSolCms.TabIndex = 105
        Me.chkSolCms.Text = "Sólo comisión"
        Me.chkSolCms.UseVisualStyleBackColor = True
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
        'btnFolCan
        '
        Me.btnFolCan.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolCan.BackgroundImage = CType(resources.GetObject("btnFolCan.BackgroundImage"), System.Drawing.Image)
        Me.btnFolCan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolCan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolCan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolCan.ForeColor = System.Drawing.Color.White
        Me.btnFolCan.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFolCan.Location = New System.Drawing.Point(199, 19)
        Me.btnFolCan.Name = "btnFolCan"
        Me.btnFolCan.Size = New System.Drawing.Size(120, 65)
        Me.btnFolCan.TabIndex = 104
        Me.btnFolCan.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(119, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 110
        Me.PictureBox1.TabStop = False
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
        Me.btnSalir.Location = New System.Drawing.Point(210, 190)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(26, 233)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'chkEsp
        '
        Me.chkEsp.AutoSize = True
        Me.chkEsp.Location = New System.Drawing.Point(33, 87)
        Me.chkEsp.Name = "chkEsp"
        Me.chkEsp.Size = New System.Drawing.Size(66, 17)
        Me.chkEsp.TabIndex = 106
        Me.chkEsp.Text = "Especial"
        Me.chkEsp.UseVisualStyleBackColor = True
        '
        'frmPdv_AsignarVtaDia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 274)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPdv_AsignarVtaDia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAudCta As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnFolCan As System.Windows.Forms.Button
    Friend WithEvents chkSolCms As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkEsp As System.Windows.Forms.CheckBox
End Class
