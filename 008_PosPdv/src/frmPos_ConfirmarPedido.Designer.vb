<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_ConfirmarPedido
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_ConfirmarPedido))
        Me.btnSI = New System.Windows.Forms.Button()
        Me.BtnNO = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSI
        '
        Me.btnSI.BackgroundImage = CType(resources.GetObject("btnSI.BackgroundImage"), System.Drawing.Image)
        Me.btnSI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSI.FlatAppearance.BorderSize = 0
        Me.btnSI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSI.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI.ForeColor = System.Drawing.Color.White
        Me.btnSI.Location = New System.Drawing.Point(319, 185)
        Me.btnSI.Name = "btnSI"
        Me.btnSI.Size = New System.Drawing.Size(140, 65)
        Me.btnSI.TabIndex = 2
        Me.btnSI.UseVisualStyleBackColor = True
        '
        'BtnNO
        '
        Me.BtnNO.BackgroundImage = CType(resources.GetObject("BtnNO.BackgroundImage"), System.Drawing.Image)
        Me.BtnNO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnNO.FlatAppearance.BorderSize = 0
        Me.BtnNO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNO.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNO.ForeColor = System.Drawing.Color.Black
        Me.BtnNO.Location = New System.Drawing.Point(174, 185)
        Me.BtnNO.Name = "BtnNO"
        Me.BtnNO.Size = New System.Drawing.Size(140, 65)
        Me.BtnNO.TabIndex = 0
        Me.BtnNO.UseVisualStyleBackColor = True
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(40, 256)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(29, 185)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 65)
        Me.Button1.TabIndex = 134
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Roboto", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(77, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(354, 33)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Desea confirmar la orden?"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Roboto", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Orange
        Me.Label2.Location = New System.Drawing.Point(81, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(335, 44)
        Me.Label2.TabIndex = 136
        Me.Label2.Text = "$125.00"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmPos_ConfirmarPedido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(486, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnSI)
        Me.Controls.Add(Me.BtnNO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(910, 320)
        Me.Name = "frmPos_ConfirmarPedido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnNO As System.Windows.Forms.Button
    Friend WithEvents btnSI As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
