<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AsignarMesas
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AsignarMesas))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConMotCan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarMotivosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtMesa = New System.Windows.Forms.TextBox
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.grdMes = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Mesa = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.txtMesaA = New System.Windows.Forms.TextBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdMot = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.cmsConMotCan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdMot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(96, 22)
        Me.txtCve.MaxLength = 2
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(20, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "01"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Zona. 01 - 99.")
        '
        'cmsConMotCan
        '
        Me.cmsConMotCan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarMotivosToolStripMenuItem})
        Me.cmsConMotCan.Name = "cmsConTab"
        Me.cmsConMotCan.Size = New System.Drawing.Size(256, 26)
        '
        'ConsultarMotivosToolStripMenuItem
        '
        Me.ConsultarMotivosToolStripMenuItem.Name = "ConsultarMotivosToolStripMenuItem"
        Me.ConsultarMotivosToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ConsultarMotivosToolStripMenuItem.Text = "&Consultar Motivos de Cancelación"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(223, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(96, 43)
        Me.txtDes.MaxLength = 15
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(107, 20)
        Me.txtDes.TabIndex = 1
        Me.txtDes.Text = "ZONA A"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del tablero")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(15, 21)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(81, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Zona"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "Sat.gif")
        Me.imlToolBar.Images.SetKeyName(13, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(14, "pdf_review.gif")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(189, 439)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Zonas")
        '
        'txtMesa
        '
        Me.txtMesa.Location = New System.Drawing.Point(41, 10)
        Me.txtMesa.MaxLength = 6
        Me.txtMesa.Name = "txtMesa"
        Me.txtMesa.Size = New System.Drawing.Size(50, 20)
        Me.txtMesa.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.txtMesa, "Descripción del tablero")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.Location = New System.Drawing.Point(314, 442)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(38, 16)
        Me.lblReg2.TabIndex = 112
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Mesas")
        '
        'grdMes
        '
        Me.grdMes.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMes.CaptionVisible = False
        Me.grdMes.DataMember = ""
        Me.grdMes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMes.Location = New System.Drawing.Point(6, 10)
        Me.grdMes.Name = "grdMes"
        Me.grdMes.ReadOnly = True
        Me.grdMes.Size = New System.Drawing.Size(105, 289)
        Me.grdMes.TabIndex = 0
        Me.grdMes.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdMes, "Doble clic para borrar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdMes
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Mesa})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabMes"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Mesa
        '
        Me.Mesa.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mesa.Format = ""
        Me.Mesa.FormatInfo = Nothing
        Me.Mesa.HeaderText = "Mesa"
        Me.Mesa.MappingName = "aMes"
        Me.Mesa.NullText = ""
        Me.Mesa.ReadOnly = True
        Me.Mesa.Width = 79
        '
        'txtMesaA
        '
        Me.txtMesaA.Location = New System.Drawing.Point(41, 10)
        Me.txtMesaA.MaxLength = 6
        Me.txtMesaA.Name = "txtMesaA"
        Me.txtMesaA.Size = New System.Drawing.Size(50, 20)
        Me.txtMesaA.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.txtMesaA, "Descripción del tablero")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdMot)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 305)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdMot
        '
        Me.grdMot.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMot.CaptionForeColor = System.Drawing.Color.White
        Me.grdMot.CaptionVisible = False
        Me.grdMot.DataMember = ""
        Me.grdMot.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMot.Location = New System.Drawing.Point(8, 10)
        Me.grdMot.Name = "grdMot"
        Me.grdMot.ReadOnly = True
        Me.grdMot.Size = New System.Drawing.Size(207, 291)
        Me.grdMot.TabIndex = 57
        Me.grdMot.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdMot
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabMca"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Zona"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 45
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.Width = 135
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdMes)
        Me.GroupBox3.Location = New System.Drawing.Point(241, 131)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(119, 305)
        Me.GroupBox3.TabIndex = 110
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtMesa)
        Me.GroupBox4.Controls.Add(Me.txtMesaA)
        Me.GroupBox4.Location = New System.Drawing.Point(241, 77)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(119, 48)
        Me.GroupBox4.TabIndex = 111
        Me.GroupBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 21)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Mesa"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 449)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 113
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(368, 44)
        Me.ToolStrip1.TabIndex = 131
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GuardarToolStripButton.Visible = False
        '
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmPdv_AsignarMesas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 481)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AsignarMesas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Asignar mesas a zonas"
        Me.cmsConMotCan.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdMot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConMotCan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarMotivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdMot As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMesa As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdMes As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Mesa As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtMesaA As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
End Class
