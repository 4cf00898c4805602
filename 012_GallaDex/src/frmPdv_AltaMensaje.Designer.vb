<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaMensaje
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaMensaje))
        Me.fraCdx = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Pos = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Des = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblSub2 = New System.Windows.Forms.Label()
        Me.lblSub1 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.cmbPos = New System.Windows.Forms.ComboBox()
        Me.fraDes = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmsPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtPosDup = New System.Windows.Forms.TextBox()
        Me.cmsPosDup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCar = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDesPos = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.LimpiarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DuplicarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.fraCdx.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDes.SuspendLayout()
        Me.cmsPos.SuspendLayout()
        Me.cmsPosDup.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraCdx
        '
        Me.fraCdx.Controls.Add(Me.Label8)
        Me.fraCdx.Controls.Add(Me.grdCdx)
        Me.fraCdx.Location = New System.Drawing.Point(12, 159)
        Me.fraCdx.Name = "fraCdx"
        Me.fraCdx.Size = New System.Drawing.Size(370, 305)
        Me.fraCdx.TabIndex = 3
        Me.fraCdx.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Mensaje  al  pie  de  la  nota"
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Mensaje  al  pie  de  la  nota"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 27)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(358, 270)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click para modificar.  Doble click en registro para borrar.")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Des})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Lin"
        Me.Pos.MappingName = "aLin"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 35
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "                         Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 307
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'lblSub2
        '
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(674, 120)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(190, 16)
        Me.lblSub2.TabIndex = 62
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSub1.Location = New System.Drawing.Point(674, 104)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(190, 16)
        Me.lblSub1.TabIndex = 61
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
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
        Me.imlToolBar.Images.SetKeyName(9, "print.gif")
        Me.imlToolBar.Images.SetKeyName(10, "TAB.BMP")
        Me.imlToolBar.Images.SetKeyName(11, "PwPoint_019.ico")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(54, 24)
        Me.txtDes.MaxLength = 38
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(276, 20)
        Me.txtDes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDes, "Línea de mensaje.  Máximo 38 caracteres.  Centre el mensaje.")
        '
        'cmbPos
        '
        Me.cmbPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPos.ItemHeight = 13
        Me.cmbPos.Location = New System.Drawing.Point(6, 24)
        Me.cmbPos.MaxDropDownItems = 50
        Me.cmbPos.Name = "cmbPos"
        Me.cmbPos.Size = New System.Drawing.Size(48, 21)
        Me.cmbPos.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbPos, "Línea del registro")
        '
        'fraDes
        '
        Me.fraDes.Controls.Add(Me.Label2)
        Me.fraDes.Controls.Add(Me.Label11)
        Me.fraDes.Controls.Add(Me.txtDes)
        Me.fraDes.Controls.Add(Me.cmbPos)
        Me.fraDes.Location = New System.Drawing.Point(12, 103)
        Me.fraDes.Name = "fraDes"
        Me.fraDes.Size = New System.Drawing.Size(341, 50)
        Me.fraDes.TabIndex = 1
        Me.fraDes.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraDes, "Columna 1")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Lin"
        Me.ToolTip1.SetToolTip(Me.Label2, "Línea del registro")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(54, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(276, 16)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Descripción"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Pos"
        Me.ToolTip1.SetToolTip(Me.Label1, "Terminal POS")
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsPos
        Me.txtCve.Location = New System.Drawing.Point(5, 24)
        Me.txtCve.MaxLength = 2
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(36, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "05"
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCve, "Terminal POS.  Clic derecho para consultar.")
        '
        'cmsPos
        '
        Me.cmsPos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTerminalesPOSToolStripMenuItem})
        Me.cmsPos.Name = "cmsPos"
        Me.cmsPos.Size = New System.Drawing.Size(209, 26)
        '
        'ConsultarTerminalesPOSToolStripMenuItem
        '
        Me.ConsultarTerminalesPOSToolStripMenuItem.Name = "ConsultarTerminalesPOSToolStripMenuItem"
        Me.ConsultarTerminalesPOSToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConsultarTerminalesPOSToolStripMenuItem.Text = "&Consultar terminales POS"
        '
        'txtPosDup
        '
        Me.txtPosDup.ContextMenuStrip = Me.cmsPosDup
        Me.txtPosDup.Location = New System.Drawing.Point(7, 24)
        Me.txtPosDup.MaxLength = 2
        Me.txtPosDup.Name = "txtPosDup"
        Me.txtPosDup.Size = New System.Drawing.Size(36, 20)
        Me.txtPosDup.TabIndex = 79
        Me.txtPosDup.Text = "06"
        Me.txtPosDup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPosDup, "Terminal POS.  Clic derecho para consultar.")
        '
        'cmsPosDup
        '
        Me.cmsPosDup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsPosDup.Name = "cmsPos"
        Me.cmsPosDup.Size = New System.Drawing.Size(209, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar terminales POS"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 16)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Dup"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Terminal POS")
        '
        'lblCar
        '
        Me.lblCar.AutoSize = True
        Me.lblCar.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCar.ForeColor = System.Drawing.Color.Red
        Me.lblCar.Location = New System.Drawing.Point(359, 134)
        Me.lblCar.Name = "lblCar"
        Me.lblCar.Size = New System.Drawing.Size(20, 12)
        Me.lblCar.TabIndex = 136
        Me.lblCar.Text = "38c"
        Me.ToolTip1.SetToolTip(Me.lblCar, "Máximo de caracteres")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDesPos)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(306, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblDesPos
        '
        Me.lblDesPos.ForeColor = System.Drawing.Color.DimGray
        Me.lblDesPos.Location = New System.Drawing.Point(41, 24)
        Me.lblDesPos.Name = "lblDesPos"
        Me.lblDesPos.Size = New System.Drawing.Size(253, 20)
        Me.lblDesPos.TabIndex = 80
        Me.lblDesPos.Text = "CAJA"
        Me.lblDesPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(41, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(253, 16)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Descripción"
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(20, 467)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 71
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(208, 469)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Pos 00 es mensaje general 38c"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPosDup)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(322, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(60, 50)
        Me.GroupBox2.TabIndex = 133
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(81, 469)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 134
        Me.Label6.Text = "Nota: Centrar mensaje."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(208, 486)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 13)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "Pos 99 en pantalla de precios 20c"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 496)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 137
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.LimpiarToolStripButton, Me.ImprimirToolStripButton, Me.DuplicarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(397, 44)
        Me.ToolStrip1.TabIndex = 151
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
        'LimpiarToolStripButton
        '
        Me.LimpiarToolStripButton.Image = CType(resources.GetObject("LimpiarToolStripButton.Image"), System.Drawing.Image)
        Me.LimpiarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LimpiarToolStripButton.Name = "LimpiarToolStripButton"
        Me.LimpiarToolStripButton.Size = New System.Drawing.Size(51, 41)
        Me.LimpiarToolStripButton.Text = "&Limpiar"
        Me.LimpiarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DuplicarToolStripButton
        '
        Me.DuplicarToolStripButton.Image = CType(resources.GetObject("DuplicarToolStripButton.Image"), System.Drawing.Image)
        Me.DuplicarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DuplicarToolStripButton.Name = "DuplicarToolStripButton"
        Me.DuplicarToolStripButton.Size = New System.Drawing.Size(55, 41)
        Me.DuplicarToolStripButton.Text = "&Duplicar"
        Me.DuplicarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmPdv_AltaMensaje
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(397, 527)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblCar)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraDes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.fraCdx)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaMensaje"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Alta de Mensaje"
        Me.fraCdx.ResumeLayout(False)
        Me.fraCdx.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDes.ResumeLayout(False)
        Me.fraDes.PerformLayout()
        Me.cmsPos.ResumeLayout(False)
        Me.cmsPosDup.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fraCdx As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fraDes As System.Windows.Forms.GroupBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents cmbPos As System.Windows.Forms.ComboBox
    Friend WithEvents Pos As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmsPos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTerminalesPOSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDesPos As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPosDup As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmsPosDup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCar As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LimpiarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DuplicarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
