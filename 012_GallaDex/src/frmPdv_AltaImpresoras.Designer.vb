<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaImpresoras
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaImpresoras))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConImp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSonido = New System.Windows.Forms.Button
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.cmsSonRec = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAlt = New System.Windows.Forms.TextBox
        Me.cmsConAlt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblFormato = New System.Windows.Forms.Label
        Me.lblMinutos = New System.Windows.Forms.Label
        Me.cmbFormato = New System.Windows.Forms.ComboBox
        Me.cmbTipImp = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudCmd = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.chkHabImpPorUni = New System.Windows.Forms.CheckBox
        Me.chkImpDup = New System.Windows.Forms.CheckBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkPluCanc = New System.Windows.Forms.CheckBox
        Me.lblAut = New System.Windows.Forms.Label
        Me.chkImpPan = New System.Windows.Forms.CheckBox
        Me.chkParp = New System.Windows.Forms.CheckBox
        Me.chkActSon = New System.Windows.Forms.CheckBox
        Me.chkEnPan = New System.Windows.Forms.CheckBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdImp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New Galladex.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New Galladex.DataGridTextBoxColumnNoActiveCell
        Me.Url = New Galladex.DataGridTextBoxColumnNoActiveCell
        Me.Alt = New Galladex.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ComandasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.cmsConImp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.cmsSonRec.SuspendLayout()
        Me.cmsConAlt.SuspendLayout()
        CType(Me.nudCmd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConImp
        Me.txtCve.Location = New System.Drawing.Point(130, 22)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(29, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de impresor.  Clic derecho para consultar.")
        '
        'cmsConImp
        '
        Me.cmsConImp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarImpresorasToolStripMenuItem})
        Me.cmsConImp.Name = "cmsConImp"
        Me.cmsConImp.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarImpresorasToolStripMenuItem
        '
        Me.ConsultarImpresorasToolStripMenuItem.Name = "ConsultarImpresorasToolStripMenuItem"
        Me.ConsultarImpresorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarImpresorasToolStripMenuItem.Text = "&Consultar Impresoras"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSonido)
        Me.GroupBox1.Controls.Add(Me.txtRec)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAlt)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblFormato)
        Me.GroupBox1.Controls.Add(Me.lblMinutos)
        Me.GroupBox1.Controls.Add(Me.cmbFormato)
        Me.GroupBox1.Controls.Add(Me.cmbTipImp)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.nudCmd)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtUrl)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 156)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnSonido
        '
        Me.btnSonido.BackgroundImage = CType(resources.GetObject("btnSonido.BackgroundImage"), System.Drawing.Image)
        Me.btnSonido.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSonido.Location = New System.Drawing.Point(418, 123)
        Me.btnSonido.Name = "btnSonido"
        Me.btnSonido.Size = New System.Drawing.Size(66, 26)
        Me.btnSonido.TabIndex = 8
        Me.btnSonido.Text = "Sonido"
        Me.ToolTip1.SetToolTip(Me.btnSonido, "Clic para escuchar sonido de recordatorio seleccionado")
        Me.btnSonido.UseVisualStyleBackColor = True
        '
        'txtRec
        '
        Me.txtRec.ContextMenuStrip = Me.cmsSonRec
        Me.txtRec.Location = New System.Drawing.Point(130, 126)
        Me.txtRec.MaxLength = 80
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(282, 20)
        Me.txtRec.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtRec, "Clic derecho para consultar.  Ruta de sonido de recordatorio en comanda electróni" & _
                "ca")
        '
        'cmsSonRec
        '
        Me.cmsSonRec.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsSonRec.Name = "cmsConImp"
        Me.cmsSonRec.Size = New System.Drawing.Size(170, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(169, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar sonidos"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(15, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 21)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "Sonido recordatorio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(167, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Impresor de comandas alterno"
        '
        'txtAlt
        '
        Me.txtAlt.ContextMenuStrip = Me.cmsConAlt
        Me.txtAlt.Location = New System.Drawing.Point(130, 105)
        Me.txtAlt.MaxLength = 3
        Me.txtAlt.Name = "txtAlt"
        Me.txtAlt.Size = New System.Drawing.Size(29, 20)
        Me.txtAlt.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtAlt, "Impresor alterno.  Clic derecho para consultar.")
        '
        'cmsConAlt
        '
        Me.cmsConAlt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConAlt.Name = "cmsConImp"
        Me.cmsConAlt.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Impresoras"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 21)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "Impresor alterno"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormato
        '
        Me.lblFormato.Location = New System.Drawing.Point(305, 84)
        Me.lblFormato.Name = "lblFormato"
        Me.lblFormato.Size = New System.Drawing.Size(48, 21)
        Me.lblFormato.TabIndex = 95
        Me.lblFormato.Text = "Formato"
        Me.lblFormato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMinutos
        '
        Me.lblMinutos.Location = New System.Drawing.Point(224, 84)
        Me.lblMinutos.Name = "lblMinutos"
        Me.lblMinutos.Size = New System.Drawing.Size(28, 21)
        Me.lblMinutos.TabIndex = 94
        Me.lblMinutos.Text = "Min"
        Me.lblMinutos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMinutos, "Minutos")
        '
        'cmbFormato
        '
        Me.cmbFormato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormato.FormattingEnabled = True
        Me.cmbFormato.Items.AddRange(New Object() {"05", "06", "08", "10", "20"})
        Me.cmbFormato.Location = New System.Drawing.Point(353, 84)
        Me.cmbFormato.Name = "cmbFormato"
        Me.cmbFormato.Size = New System.Drawing.Size(37, 21)
        Me.cmbFormato.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbFormato, "Formato de pantalla")
        '
        'cmbTipImp
        '
        Me.cmbTipImp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipImp.FormattingEnabled = True
        Me.cmbTipImp.Items.AddRange(New Object() {"Impresora", "Pantalla"})
        Me.cmbTipImp.Location = New System.Drawing.Point(130, 84)
        Me.cmbTipImp.Name = "cmbTipImp"
        Me.cmbTipImp.Size = New System.Drawing.Size(81, 21)
        Me.cmbTipImp.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 21)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Tipo de comanda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudCmd
        '
        Me.nudCmd.Location = New System.Drawing.Point(252, 85)
        Me.nudCmd.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudCmd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCmd.Name = "nudCmd"
        Me.nudCmd.Size = New System.Drawing.Size(43, 20)
        Me.nudCmd.TabIndex = 4
        Me.nudCmd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudCmd, "Minutos.  Mayor o igual en rojo.")
        Me.nudCmd.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(167, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Impresor de comandas"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(130, 63)
        Me.txtUrl.MaxLength = 80
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(260, 20)
        Me.txtUrl.TabIndex = 2
        Me.txtUrl.Text = "\\caja01.example\PP8000"
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Ruta de la impresora de comandas. \\NombrePc\Impresor")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 21)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Ruta de comandas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(130, 43)
        Me.txtDes.MaxLength = 40
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(260, 20)
        Me.txtDes.TabIndex = 1
        Me.txtDes.Text = "BEBIDAS"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción de la impresora")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(15, 21)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(115, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Impresor"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkHabImpPorUni
        '
        Me.chkHabImpPorUni.AutoSize = True
        Me.chkHabImpPorUni.Location = New System.Drawing.Point(15, 32)
        Me.chkHabImpPorUni.Name = "chkHabImpPorUni"
        Me.chkHabImpPorUni.Size = New System.Drawing.Size(182, 17)
        Me.chkHabImpPorUni.TabIndex = 41
        Me.chkHabImpPorUni.Text = "Imprimir una comanda por unidad"
        Me.ToolTip1.SetToolTip(Me.chkHabImpPorUni, "Habilitar imprimir una comanda por unidad.  Esta opción ignora modificadores y dup" & _
                "licado.")
        Me.chkHabImpPorUni.UseVisualStyleBackColor = True
        '
        'chkImpDup
        '
        Me.chkImpDup.AutoSize = True
        Me.chkImpDup.Location = New System.Drawing.Point(15, 15)
        Me.chkImpDup.Name = "chkImpDup"
        Me.chkImpDup.Size = New System.Drawing.Size(110, 17)
        Me.chkImpDup.TabIndex = 46
        Me.chkImpDup.Text = "Imprimir duplicado"
        Me.ToolTip1.SetToolTip(Me.chkImpDup, "Imprimir duplicado.  No aplica para una comanda por unidad.")
        Me.chkImpDup.UseVisualStyleBackColor = True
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
        Me.imlToolBar.Images.SetKeyName(15, "PP8000mp.ico")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(428, 570)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'chkPluCanc
        '
        Me.chkPluCanc.AutoSize = True
        Me.chkPluCanc.Location = New System.Drawing.Point(15, 50)
        Me.chkPluCanc.Name = "chkPluCanc"
        Me.chkPluCanc.Size = New System.Drawing.Size(153, 17)
        Me.chkPluCanc.TabIndex = 47
        Me.chkPluCanc.Text = "Cancelaciones a impresora"
        Me.ToolTip1.SetToolTip(Me.chkPluCanc, "Enviar plus cancelados a impresora")
        Me.chkPluCanc.UseVisualStyleBackColor = True
        '
        'lblAut
        '
        Me.lblAut.AutoSize = True
        Me.lblAut.ForeColor = System.Drawing.Color.Red
        Me.lblAut.Location = New System.Drawing.Point(383, 571)
        Me.lblAut.Name = "lblAut"
        Me.lblAut.Size = New System.Drawing.Size(35, 13)
        Me.lblAut.TabIndex = 110
        Me.lblAut.Text = "Aut  3"
        Me.lblAut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAut, "Impresores remotos autorizados")
        '
        'chkImpPan
        '
        Me.chkImpPan.AutoSize = True
        Me.chkImpPan.Location = New System.Drawing.Point(15, 66)
        Me.chkImpPan.Name = "chkImpPan"
        Me.chkImpPan.Size = New System.Drawing.Size(304, 17)
        Me.chkImpPan.TabIndex = 48
        Me.chkImpPan.Text = "Exhibir en pantalla e imprimir  ( tipo de comanda = pantalla )"
        Me.ToolTip1.SetToolTip(Me.chkImpPan, "Habilitar exhibir en pantalla e imprimir, cuando tipo de comanda sea pantalla.")
        Me.chkImpPan.UseVisualStyleBackColor = True
        '
        'chkParp
        '
        Me.chkParp.AutoSize = True
        Me.chkParp.Location = New System.Drawing.Point(15, 83)
        Me.chkParp.Name = "chkParp"
        Me.chkParp.Size = New System.Drawing.Size(286, 17)
        Me.chkParp.TabIndex = 49
        Me.chkParp.Text = "Parpadear botón en rojo  ( tipo de comanda = pantalla )"
        Me.ToolTip1.SetToolTip(Me.chkParp, "Habilitar parpadear cuando botón esté en rojo, en tipo de comanda pantalla")
        Me.chkParp.UseVisualStyleBackColor = True
        '
        'chkActSon
        '
        Me.chkActSon.AutoSize = True
        Me.chkActSon.Location = New System.Drawing.Point(15, 100)
        Me.chkActSon.Name = "chkActSon"
        Me.chkActSon.Size = New System.Drawing.Size(315, 17)
        Me.chkActSon.TabIndex = 50
        Me.chkActSon.Text = "Activar sonido en comanda electrónica (Envío y recordatorio)"
        Me.ToolTip1.SetToolTip(Me.chkActSon, "Activar sonido en comanda electrónica (Envío y recordatorio)")
        Me.chkActSon.UseVisualStyleBackColor = True
        '
        'chkEnPan
        '
        Me.chkEnPan.AutoSize = True
        Me.chkEnPan.Location = New System.Drawing.Point(174, 50)
        Me.chkEnPan.Name = "chkEnPan"
        Me.chkEnPan.Size = New System.Drawing.Size(145, 17)
        Me.chkEnPan.TabIndex = 51
        Me.chkEnPan.Text = "Cancelaciones a pantalla"
        Me.ToolTip1.SetToolTip(Me.chkEnPan, "Exhibir plus cancelados en pantalla")
        Me.chkEnPan.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdImp)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 341)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 223)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdImp
        '
        Me.grdImp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdImp.CaptionForeColor = System.Drawing.Color.White
        Me.grdImp.CaptionVisible = False
        Me.grdImp.DataMember = ""
        Me.grdImp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdImp.Location = New System.Drawing.Point(8, 12)
        Me.grdImp.Name = "grdImp"
        Me.grdImp.ReadOnly = True
        Me.grdImp.Size = New System.Drawing.Size(472, 205)
        Me.grdImp.TabIndex = 57
        Me.grdImp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdImp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc, Me.Url, Me.Alt})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabImp"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Imp"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 45
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción de impresora"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 169
        '
        'Url
        '
        Me.Url.Format = ""
        Me.Url.FormatInfo = Nothing
        Me.Url.HeaderText = "      Ruta"
        Me.Url.MappingName = "aUrl"
        Me.Url.NullText = ""
        Me.Url.ReadOnly = True
        Me.Url.Width = 184
        '
        'Alt
        '
        Me.Alt.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Alt.Format = ""
        Me.Alt.FormatInfo = Nothing
        Me.Alt.HeaderText = "Alt"
        Me.Alt.MappingName = "aAlt"
        Me.Alt.NullText = ""
        Me.Alt.ReadOnly = True
        Me.Alt.Width = 45
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkEnPan)
        Me.GroupBox3.Controls.Add(Me.chkActSon)
        Me.GroupBox3.Controls.Add(Me.chkParp)
        Me.GroupBox3.Controls.Add(Me.chkImpPan)
        Me.GroupBox3.Controls.Add(Me.chkPluCanc)
        Me.GroupBox3.Controls.Add(Me.chkHabImpPorUni)
        Me.GroupBox3.Controls.Add(Me.chkImpDup)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 209)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(488, 126)
        Me.GroupBox3.TabIndex = 109
        Me.GroupBox3.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(10, 584)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 112
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ComandasToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(510, 44)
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
        'ComandasToolStripButton
        '
        Me.ComandasToolStripButton.Image = CType(resources.GetObject("ComandasToolStripButton.Image"), System.Drawing.Image)
        Me.ComandasToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ComandasToolStripButton.Name = "ComandasToolStripButton"
        Me.ComandasToolStripButton.Size = New System.Drawing.Size(68, 41)
        Me.ComandasToolStripButton.Text = "Comandas"
        Me.ComandasToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmPdv_AltaImpresoras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 611)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblAut)
        Me.Controls.Add(Me.lblReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaImpresoras"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Alta de Impresoras de comandas"
        Me.cmsConImp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsSonRec.ResumeLayout(False)
        Me.cmsConAlt.ResumeLayout(False)
        CType(Me.nudCmd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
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
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmsConImp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarImpresorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkImpDup As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabImpPorUni As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdImp As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As Galladex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As Galladex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As Galladex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPluCanc As System.Windows.Forms.CheckBox
    Friend WithEvents lblAut As System.Windows.Forms.Label
    Friend WithEvents nudCmd As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbTipImp As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbFormato As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormato As System.Windows.Forms.Label
    Friend WithEvents lblMinutos As System.Windows.Forms.Label
    Friend WithEvents chkImpPan As System.Windows.Forms.CheckBox
    Friend WithEvents chkParp As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Alt As Galladex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmsConAlt As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkActSon As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents cmsSonRec As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSonido As System.Windows.Forms.Button
    Friend WithEvents chkEnPan As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComandasToolStripButton As System.Windows.Forms.ToolStripButton
End Class
