<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AdmMesas2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AdmMesas2))
        Me.lstMesas = New System.Windows.Forms.ListBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnSec1 = New System.Windows.Forms.Button
        Me.btnSec2 = New System.Windows.Forms.Button
        Me.btnSec3 = New System.Windows.Forms.Button
        Me.btnSec4 = New System.Windows.Forms.Button
        Me.btnSec5 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkBorrar = New System.Windows.Forms.CheckBox
        Me.btnLle = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstMesas
        '
        Me.lstMesas.Font = New System.Drawing.Font("Consolas", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMesas.FormattingEnabled = True
        Me.lstMesas.ItemHeight = 22
        Me.lstMesas.Location = New System.Drawing.Point(12, 34)
        Me.lstMesas.Name = "lstMesas"
        Me.lstMesas.Size = New System.Drawing.Size(55, 642)
        Me.lstMesas.TabIndex = 2
        Me.lstMesas.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(73, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(931, 664)
        Me.PictureBox1.TabIndex = 3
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
        Me.btnSalir.Location = New System.Drawing.Point(884, 685)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 99
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnSec1
        '
        Me.btnSec1.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec1.BackgroundImage = CType(resources.GetObject("btnSec1.BackgroundImage"), System.Drawing.Image)
        Me.btnSec1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSec1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec1.ForeColor = System.Drawing.Color.White
        Me.btnSec1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec1.Location = New System.Drawing.Point(129, 685)
        Me.btnSec1.Name = "btnSec1"
        Me.btnSec1.Size = New System.Drawing.Size(120, 65)
        Me.btnSec1.TabIndex = 100
        Me.btnSec1.Text = "Sección 1"
        Me.btnSec1.UseVisualStyleBackColor = False
        '
        'btnSec2
        '
        Me.btnSec2.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec2.BackgroundImage = CType(resources.GetObject("btnSec2.BackgroundImage"), System.Drawing.Image)
        Me.btnSec2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSec2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec2.ForeColor = System.Drawing.Color.White
        Me.btnSec2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec2.Location = New System.Drawing.Point(255, 685)
        Me.btnSec2.Name = "btnSec2"
        Me.btnSec2.Size = New System.Drawing.Size(120, 65)
        Me.btnSec2.TabIndex = 102
        Me.btnSec2.Text = "Sección 2"
        Me.btnSec2.UseVisualStyleBackColor = False
        '
        'btnSec3
        '
        Me.btnSec3.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec3.BackgroundImage = CType(resources.GetObject("btnSec3.BackgroundImage"), System.Drawing.Image)
        Me.btnSec3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSec3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec3.ForeColor = System.Drawing.Color.White
        Me.btnSec3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec3.Location = New System.Drawing.Point(381, 685)
        Me.btnSec3.Name = "btnSec3"
        Me.btnSec3.Size = New System.Drawing.Size(120, 65)
        Me.btnSec3.TabIndex = 103
        Me.btnSec3.Text = "Sección 3"
        Me.btnSec3.UseVisualStyleBackColor = False
        '
        'btnSec4
        '
        Me.btnSec4.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec4.BackgroundImage = CType(resources.GetObject("btnSec4.BackgroundImage"), System.Drawing.Image)
        Me.btnSec4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSec4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec4.ForeColor = System.Drawing.Color.White
        Me.btnSec4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec4.Location = New System.Drawing.Point(507, 685)
        Me.btnSec4.Name = "btnSec4"
        Me.btnSec4.Size = New System.Drawing.Size(120, 65)
        Me.btnSec4.TabIndex = 104
        Me.btnSec4.Text = "Sección 4"
        Me.btnSec4.UseVisualStyleBackColor = False
        '
        'btnSec5
        '
        Me.btnSec5.BackColor = System.Drawing.SystemColors.Control
        Me.btnSec5.BackgroundImage = CType(resources.GetObject("btnSec5.BackgroundImage"), System.Drawing.Image)
        Me.btnSec5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSec5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSec5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSec5.ForeColor = System.Drawing.Color.White
        Me.btnSec5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSec5.Location = New System.Drawing.Point(633, 685)
        Me.btnSec5.Name = "btnSec5"
        Me.btnSec5.Size = New System.Drawing.Size(120, 65)
        Me.btnSec5.TabIndex = 105
        Me.btnSec5.Text = "Sección 5"
        Me.btnSec5.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 18)
        Me.Label1.TabIndex = 112
        Me.Label1.Text = "Mesa"
        Me.Label1.Visible = False
        '
        'chkBorrar
        '
        Me.chkBorrar.AutoSize = True
        Me.chkBorrar.Location = New System.Drawing.Point(12, 682)
        Me.chkBorrar.Name = "chkBorrar"
        Me.chkBorrar.Size = New System.Drawing.Size(54, 17)
        Me.chkBorrar.TabIndex = 113
        Me.chkBorrar.Text = "Borrar"
        Me.chkBorrar.UseVisualStyleBackColor = True
        Me.chkBorrar.Visible = False
        '
        'btnLle
        '
        Me.btnLle.BackColor = System.Drawing.SystemColors.Control
        Me.btnLle.BackgroundImage = CType(resources.GetObject("btnLle.BackgroundImage"), System.Drawing.Image)
        Me.btnLle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLle.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLle.ForeColor = System.Drawing.Color.White
        Me.btnLle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLle.Location = New System.Drawing.Point(758, 685)
        Me.btnLle.Name = "btnLle"
        Me.btnLle.Size = New System.Drawing.Size(120, 65)
        Me.btnLle.TabIndex = 114
        Me.btnLle.UseVisualStyleBackColor = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 728)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 115
        Me.PicLogo.TabStop = False
        '
        'frmPdv_AdmMesas2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnLle)
        Me.Controls.Add(Me.chkBorrar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSec5)
        Me.Controls.Add(Me.btnSec4)
        Me.Controls.Add(Me.btnSec3)
        Me.Controls.Add(Me.btnSec2)
        Me.Controls.Add(Me.btnSec1)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lstMesas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AdmMesas2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstMesas As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnSec1 As System.Windows.Forms.Button
    Friend WithEvents btnSec2 As System.Windows.Forms.Button
    Friend WithEvents btnSec3 As System.Windows.Forms.Button
    Friend WithEvents btnSec4 As System.Windows.Forms.Button
    Friend WithEvents btnSec5 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkBorrar As System.Windows.Forms.CheckBox
    Friend WithEvents btnLle As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
