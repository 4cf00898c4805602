<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaCmbMacCan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaCmbMacCan))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnTab2 = New System.Windows.Forms.Button
        Me.txtDes = New System.Windows.Forms.Label
        Me.txtMp = New System.Windows.Forms.TextBox
        Me.txtNp = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPtr = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.cmsTab1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdTab = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Ptr = New DataGridTextBoxColumnNoActiveCell
        Me.Clave = New DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New DataGridTextBoxColumnNoActiveCell
        Me.Np = New DataGridTextBoxColumnNoActiveCell
        Me.Mp = New DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.cmsConTab.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsTab1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConTab
        Me.txtCve.Location = New System.Drawing.Point(97, 63)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(29, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Tablero.  Clic derecho para consultar.")
        '
        'cmsConTab
        '
        Me.cmsConTab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablerosToolStripMenuItem})
        Me.cmsConTab.Name = "cmsConTab"
        Me.cmsConTab.Size = New System.Drawing.Size(173, 26)
        '
        'ConsultarTablerosToolStripMenuItem
        '
        Me.ConsultarTablerosToolStripMenuItem.Name = "ConsultarTablerosToolStripMenuItem"
        Me.ConsultarTablerosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ConsultarTablerosToolStripMenuItem.Text = "&Consultar Tableros"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTab2)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.txtMp)
        Me.GroupBox1.Controls.Add(Me.txtNp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPtr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 133)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnTab2
        '
        Me.btnTab2.BackgroundImage = CType(resources.GetObject("btnTab2.BackgroundImage"), System.Drawing.Image)
        Me.btnTab2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTab2.Location = New System.Drawing.Point(459, 59)
        Me.btnTab2.Name = "btnTab2"
        Me.btnTab2.Size = New System.Drawing.Size(21, 23)
        Me.btnTab2.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.btnTab2, "Cambiar de tablero")
        Me.btnTab2.UseVisualStyleBackColor = True
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(126, 62)
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(327, 20)
        Me.txtDes.TabIndex = 53
        Me.txtDes.Text = "Tablero"
        Me.txtDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMp
        '
        Me.txtMp.Location = New System.Drawing.Point(96, 103)
        Me.txtMp.MaxLength = 2
        Me.txtMp.Name = "txtMp"
        Me.txtMp.Size = New System.Drawing.Size(22, 20)
        Me.txtMp.TabIndex = 52
        Me.txtMp.Text = "10"
        Me.ToolTip1.SetToolTip(Me.txtMp, "Número máximo de plus. en el tablero.")
        '
        'txtNp
        '
        Me.txtNp.Location = New System.Drawing.Point(97, 83)
        Me.txtNp.MaxLength = 2
        Me.txtNp.Name = "txtNp"
        Me.txtNp.Size = New System.Drawing.Size(22, 20)
        Me.txtNp.TabIndex = 51
        Me.txtNp.Text = "10"
        Me.ToolTip1.SetToolTip(Me.txtNp, "Número de plus sin precio.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(15, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 20)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Máximo plus"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPtr
        '
        Me.txtPtr.ContextMenuStrip = Me.cmsConTab
        Me.txtPtr.Location = New System.Drawing.Point(97, 42)
        Me.txtPtr.MaxLength = 2
        Me.txtPtr.Name = "txtPtr"
        Me.txtPtr.Size = New System.Drawing.Size(22, 20)
        Me.txtPtr.TabIndex = 49
        Me.txtPtr.Text = "10"
        Me.ToolTip1.SetToolTip(Me.txtPtr, "Posición.  Máximo 18 tableros.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 20)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Posición"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Posición en combo")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(12, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(441, 23)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "31101  Combo macro cantidad"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Plus sin precio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(15, 62)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(81, 20)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Tablero"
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
        Me.imlToolBar.Images.SetKeyName(15, "APPTL.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(17, "MOVE.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "Excel.ico")
        Me.imlToolBar.Images.SetKeyName(19, "Guardar.png")
        Me.imlToolBar.Images.SetKeyName(20, "Borrar2.png")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(454, 400)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'cmsTab1
        '
        Me.cmsTab1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsTab1.Name = "cmsConTab"
        Me.cmsTab1.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Tableros"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdTab)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 193)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 204)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdTab
        '
        Me.grdTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTab.CaptionForeColor = System.Drawing.Color.White
        Me.grdTab.CaptionVisible = False
        Me.grdTab.DataMember = ""
        Me.grdTab.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTab.Location = New System.Drawing.Point(8, 8)
        Me.grdTab.Name = "grdTab"
        Me.grdTab.ReadOnly = True
        Me.grdTab.Size = New System.Drawing.Size(472, 190)
        Me.grdTab.TabIndex = 57
        Me.grdTab.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdTab
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Ptr, Me.Clave, Me.Nombre, Me.Np, Me.Mp})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabTab"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Ptr
        '
        Me.Ptr.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ptr.Format = ""
        Me.Ptr.FormatInfo = Nothing
        Me.Ptr.HeaderText = "Pos"
        Me.Ptr.MappingName = "aPtr"
        Me.Ptr.NullText = ""
        Me.Ptr.Width = 30
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Tab"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.Width = 45
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Descripción de tablero"
        Me.Nombre.MappingName = "aDes"
        Me.Nombre.NullText = ""
        Me.Nombre.Width = 300
        '
        'Np
        '
        Me.Np.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Np.Format = ""
        Me.Np.FormatInfo = Nothing
        Me.Np.HeaderText = "SinP"
        Me.Np.MappingName = "aNp"
        Me.Np.NullText = ""
        Me.Np.ReadOnly = True
        Me.Np.Width = 35
        '
        'Mp
        '
        Me.Mp.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mp.Format = ""
        Me.Mp.FormatInfo = Nothing
        Me.Mp.HeaderText = "Max"
        Me.Mp.MappingName = "aMp"
        Me.Mp.NullText = ""
        Me.Mp.ReadOnly = True
        Me.Mp.Width = 35
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 407)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 112
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(510, 44)
        Me.ToolStrip1.TabIndex = 127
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
        'frmPdv_AltaCmbMacCan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 434)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaCmbMacCan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Alta combo macro cantidad"
        Me.cmsConTab.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsTab1.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdTab, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConTab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTablerosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdTab As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents cmsTab1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPtr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMp As System.Windows.Forms.TextBox
    Friend WithEvents txtNp As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.Label
    Friend WithEvents Ptr As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Np As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnTab2 As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
End Class
