<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_GruposPlu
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_GruposPlu))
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
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg3 = New System.Windows.Forms.Label
        Me.grdGpo = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.grdCat = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Clave = New DataGridTextBoxColumnNoActiveCell
        Me.Desc = New DataGridTextBoxColumnNoActiveCell
        Me.Plu = New DataGridTextBoxColumnNoActiveCell
        Me.DesPlu = New DataGridTextBoxColumnNoActiveCell
        Me.PluCat = New DataGridTextBoxColumnNoActiveCell
        Me.DesCat = New DataGridTextBoxColumnNoActiveCell
        Me.cmsConMotCan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(96, 22)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(25, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "999"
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
        Me.GroupBox1.Size = New System.Drawing.Size(300, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(96, 43)
        Me.txtDes.MaxLength = 30
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(191, 20)
        Me.txtDes.TabIndex = 1
        Me.txtDes.Text = "GRUPO 001"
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
        Me.lblNegBco.Text = "Grupo"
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
        Me.lblReg.Location = New System.Drawing.Point(222, 635)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Grupos")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.Location = New System.Drawing.Point(479, 635)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(38, 16)
        Me.lblReg2.TabIndex = 112
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Insumos asignados a grupo")
        '
        'grdPlu
        '
        Me.grdPlu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionText = "PLUS"
        Me.grdPlu.CaptionVisible = False
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(6, 27)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(240, 468)
        Me.grdPlu.TabIndex = 0
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Doble clic para borrar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdPlu
        Me.DataGridTableStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.DesPlu})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabPlu"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'lblReg3
        '
        Me.lblReg3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg3.Location = New System.Drawing.Point(738, 635)
        Me.lblReg3.Name = "lblReg3"
        Me.lblReg3.Size = New System.Drawing.Size(38, 16)
        Me.lblReg3.TabIndex = 114
        Me.lblReg3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg3, "Insumos")
        '
        'grdGpo
        '
        Me.grdGpo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdGpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdGpo.CaptionText = "GRUPOS"
        Me.grdGpo.CaptionVisible = False
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(8, 27)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.ReadOnly = True
        Me.grdGpo.Size = New System.Drawing.Size(240, 468)
        Me.grdGpo.TabIndex = 57
        Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdGpo, "Clic para seleccionar grupo")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdGpo
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabGpo"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'grdCat
        '
        Me.grdCat.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCat.CaptionBackColor = System.Drawing.SystemColors.ControlDark
        Me.grdCat.CaptionForeColor = System.Drawing.Color.White
        Me.grdCat.CaptionText = "CATALOGO  DE  INSUMOS"
        Me.grdCat.CaptionVisible = False
        Me.grdCat.DataMember = ""
        Me.grdCat.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCat.Location = New System.Drawing.Point(6, 27)
        Me.grdCat.Name = "grdCat"
        Me.grdCat.ReadOnly = True
        Me.grdCat.Size = New System.Drawing.Size(240, 468)
        Me.grdCat.TabIndex = 0
        Me.grdCat.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdCat, "Clic para asignar Plu")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdCat
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.PluCat, Me.DesCat})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tabCat"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.grdGpo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(253, 501)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Grupos"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdPlu)
        Me.GroupBox3.Location = New System.Drawing.Point(271, 131)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(253, 501)
        Me.GroupBox3.TabIndex = 110
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "Plus"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.grdCat)
        Me.GroupBox5.Location = New System.Drawing.Point(530, 131)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(252, 501)
        Me.GroupBox5.TabIndex = 113
        Me.GroupBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 150
        Me.Label4.Text = "Catálogo de insumos"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.CortarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(786, 44)
        Me.ToolStrip1.TabIndex = 149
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
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(11, 640)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 148
        Me.PicLogo.TabStop = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Grupo"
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
        Me.Desc.Width = 185
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 45
        '
        'DesPlu
        '
        Me.DesPlu.Format = ""
        Me.DesPlu.FormatInfo = Nothing
        Me.DesPlu.HeaderText = "Descripción"
        Me.DesPlu.MappingName = "aNomL"
        Me.DesPlu.NullText = ""
        Me.DesPlu.ReadOnly = True
        Me.DesPlu.Width = 185
        '
        'PluCat
        '
        Me.PluCat.Format = ""
        Me.PluCat.FormatInfo = Nothing
        Me.PluCat.HeaderText = "Plu"
        Me.PluCat.MappingName = "aCve"
        Me.PluCat.NullText = ""
        Me.PluCat.ReadOnly = True
        Me.PluCat.Width = 45
        '
        'DesCat
        '
        Me.DesCat.Format = ""
        Me.DesCat.FormatInfo = Nothing
        Me.DesCat.HeaderText = "Descripción"
        Me.DesCat.MappingName = "aNomL"
        Me.DesCat.NullText = ""
        Me.DesCat.ReadOnly = True
        Me.DesCat.Width = 185
        '
        'frmPdv_GruposPlu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.lblReg2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblReg3)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_GruposPlu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Grupos de Plus"
        Me.cmsConMotCan.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Plu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCat As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg3 As System.Windows.Forms.Label
    Friend WithEvents DesPlu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents PluCat As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesCat As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
End Class
