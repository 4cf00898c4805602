<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_ConfirmarPago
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_ConfirmarPago))
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnSI = New System.Windows.Forms.Button()
        Me.BtnNO = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.LightYellow
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 39.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(87, 98)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(340, 69)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "1000.00"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSI
        '
        Me.btnSI.BackgroundImage = CType(resources.GetObject("btnSI.BackgroundImage"), System.Drawing.Image)
        Me.btnSI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSI.FlatAppearance.BorderSize = 0
        Me.btnSI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI.ForeColor = System.Drawing.Color.White
        Me.btnSI.Location = New System.Drawing.Point(123, 190)
        Me.btnSI.Name = "btnSI"
        Me.btnSI.Size = New System.Drawing.Size(120, 65)
        Me.btnSI.TabIndex = 2
        Me.btnSI.UseVisualStyleBackColor = True
        '
        'BtnNO
        '
        Me.BtnNO.BackgroundImage = CType(resources.GetObject("BtnNO.BackgroundImage"), System.Drawing.Image)
        Me.BtnNO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnNO.FlatAppearance.BorderSize = 0
        Me.BtnNO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNO.ForeColor = System.Drawing.Color.White
        Me.BtnNO.Location = New System.Drawing.Point(270, 190)
        Me.BtnNO.Name = "BtnNO"
        Me.BtnNO.Size = New System.Drawing.Size(120, 65)
        Me.BtnNO.TabIndex = 0
        Me.BtnNO.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightYellow
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(98, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(329, 46)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Confirmar pago"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(149, 311)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(44, 311)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_ConfirmarPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(512, 367)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSI)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.BtnNO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_ConfirmarPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NO AUTORIZADO"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnNO As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnSI As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
