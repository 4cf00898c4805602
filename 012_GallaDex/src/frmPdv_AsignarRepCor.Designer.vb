<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AsignarRepCor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AsignarRepCor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkDes = New System.Windows.Forms.CheckBox()
        Me.btnPag = New System.Windows.Forms.Button()
        Me.btnCor = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDes)
        Me.GroupBox1.Controls.Add(Me.btnPag)
        Me.GroupBox1.Controls.Add(Me.btnCor)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 185)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'chkDes
        '
        Me.chkDes.AutoSize = True
        Me.chkDes.Location = New System.Drawing.Point(24, 90)
        Me.chkDes.Name = "chkDes"
        Me.chkDes.Size = New System.Drawing.Size(102, 17)
        Me.chkDes.TabIndex = 155
        Me.chkDes.Text = "Con descripción"
        Me.chkDes.UseVisualStyleBackColor = True
        '
        'btnPag
        '
        Me.btnPag.BackgroundImage = CType(resources.GetObject("btnPag.BackgroundImage"), System.Drawing.Image)
        Me.btnPag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPag.ForeColor = System.Drawing.Color.White
        Me.btnPag.Location = New System.Drawing.Point(155, 19)
        Me.btnPag.Name = "btnPag"
        Me.btnPag.Size = New System.Drawing.Size(120, 65)
        Me.btnPag.TabIndex = 154
        Me.btnPag.Text = "47  Pagos cancelados"
        '
        'btnCor
        '
        Me.btnCor.BackgroundImage = CType(resources.GetObject("btnCor.BackgroundImage"), System.Drawing.Image)
        Me.btnCor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCor.ForeColor = System.Drawing.Color.White
        Me.btnCor.Location = New System.Drawing.Point(15, 19)
        Me.btnCor.Name = "btnCor"
        Me.btnCor.Size = New System.Drawing.Size(120, 65)
        Me.btnCor.TabIndex = 153
        Me.btnCor.Text = "47  Correcciones de Plus"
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
        Me.btnSalir.Location = New System.Drawing.Point(155, 100)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 229)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'frmPdv_AsignarRepCor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 263)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPdv_AsignarRepCor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnCor As System.Windows.Forms.Button
    Friend WithEvents btnPag As System.Windows.Forms.Button
    Friend WithEvents chkDes As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
