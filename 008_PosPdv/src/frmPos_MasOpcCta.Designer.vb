<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_MasOpcCta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_MasOpcCta))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnEnvCmd = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnEtiSku = New System.Windows.Forms.Button
        Me.btnSku = New System.Windows.Forms.Button
        Me.btnActImg = New System.Windows.Forms.Button
        Me.btnAltReserva = New System.Windows.Forms.Button
        Me.btnReserva = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnResMes = New System.Windows.Forms.Button
        Me.BtnAbrCaja = New System.Windows.Forms.Button
        Me.btnSalEmp = New System.Windows.Forms.Button
        Me.btnRedImp = New System.Windows.Forms.Button
        Me.btnFac = New System.Windows.Forms.Button
        Me.btnConRec = New System.Windows.Forms.Button
        Me.btnAltaHue = New System.Windows.Forms.Button
        Me.btnCancCmd = New System.Windows.Forms.Button
        Me.btnActCta = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.btnEnvCmd)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.btnEtiSku)
        Me.GroupBox2.Controls.Add(Me.btnSku)
        Me.GroupBox2.Controls.Add(Me.btnActImg)
        Me.GroupBox2.Controls.Add(Me.btnAltReserva)
        Me.GroupBox2.Controls.Add(Me.btnReserva)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Controls.Add(Me.btnResMes)
        Me.GroupBox2.Controls.Add(Me.BtnAbrCaja)
        Me.GroupBox2.Controls.Add(Me.btnSalEmp)
        Me.GroupBox2.Controls.Add(Me.btnRedImp)
        Me.GroupBox2.Controls.Add(Me.btnFac)
        Me.GroupBox2.Controls.Add(Me.btnConRec)
        Me.GroupBox2.Controls.Add(Me.btnAltaHue)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 377)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        '
        'btnEnvCmd
        '
        Me.btnEnvCmd.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnvCmd.BackgroundImage = CType(resources.GetObject("btnEnvCmd.BackgroundImage"), System.Drawing.Image)
        Me.btnEnvCmd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnvCmd.FlatAppearance.BorderSize = 0
        Me.btnEnvCmd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnvCmd.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvCmd.ForeColor = System.Drawing.Color.Black
        Me.btnEnvCmd.Location = New System.Drawing.Point(136, 301)
        Me.btnEnvCmd.Name = "btnEnvCmd"
        Me.btnEnvCmd.Size = New System.Drawing.Size(122, 65)
        Me.btnEnvCmd.TabIndex = 181
        Me.btnEnvCmd.Text = "Re-enviar comandas"
        Me.btnEnvCmd.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(8, 301)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(122, 65)
        Me.Button2.TabIndex = 184
        Me.Button2.Text = "Alta de PLUs"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'btnEtiSku
        '
        Me.btnEtiSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnEtiSku.BackgroundImage = CType(resources.GetObject("btnEtiSku.BackgroundImage"), System.Drawing.Image)
        Me.btnEtiSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEtiSku.FlatAppearance.BorderSize = 0
        Me.btnEtiSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEtiSku.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEtiSku.ForeColor = System.Drawing.Color.White
        Me.btnEtiSku.Location = New System.Drawing.Point(136, 230)
        Me.btnEtiSku.Name = "btnEtiSku"
        Me.btnEtiSku.Size = New System.Drawing.Size(122, 65)
        Me.btnEtiSku.TabIndex = 183
        Me.btnEtiSku.Text = "Imprimir etiqueta SKU"
        Me.btnEtiSku.UseVisualStyleBackColor = False
        '
        'btnSku
        '
        Me.btnSku.BackColor = System.Drawing.SystemColors.Control
        Me.btnSku.BackgroundImage = CType(resources.GetObject("btnSku.BackgroundImage"), System.Drawing.Image)
        Me.btnSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSku.FlatAppearance.BorderSize = 0
        Me.btnSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSku.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSku.ForeColor = System.Drawing.Color.White
        Me.btnSku.Location = New System.Drawing.Point(264, 230)
        Me.btnSku.Name = "btnSku"
        Me.btnSku.Size = New System.Drawing.Size(122, 65)
        Me.btnSku.TabIndex = 182
        Me.btnSku.Text = "Alta de UPCs/SKUs"
        Me.btnSku.UseVisualStyleBackColor = False
        '
        'btnActImg
        '
        Me.btnActImg.BackColor = System.Drawing.SystemColors.Control
        Me.btnActImg.BackgroundImage = CType(resources.GetObject("btnActImg.BackgroundImage"), System.Drawing.Image)
        Me.btnActImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActImg.FlatAppearance.BorderSize = 0
        Me.btnActImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActImg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActImg.ForeColor = System.Drawing.Color.White
        Me.btnActImg.Location = New System.Drawing.Point(8, 230)
        Me.btnActImg.Name = "btnActImg"
        Me.btnActImg.Size = New System.Drawing.Size(122, 65)
        Me.btnActImg.TabIndex = 180
        Me.btnActImg.Text = "Actualizar imagenes"
        Me.btnActImg.UseVisualStyleBackColor = False
        Me.btnActImg.Visible = False
        '
        'btnAltReserva
        '
        Me.btnAltReserva.BackColor = System.Drawing.SystemColors.Control
        Me.btnAltReserva.BackgroundImage = CType(resources.GetObject("btnAltReserva.BackgroundImage"), System.Drawing.Image)
        Me.btnAltReserva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltReserva.FlatAppearance.BorderSize = 0
        Me.btnAltReserva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltReserva.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltReserva.ForeColor = System.Drawing.Color.White
        Me.btnAltReserva.Location = New System.Drawing.Point(264, 159)
        Me.btnAltReserva.Name = "btnAltReserva"
        Me.btnAltReserva.Size = New System.Drawing.Size(122, 65)
        Me.btnAltReserva.TabIndex = 49
        Me.btnAltReserva.Text = "Alta de Reservaciones"
        Me.btnAltReserva.UseVisualStyleBackColor = False
        '
        'btnReserva
        '
        Me.btnReserva.BackColor = System.Drawing.SystemColors.Control
        Me.btnReserva.BackgroundImage = CType(resources.GetObject("btnReserva.BackgroundImage"), System.Drawing.Image)
        Me.btnReserva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReserva.FlatAppearance.BorderSize = 0
        Me.btnReserva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReserva.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReserva.ForeColor = System.Drawing.Color.White
        Me.btnReserva.Location = New System.Drawing.Point(136, 159)
        Me.btnReserva.Name = "btnReserva"
        Me.btnReserva.Size = New System.Drawing.Size(122, 65)
        Me.btnReserva.TabIndex = 48
        Me.btnReserva.Text = "Consultar Reservaciones"
        Me.btnReserva.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(264, 301)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(122, 65)
        Me.btnSalir.TabIndex = 18
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnResMes
        '
        Me.btnResMes.BackColor = System.Drawing.SystemColors.Control
        Me.btnResMes.BackgroundImage = CType(resources.GetObject("btnResMes.BackgroundImage"), System.Drawing.Image)
        Me.btnResMes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnResMes.FlatAppearance.BorderSize = 0
        Me.btnResMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResMes.ForeColor = System.Drawing.Color.White
        Me.btnResMes.Location = New System.Drawing.Point(8, 159)
        Me.btnResMes.Name = "btnResMes"
        Me.btnResMes.Size = New System.Drawing.Size(122, 65)
        Me.btnResMes.TabIndex = 47
        Me.btnResMes.UseVisualStyleBackColor = False
        '
        'BtnAbrCaja
        '
        Me.BtnAbrCaja.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAbrCaja.BackgroundImage = CType(resources.GetObject("BtnAbrCaja.BackgroundImage"), System.Drawing.Image)
        Me.BtnAbrCaja.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnAbrCaja.FlatAppearance.BorderSize = 0
        Me.BtnAbrCaja.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAbrCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAbrCaja.ForeColor = System.Drawing.Color.White
        Me.BtnAbrCaja.Location = New System.Drawing.Point(264, 87)
        Me.BtnAbrCaja.Name = "BtnAbrCaja"
        Me.BtnAbrCaja.Size = New System.Drawing.Size(122, 65)
        Me.BtnAbrCaja.TabIndex = 44
        Me.BtnAbrCaja.UseVisualStyleBackColor = False
        '
        'btnSalEmp
        '
        Me.btnSalEmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalEmp.BackgroundImage = CType(resources.GetObject("btnSalEmp.BackgroundImage"), System.Drawing.Image)
        Me.btnSalEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalEmp.FlatAppearance.BorderSize = 0
        Me.btnSalEmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalEmp.ForeColor = System.Drawing.Color.White
        Me.btnSalEmp.Location = New System.Drawing.Point(136, 87)
        Me.btnSalEmp.Name = "btnSalEmp"
        Me.btnSalEmp.Size = New System.Drawing.Size(122, 65)
        Me.btnSalEmp.TabIndex = 43
        Me.btnSalEmp.UseVisualStyleBackColor = False
        '
        'btnRedImp
        '
        Me.btnRedImp.BackColor = System.Drawing.SystemColors.Control
        Me.btnRedImp.BackgroundImage = CType(resources.GetObject("btnRedImp.BackgroundImage"), System.Drawing.Image)
        Me.btnRedImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRedImp.FlatAppearance.BorderSize = 0
        Me.btnRedImp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRedImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRedImp.ForeColor = System.Drawing.Color.White
        Me.btnRedImp.Location = New System.Drawing.Point(264, 16)
        Me.btnRedImp.Name = "btnRedImp"
        Me.btnRedImp.Size = New System.Drawing.Size(122, 65)
        Me.btnRedImp.TabIndex = 42
        Me.btnRedImp.UseVisualStyleBackColor = False
        '
        'btnFac
        '
        Me.btnFac.BackColor = System.Drawing.SystemColors.Control
        Me.btnFac.BackgroundImage = CType(resources.GetObject("btnFac.BackgroundImage"), System.Drawing.Image)
        Me.btnFac.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFac.FlatAppearance.BorderSize = 0
        Me.btnFac.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFac.ForeColor = System.Drawing.Color.Black
        Me.btnFac.Location = New System.Drawing.Point(8, 16)
        Me.btnFac.Name = "btnFac"
        Me.btnFac.Size = New System.Drawing.Size(122, 65)
        Me.btnFac.TabIndex = 41
        Me.btnFac.UseVisualStyleBackColor = False
        '
        'btnConRec
        '
        Me.btnConRec.BackColor = System.Drawing.SystemColors.Control
        Me.btnConRec.BackgroundImage = CType(resources.GetObject("btnConRec.BackgroundImage"), System.Drawing.Image)
        Me.btnConRec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConRec.FlatAppearance.BorderSize = 0
        Me.btnConRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConRec.ForeColor = System.Drawing.Color.White
        Me.btnConRec.Location = New System.Drawing.Point(136, 16)
        Me.btnConRec.Name = "btnConRec"
        Me.btnConRec.Size = New System.Drawing.Size(122, 65)
        Me.btnConRec.TabIndex = 40
        Me.btnConRec.UseVisualStyleBackColor = False
        '
        'btnAltaHue
        '
        Me.btnAltaHue.BackColor = System.Drawing.SystemColors.Control
        Me.btnAltaHue.BackgroundImage = CType(resources.GetObject("btnAltaHue.BackgroundImage"), System.Drawing.Image)
        Me.btnAltaHue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAltaHue.FlatAppearance.BorderSize = 0
        Me.btnAltaHue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAltaHue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltaHue.ForeColor = System.Drawing.Color.White
        Me.btnAltaHue.Location = New System.Drawing.Point(8, 87)
        Me.btnAltaHue.Name = "btnAltaHue"
        Me.btnAltaHue.Size = New System.Drawing.Size(122, 65)
        Me.btnAltaHue.TabIndex = 34
        Me.btnAltaHue.UseVisualStyleBackColor = False
        '
        'btnCancCmd
        '
        Me.btnCancCmd.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancCmd.BackgroundImage = CType(resources.GetObject("btnCancCmd.BackgroundImage"), System.Drawing.Image)
        Me.btnCancCmd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancCmd.FlatAppearance.BorderSize = 0
        Me.btnCancCmd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancCmd.ForeColor = System.Drawing.Color.White
        Me.btnCancCmd.Location = New System.Drawing.Point(211, 439)
        Me.btnCancCmd.Name = "btnCancCmd"
        Me.btnCancCmd.Size = New System.Drawing.Size(32, 32)
        Me.btnCancCmd.TabIndex = 46
        Me.btnCancCmd.UseVisualStyleBackColor = False
        Me.btnCancCmd.Visible = False
        '
        'btnActCta
        '
        Me.btnActCta.BackColor = System.Drawing.SystemColors.Control
        Me.btnActCta.BackgroundImage = CType(resources.GetObject("btnActCta.BackgroundImage"), System.Drawing.Image)
        Me.btnActCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActCta.FlatAppearance.BorderSize = 0
        Me.btnActCta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActCta.ForeColor = System.Drawing.Color.White
        Me.btnActCta.Location = New System.Drawing.Point(178, 439)
        Me.btnActCta.Name = "btnActCta"
        Me.btnActCta.Size = New System.Drawing.Size(27, 32)
        Me.btnActCta.TabIndex = 45
        Me.btnActCta.UseVisualStyleBackColor = False
        Me.btnActCta.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(251, 454)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(20, 17)
        Me.ListBox1.TabIndex = 179
        Me.ListBox1.Visible = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(277, 450)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 29)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Mas opciones"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(13, 454)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 180
        Me.PicLogo.TabStop = False
        '
        'frmPos_MasOpcCta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(415, 487)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancCmd)
        Me.Controls.Add(Me.btnActCta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(170, 543)
        Me.Name = "frmPos_MasOpcCta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnAltaHue As System.Windows.Forms.Button
    Friend WithEvents btnConRec As System.Windows.Forms.Button
    Friend WithEvents btnFac As System.Windows.Forms.Button
    Friend WithEvents btnRedImp As System.Windows.Forms.Button
    Friend WithEvents btnSalEmp As System.Windows.Forms.Button
    Friend WithEvents BtnAbrCaja As System.Windows.Forms.Button
    Friend WithEvents btnActCta As System.Windows.Forms.Button
    Friend WithEvents btnCancCmd As System.Windows.Forms.Button
    Friend WithEvents btnResMes As System.Windows.Forms.Button
    Friend WithEvents btnReserva As System.Windows.Forms.Button
    Friend WithEvents btnAltReserva As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnActImg As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEnvCmd As System.Windows.Forms.Button
    Friend WithEvents btnSku As System.Windows.Forms.Button
    Friend WithEvents btnEtiSku As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
