<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_AsignarEst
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AsignarEst))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnGraVtaMes = New System.Windows.Forms.Button
        Me.btnGraVtaSem = New System.Windows.Forms.Button
        Me.btnRepEje = New System.Windows.Forms.Button
        Me.btn30 = New System.Windows.Forms.Button
        Me.btnCompVta = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGraVtaMes)
        Me.GroupBox1.Controls.Add(Me.btnGraVtaSem)
        Me.GroupBox1.Controls.Add(Me.btnRepEje)
        Me.GroupBox1.Controls.Add(Me.btn30)
        Me.GroupBox1.Controls.Add(Me.btnCompVta)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(399, 192)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'btnGraVtaMes
        '
        Me.btnGraVtaMes.BackgroundImage = CType(resources.GetObject("btnGraVtaMes.BackgroundImage"), System.Drawing.Image)
        Me.btnGraVtaMes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGraVtaMes.Location = New System.Drawing.Point(141, 100)
        Me.btnGraVtaMes.Name = "btnGraVtaMes"
        Me.btnGraVtaMes.Size = New System.Drawing.Size(120, 80)
        Me.btnGraVtaMes.TabIndex = 154
        Me.btnGraVtaMes.Text = "30   Gráfica ventas mensual"
        '
        'btnGraVtaSem
        '
        Me.btnGraVtaSem.BackgroundImage = CType(resources.GetObject("btnGraVtaSem.BackgroundImage"), System.Drawing.Image)
        Me.btnGraVtaSem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGraVtaSem.Location = New System.Drawing.Point(15, 100)
        Me.btnGraVtaSem.Name = "btnGraVtaSem"
        Me.btnGraVtaSem.Size = New System.Drawing.Size(120, 80)
        Me.btnGraVtaSem.TabIndex = 153
        Me.btnGraVtaSem.Text = "30   Gráfica ventas semanal"
        '
        'btnRepEje
        '
        Me.btnRepEje.BackgroundImage = CType(resources.GetObject("btnRepEje.BackgroundImage"), System.Drawing.Image)
        Me.btnRepEje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRepEje.FlatAppearance.BorderSize = 0
        Me.btnRepEje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRepEje.Location = New System.Drawing.Point(267, 14)
        Me.btnRepEje.Name = "btnRepEje"
        Me.btnRepEje.Size = New System.Drawing.Size(120, 80)
        Me.btnRepEje.TabIndex = 152
        Me.btnRepEje.Text = "30   Reporte ejecutivo"
        '
        'btn30
        '
        Me.btn30.BackgroundImage = CType(resources.GetObject("btn30.BackgroundImage"), System.Drawing.Image)
        Me.btn30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn30.FlatAppearance.BorderSize = 0
        Me.btn30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn30.Location = New System.Drawing.Point(15, 14)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(120, 80)
        Me.btn30.TabIndex = 150
        Me.btn30.Text = "30   Estadística de Ventas"
        '
        'btnCompVta
        '
        Me.btnCompVta.BackgroundImage = CType(resources.GetObject("btnCompVta.BackgroundImage"), System.Drawing.Image)
        Me.btnCompVta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCompVta.FlatAppearance.BorderSize = 0
        Me.btnCompVta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompVta.Location = New System.Drawing.Point(141, 14)
        Me.btnCompVta.Name = "btnCompVta"
        Me.btnCompVta.Size = New System.Drawing.Size(120, 80)
        Me.btnCompVta.TabIndex = 145
        Me.btnCompVta.Text = "30  Comparativo de ventas"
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
        Me.btnSalir.Location = New System.Drawing.Point(267, 100)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 80)
        Me.btnSalir.TabIndex = 109
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(127, 221)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 220)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_AsignarEst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_AsignarEst"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnCompVta As System.Windows.Forms.Button
    Friend WithEvents btn30 As System.Windows.Forms.Button
    Friend WithEvents btnRepEje As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnGraVtaSem As System.Windows.Forms.Button
    Friend WithEvents btnGraVtaMes As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
