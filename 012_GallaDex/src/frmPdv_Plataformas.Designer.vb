<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_Plataformas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_Plataformas))
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnAct2 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.chkA2 = New System.Windows.Forms.CheckBox()
        Me.chkA3 = New System.Windows.Forms.CheckBox()
        Me.chkA5 = New System.Windows.Forms.CheckBox()
        Me.chkA1 = New System.Windows.Forms.CheckBox()
        Me.chkA9 = New System.Windows.Forms.CheckBox()
        Me.chkA8 = New System.Windows.Forms.CheckBox()
        Me.chkA7 = New System.Windows.Forms.CheckBox()
        Me.chkA6 = New System.Windows.Forms.CheckBox()
        Me.chka4 = New System.Windows.Forms.CheckBox()
        Me.chkSel = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbOpc = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox12.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.Location = New System.Drawing.Point(107, 144)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(83, 37)
        Me.btnSalir.TabIndex = 149
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnAct2
        '
        Me.btnAct2.BackgroundImage = CType(resources.GetObject("btnAct2.BackgroundImage"), System.Drawing.Image)
        Me.btnAct2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAct2.ForeColor = System.Drawing.Color.White
        Me.btnAct2.Location = New System.Drawing.Point(10, 144)
        Me.btnAct2.Name = "btnAct2"
        Me.btnAct2.Size = New System.Drawing.Size(83, 37)
        Me.btnAct2.TabIndex = 148
        Me.btnAct2.Text = "Actualizar"
        Me.btnAct2.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.chkA2)
        Me.GroupBox12.Controls.Add(Me.chkA3)
        Me.GroupBox12.Controls.Add(Me.chkA5)
        Me.GroupBox12.Controls.Add(Me.chkA1)
        Me.GroupBox12.Controls.Add(Me.chkA9)
        Me.GroupBox12.Controls.Add(Me.chkA8)
        Me.GroupBox12.Controls.Add(Me.chkA7)
        Me.GroupBox12.Controls.Add(Me.chkA6)
        Me.GroupBox12.Controls.Add(Me.chka4)
        Me.GroupBox12.Location = New System.Drawing.Point(27, 10)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(141, 53)
        Me.GroupBox12.TabIndex = 145
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Plataformas"
        '
        'chkA2
        '
        Me.chkA2.AutoSize = True
        Me.chkA2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA2.Location = New System.Drawing.Point(18, 14)
        Me.chkA2.Name = "chkA2"
        Me.chkA2.Size = New System.Drawing.Size(17, 31)
        Me.chkA2.TabIndex = 98
        Me.chkA2.Text = "2"
        Me.chkA2.UseVisualStyleBackColor = True
        '
        'chkA3
        '
        Me.chkA3.AutoSize = True
        Me.chkA3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA3.Location = New System.Drawing.Point(34, 14)
        Me.chkA3.Name = "chkA3"
        Me.chkA3.Size = New System.Drawing.Size(17, 31)
        Me.chkA3.TabIndex = 97
        Me.chkA3.Text = "3"
        Me.chkA3.UseVisualStyleBackColor = True
        '
        'chkA5
        '
        Me.chkA5.AutoSize = True
        Me.chkA5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA5.Location = New System.Drawing.Point(64, 14)
        Me.chkA5.Name = "chkA5"
        Me.chkA5.Size = New System.Drawing.Size(17, 31)
        Me.chkA5.TabIndex = 96
        Me.chkA5.Text = "5"
        Me.chkA5.UseVisualStyleBackColor = True
        '
        'chkA1
        '
        Me.chkA1.AutoSize = True
        Me.chkA1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA1.Location = New System.Drawing.Point(3, 14)
        Me.chkA1.Name = "chkA1"
        Me.chkA1.Size = New System.Drawing.Size(17, 31)
        Me.chkA1.TabIndex = 95
        Me.chkA1.Text = "1"
        Me.chkA1.UseVisualStyleBackColor = True
        '
        'chkA9
        '
        Me.chkA9.AutoSize = True
        Me.chkA9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA9.Location = New System.Drawing.Point(122, 14)
        Me.chkA9.Name = "chkA9"
        Me.chkA9.Size = New System.Drawing.Size(17, 31)
        Me.chkA9.TabIndex = 8
        Me.chkA9.Text = "9"
        Me.chkA9.UseVisualStyleBackColor = True
        '
        'chkA8
        '
        Me.chkA8.AutoSize = True
        Me.chkA8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA8.Location = New System.Drawing.Point(108, 14)
        Me.chkA8.Name = "chkA8"
        Me.chkA8.Size = New System.Drawing.Size(17, 31)
        Me.chkA8.TabIndex = 7
        Me.chkA8.Text = "8"
        Me.chkA8.UseVisualStyleBackColor = True
        '
        'chkA7
        '
        Me.chkA7.AutoSize = True
        Me.chkA7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA7.Location = New System.Drawing.Point(94, 14)
        Me.chkA7.Name = "chkA7"
        Me.chkA7.Size = New System.Drawing.Size(17, 31)
        Me.chkA7.TabIndex = 6
        Me.chkA7.Text = "7"
        Me.chkA7.UseVisualStyleBackColor = True
        '
        'chkA6
        '
        Me.chkA6.AutoSize = True
        Me.chkA6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkA6.Location = New System.Drawing.Point(80, 14)
        Me.chkA6.Name = "chkA6"
        Me.chkA6.Size = New System.Drawing.Size(17, 31)
        Me.chkA6.TabIndex = 5
        Me.chkA6.Text = "6"
        Me.chkA6.UseVisualStyleBackColor = True
        '
        'chka4
        '
        Me.chka4.AutoSize = True
        Me.chka4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chka4.Location = New System.Drawing.Point(50, 14)
        Me.chka4.Name = "chka4"
        Me.chka4.Size = New System.Drawing.Size(17, 31)
        Me.chka4.TabIndex = 4
        Me.chka4.Text = "4"
        Me.chka4.UseVisualStyleBackColor = True
        '
        'chkSel
        '
        Me.chkSel.AutoSize = True
        Me.chkSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSel.Location = New System.Drawing.Point(47, 106)
        Me.chkSel.Name = "chkSel"
        Me.chkSel.Size = New System.Drawing.Size(113, 17)
        Me.chkSel.TabIndex = 147
        Me.chkSel.Text = "1 = No exhibir plus"
        Me.chkSel.UseVisualStyleBackColor = True
        '
        'cmbOpc
        '
        Me.cmbOpc.FormattingEnabled = True
        Me.cmbOpc.Items.AddRange(New Object() {"Plus", "Tableros", "Pagos"})
        Me.cmbOpc.Location = New System.Drawing.Point(61, 69)
        Me.cmbOpc.Name = "cmbOpc"
        Me.cmbOpc.Size = New System.Drawing.Size(68, 21)
        Me.cmbOpc.TabIndex = 152
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbar1)
        Me.Panel1.Controls.Add(Me.cmbOpc)
        Me.Panel1.Controls.Add(Me.btnSalir)
        Me.Panel1.Controls.Add(Me.GroupBox12)
        Me.Panel1.Controls.Add(Me.btnAct2)
        Me.Panel1.Controls.Add(Me.chkSel)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(201, 196)
        Me.Panel1.TabIndex = 152
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 183)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(201, 13)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 153
        Me.pbar1.Visible = False
        '
        'frmPdv_Plataformas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(207, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_Plataformas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnAct2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents chkA2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA6 As System.Windows.Forms.CheckBox
    Friend WithEvents chka4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSel As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbOpc As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
End Class
