<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPos_AsignarCanc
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
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPos_AsignarCanc))
  Me.GroupBox1 = New System.Windows.Forms.GroupBox
  Me.btnSalir = New System.Windows.Forms.Button
  Me.btnAbi = New System.Windows.Forms.Button
  Me.btnCob = New System.Windows.Forms.Button
  Me.PicLogo = New System.Windows.Forms.PictureBox
  Me.GroupBox1.SuspendLayout()
  CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.SuspendLayout()
  '
  'GroupBox1
  '
  Me.GroupBox1.Controls.Add(Me.btnSalir)
  Me.GroupBox1.Controls.Add(Me.btnAbi)
  Me.GroupBox1.Controls.Add(Me.btnCob)
  Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
  Me.GroupBox1.Name = "GroupBox1"
  Me.GroupBox1.Size = New System.Drawing.Size(291, 194)
  Me.GroupBox1.TabIndex = 107
  Me.GroupBox1.TabStop = False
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
  Me.btnSalir.Location = New System.Drawing.Point(157, 111)
  Me.btnSalir.Name = "btnSalir"
  Me.btnSalir.Size = New System.Drawing.Size(120, 65)
  Me.btnSalir.TabIndex = 109
  Me.btnSalir.Text = "Salir"
  Me.btnSalir.UseVisualStyleBackColor = False
  '
  'btnAbi
  '
  Me.btnAbi.BackColor = System.Drawing.SystemColors.Control
  Me.btnAbi.BackgroundImage = CType(resources.GetObject("btnAbi.BackgroundImage"), System.Drawing.Image)
  Me.btnAbi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.btnAbi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
  Me.btnAbi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.btnAbi.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
  Me.btnAbi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
  Me.btnAbi.Location = New System.Drawing.Point(17, 19)
  Me.btnAbi.Name = "btnAbi"
  Me.btnAbi.Size = New System.Drawing.Size(120, 65)
  Me.btnAbi.TabIndex = 101
  Me.btnAbi.Text = "17. Cancelaciones"
  Me.btnAbi.UseVisualStyleBackColor = False
  '
  'btnCob
  '
  Me.btnCob.BackColor = System.Drawing.SystemColors.Control
  Me.btnCob.BackgroundImage = CType(resources.GetObject("btnCob.BackgroundImage"), System.Drawing.Image)
  Me.btnCob.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.btnCob.FlatStyle = System.Windows.Forms.FlatStyle.Popup
  Me.btnCob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.btnCob.ForeColor = System.Drawing.Color.Black
  Me.btnCob.ImageAlign = System.Drawing.ContentAlignment.TopCenter
  Me.btnCob.Location = New System.Drawing.Point(157, 19)
  Me.btnCob.Name = "btnCob"
  Me.btnCob.Size = New System.Drawing.Size(120, 65)
  Me.btnCob.TabIndex = 104
  Me.btnCob.Text = "17. Corte por gerente"
  Me.btnCob.UseVisualStyleBackColor = False
  '
  'PicLogo
  '
  Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
  Me.PicLogo.Location = New System.Drawing.Point(12, 212)
  Me.PicLogo.Name = "PicLogo"
  Me.PicLogo.Size = New System.Drawing.Size(52, 22)
  Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
  Me.PicLogo.TabIndex = 113
  Me.PicLogo.TabStop = False
  '
  'FrmPos_AsignarCanc
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.ClientSize = New System.Drawing.Size(314, 245)
  Me.ControlBox = False
  Me.Controls.Add(Me.PicLogo)
  Me.Controls.Add(Me.GroupBox1)
  Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
  Me.Name = "FrmPos_AsignarCanc"
  Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
  Me.GroupBox1.ResumeLayout(False)
  CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
  Me.ResumeLayout(False)

 End Sub
 Friend WithEvents btnAbi As System.Windows.Forms.Button
 Friend WithEvents btnCob As System.Windows.Forms.Button
 Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
 Friend WithEvents btnSalir As System.Windows.Forms.Button
 Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

End Class
