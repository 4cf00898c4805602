Partial Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    'NOTAS: El Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaPlu))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label54 = New System.Windows.Forms.Label
        Me.fraPrecios = New System.Windows.Forms.GroupBox
        Me.txtPre9 = New System.Windows.Forms.TextBox
        Me.lblPre9 = New System.Windows.Forms.Label
        Me.txtPre8 = New System.Windows.Forms.TextBox
        Me.lblPre8 = New System.Windows.Forms.Label
        Me.txtPre4 = New System.Windows.Forms.TextBox
        Me.lblPre4 = New System.Windows.Forms.Label
        Me.txtPre7 = New System.Windows.Forms.TextBox
        Me.lblPre7 = New System.Windows.Forms.Label
        Me.txtPre6 = New System.Windows.Forms.TextBox
        Me.lblPre6 = New System.Windows.Forms.Label
        Me.txtPre5 = New System.Windows.Forms.TextBox
        Me.lblPre5 = New System.Windows.Forms.Label
        Me.txtPre3 = New System.Windows.Forms.TextBox
        Me.lblPre3 = New System.Windows.Forms.Label
        Me.txtPre2 = New System.Windows.Forms.TextBox
        Me.lblPre2 = New System.Windows.Forms.Label
        Me.txtPre1 = New System.Windows.Forms.TextBox
        Me.lblPre1 = New System.Windows.Forms.Label
        Me.btnAdi = New System.Windows.Forms.Button
        Me.txtDup = New System.Windows.Forms.TextBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.chkAntPlu = New System.Windows.Forms.CheckBox
        Me.lblIva = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtCombo4 = New System.Windows.Forms.TextBox
        Me.cmsConTab4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtCombo3 = New System.Windows.Forms.TextBox
        Me.cmsConTab3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCombo2 = New System.Windows.Forms.TextBox
        Me.cmsConTab2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.chkCombo = New System.Windows.Forms.CheckBox
        Me.txtCombo1 = New System.Windows.Forms.TextBox
        Me.cmsConTab1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.fraDscCla = New System.Windows.Forms.GroupBox
        Me.chkCla5 = New System.Windows.Forms.CheckBox
        Me.chkCla4 = New System.Windows.Forms.CheckBox
        Me.chkCla3 = New System.Windows.Forms.CheckBox
        Me.chkCla2 = New System.Windows.Forms.CheckBox
        Me.chkCla1 = New System.Windows.Forms.CheckBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.cmsIva = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaTablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.fraSemana = New System.Windows.Forms.GroupBox
        Me.chkDom = New System.Windows.Forms.CheckBox
        Me.chkSab = New System.Windows.Forms.CheckBox
        Me.chkVie = New System.Windows.Forms.CheckBox
        Me.chkJue = New System.Windows.Forms.CheckBox
        Me.chkMie = New System.Windows.Forms.CheckBox
        Me.chkMar = New System.Windows.Forms.CheckBox
        Me.chkLun = New System.Windows.Forms.CheckBox
        Me.txtInv = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkMod = New System.Windows.Forms.CheckBox
        Me.lblTabMod = New System.Windows.Forms.Label
        Me.txtNomC = New System.Windows.Forms.TextBox
        Me.fraAdi = New System.Windows.Forms.GroupBox
        Me.txtAdi9 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAdi8 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAdi4 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAdi7 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAdi6 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAdi5 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAdi3 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtAdi2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtAdi1 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblTab = New System.Windows.Forms.Label
        Me.txtTab = New System.Windows.Forms.TextBox
        Me.cmsConTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AltaDeTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNomL = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.fraPluDia = New System.Windows.Forms.GroupBox
        Me.lblDom = New System.Windows.Forms.Label
        Me.btnDom = New System.Windows.Forms.Button
        Me.lblSab = New System.Windows.Forms.Label
        Me.btnSab = New System.Windows.Forms.Button
        Me.lblVie = New System.Windows.Forms.Label
        Me.btnVie = New System.Windows.Forms.Button
        Me.lblJue = New System.Windows.Forms.Label
        Me.btnJue = New System.Windows.Forms.Button
        Me.lblMie = New System.Windows.Forms.Label
        Me.btnMie = New System.Windows.Forms.Button
        Me.lblMar = New System.Windows.Forms.Label
        Me.btnMar = New System.Windows.Forms.Button
        Me.lblLun = New System.Windows.Forms.Label
        Me.btnLun = New System.Windows.Forms.Button
        Me.cmsCmb = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.chkSolProp = New System.Windows.Forms.CheckBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSolPerAut = New System.Windows.Forms.CheckBox
        Me.chkNotDup = New System.Windows.Forms.CheckBox
        Me.chkInvLin = New System.Windows.Forms.CheckBox
        Me.chkPluAgo = New System.Windows.Forms.CheckBox
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkAut = New System.Windows.Forms.CheckBox
        Me.chkPagMayDeb = New System.Windows.Forms.CheckBox
        Me.chkRedEnt = New System.Windows.Forms.CheckBox
        Me.chkSolPesBas = New System.Windows.Forms.CheckBox
        Me.chkSolTarjCre = New System.Windows.Forms.CheckBox
        Me.chkSujPagCms = New System.Windows.Forms.CheckBox
        Me.chkSujPagBon = New System.Windows.Forms.CheckBox
        Me.chkNoAcumPtos = New System.Windows.Forms.CheckBox
        Me.chkCmbMac = New System.Windows.Forms.CheckBox
        Me.chkSolCom = New System.Windows.Forms.CheckBox
        Me.chkPluAbi = New System.Windows.Forms.CheckBox
        Me.chkPluTie = New System.Windows.Forms.CheckBox
        Me.chkPreZro = New System.Windows.Forms.CheckBox
        Me.chkSolRef = New System.Windows.Forms.CheckBox
        Me.chkDscPre1 = New System.Windows.Forms.CheckBox
        Me.cmbImg = New System.Windows.Forms.ComboBox
        Me.chkPagWeb = New System.Windows.Forms.CheckBox
        Me.chkCmbMacAut = New System.Windows.Forms.CheckBox
        Me.chkMacPaq = New System.Windows.Forms.CheckBox
        Me.chkAsigPreEnCM = New System.Windows.Forms.CheckBox
        Me.chkMonExt = New System.Windows.Forms.CheckBox
        Me.chkCmbCub = New System.Windows.Forms.CheckBox
        Me.chkCmbCubPro = New System.Windows.Forms.CheckBox
        Me.chkCanCmbCub = New System.Windows.Forms.CheckBox
        Me.chkAgrCcmbCub = New System.Windows.Forms.CheckBox
        Me.txtCanCc = New System.Windows.Forms.TextBox
        Me.txtAgrDesCc = New System.Windows.Forms.TextBox
        Me.chkSolTerBan = New System.Windows.Forms.CheckBox
        Me.chkPinPad = New System.Windows.Forms.CheckBox
        Me.chkNoDesc = New System.Windows.Forms.CheckBox
        Me.chkPluMod = New System.Windows.Forms.CheckBox
        Me.chkPerCmbPluRes = New System.Windows.Forms.CheckBox
        Me.chkPromo50 = New System.Windows.Forms.CheckBox
        Me.chkAgrPro = New System.Windows.Forms.CheckBox
        Me.chkPluModAbi = New System.Windows.Forms.CheckBox
        Me.chkPagApp = New System.Windows.Forms.CheckBox
        Me.chkVel = New System.Windows.Forms.CheckBox
        Me.chkHabPreMod = New System.Windows.Forms.CheckBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.chkCmbMacCan = New System.Windows.Forms.CheckBox
        Me.radMay = New System.Windows.Forms.RadioButton
        Me.radMin = New System.Windows.Forms.RadioButton
        Me.chkM = New System.Windows.Forms.CheckBox
        Me.radCor = New System.Windows.Forms.RadioButton
        Me.radLar = New System.Windows.Forms.RadioButton
        Me.chkSolImp = New System.Windows.Forms.CheckBox
        Me.fraPlat = New System.Windows.Forms.GroupBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk9 = New System.Windows.Forms.CheckBox
        Me.chk8 = New System.Windows.Forms.CheckBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.btnAct = New System.Windows.Forms.Button
        Me.chk929Imp = New System.Windows.Forms.CheckBox
        Me.chkAsiCli = New System.Windows.Forms.CheckBox
        Me.chkTieAir = New System.Windows.Forms.CheckBox
        Me.btnAsigImg = New System.Windows.Forms.Button
        Me.btnImg = New System.Windows.Forms.Button
        Me.chkNoHoy = New System.Windows.Forms.CheckBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PicDup = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblPlu = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PlusToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.TableroToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ComboToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SustituirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PlataformaToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.EnrutarStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.GrupoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.cmsConPlu.SuspendLayout()
        Me.fraPrecios.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.cmsConTab4.SuspendLayout()
        Me.cmsConTab3.SuspendLayout()
        Me.cmsConTab2.SuspendLayout()
        Me.cmsConTab1.SuspendLayout()
        Me.fraDscCla.SuspendLayout()
        Me.cmsIva.SuspendLayout()
        Me.fraSemana.SuspendLayout()
        Me.fraAdi.SuspendLayout()
        Me.cmsConTab.SuspendLayout()
        Me.fraPluDia.SuspendLayout()
        Me.cmsCmb.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPlat.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConPlu
        Me.txtCve.Location = New System.Drawing.Point(142, 4)
        Me.txtCve.MaxLength = 5
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(39, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "31105"
        Me.ToolTip1.SetToolTip(Me.txtCve, "número de plu.  Clic derecho para consultar.")
        '
        'cmsConPlu
        '
        Me.cmsConPlu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem})
        Me.cmsConPlu.Name = "cmsConPlu"
        Me.cmsConPlu.Size = New System.Drawing.Size(151, 26)
        '
        'ConsultarPlusToolStripMenuItem
        '
        Me.ConsultarPlusToolStripMenuItem.Name = "ConsultarPlusToolStripMenuItem"
        Me.ConsultarPlusToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ConsultarPlusToolStripMenuItem.Text = "&Consultar Plus"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Red
        Me.Label54.Location = New System.Drawing.Point(73, 283)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(77, 12)
        Me.Label54.TabIndex = 95
        Me.Label54.Text = "99999 = No venta"
        Me.ToolTip1.SetToolTip(Me.Label54, "Asignar 99999 en tabla de precios para restringir venta")
        '
        'fraPrecios
        '
        Me.fraPrecios.Controls.Add(Me.txtPre9)
        Me.fraPrecios.Controls.Add(Me.lblPre9)
        Me.fraPrecios.Controls.Add(Me.txtPre8)
        Me.fraPrecios.Controls.Add(Me.lblPre8)
        Me.fraPrecios.Controls.Add(Me.txtPre4)
        Me.fraPrecios.Controls.Add(Me.lblPre4)
        Me.fraPrecios.Controls.Add(Me.txtPre7)
        Me.fraPrecios.Controls.Add(Me.lblPre7)
        Me.fraPrecios.Controls.Add(Me.txtPre6)
        Me.fraPrecios.Controls.Add(Me.lblPre6)
        Me.fraPrecios.Controls.Add(Me.txtPre5)
        Me.fraPrecios.Controls.Add(Me.lblPre5)
        Me.fraPrecios.Controls.Add(Me.txtPre3)
        Me.fraPrecios.Controls.Add(Me.lblPre3)
        Me.fraPrecios.Controls.Add(Me.txtPre2)
        Me.fraPrecios.Controls.Add(Me.lblPre2)
        Me.fraPrecios.Controls.Add(Me.txtPre1)
        Me.fraPrecios.Controls.Add(Me.lblPre1)
        Me.fraPrecios.Location = New System.Drawing.Point(163, 156)
        Me.fraPrecios.Name = "fraPrecios"
        Me.fraPrecios.Size = New System.Drawing.Size(212, 150)
        Me.fraPrecios.TabIndex = 6
        Me.fraPrecios.TabStop = False
        Me.fraPrecios.Text = "Tabla de precios . "
        Me.ToolTip1.SetToolTip(Me.fraPrecios, "Tabla de precios . 99999=No venta. P7Adicional, P8=Puntos, P9=Bono")
        '
        'txtPre9
        '
        Me.txtPre9.Location = New System.Drawing.Point(140, 123)
        Me.txtPre9.MaxLength = 9
        Me.txtPre9.Name = "txtPre9"
        Me.txtPre9.Size = New System.Drawing.Size(65, 20)
        Me.txtPre9.TabIndex = 8
        Me.txtPre9.Text = "100.00"
        Me.txtPre9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre9, "Precio tabla 9.  Iimporte de comisiones o bonos.")
        '
        'lblPre9
        '
        Me.lblPre9.Location = New System.Drawing.Point(140, 107)
        Me.lblPre9.Name = "lblPre9"
        Me.lblPre9.Size = New System.Drawing.Size(65, 16)
        Me.lblPre9.TabIndex = 68
        Me.lblPre9.Text = "Precio 9"
        Me.lblPre9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre8
        '
        Me.txtPre8.Location = New System.Drawing.Point(75, 123)
        Me.txtPre8.MaxLength = 9
        Me.txtPre8.Name = "txtPre8"
        Me.txtPre8.Size = New System.Drawing.Size(65, 20)
        Me.txtPre8.TabIndex = 7
        Me.txtPre8.Text = "100.00"
        Me.txtPre8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre8, "Precio tabla 8. Puntos a acumular.")
        '
        'lblPre8
        '
        Me.lblPre8.Location = New System.Drawing.Point(75, 107)
        Me.lblPre8.Name = "lblPre8"
        Me.lblPre8.Size = New System.Drawing.Size(65, 16)
        Me.lblPre8.TabIndex = 66
        Me.lblPre8.Text = "Precio 8"
        Me.lblPre8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPre8, "Puntos en método 2 para acumular")
        '
        'txtPre4
        '
        Me.txtPre4.Location = New System.Drawing.Point(10, 79)
        Me.txtPre4.MaxLength = 9
        Me.txtPre4.Name = "txtPre4"
        Me.txtPre4.Size = New System.Drawing.Size(65, 20)
        Me.txtPre4.TabIndex = 3
        Me.txtPre4.Text = "100.00"
        Me.txtPre4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre4, "Precio tabla 4")
        '
        'lblPre4
        '
        Me.lblPre4.Location = New System.Drawing.Point(10, 63)
        Me.lblPre4.Name = "lblPre4"
        Me.lblPre4.Size = New System.Drawing.Size(65, 16)
        Me.lblPre4.TabIndex = 64
        Me.lblPre4.Text = "Precio 4"
        Me.lblPre4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre7
        '
        Me.txtPre7.Location = New System.Drawing.Point(10, 123)
        Me.txtPre7.MaxLength = 9
        Me.txtPre7.Name = "txtPre7"
        Me.txtPre7.Size = New System.Drawing.Size(65, 20)
        Me.txtPre7.TabIndex = 6
        Me.txtPre7.Text = "100.00"
        Me.txtPre7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre7, "Precio tabla 7. Importe diferencia de precio en combo macro.")
        '
        'lblPre7
        '
        Me.lblPre7.Location = New System.Drawing.Point(10, 107)
        Me.lblPre7.Name = "lblPre7"
        Me.lblPre7.Size = New System.Drawing.Size(65, 16)
        Me.lblPre7.TabIndex = 62
        Me.lblPre7.Text = "Precio 7"
        Me.lblPre7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre6
        '
        Me.txtPre6.Location = New System.Drawing.Point(140, 79)
        Me.txtPre6.MaxLength = 9
        Me.txtPre6.Name = "txtPre6"
        Me.txtPre6.Size = New System.Drawing.Size(65, 20)
        Me.txtPre6.TabIndex = 5
        Me.txtPre6.Text = "100.00"
        Me.txtPre6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre6, "Precio tabla 6. Cantidad en combo cubeta.")
        '
        'lblPre6
        '
        Me.lblPre6.Location = New System.Drawing.Point(140, 63)
        Me.lblPre6.Name = "lblPre6"
        Me.lblPre6.Size = New System.Drawing.Size(65, 16)
        Me.lblPre6.TabIndex = 60
        Me.lblPre6.Text = "Precio 6"
        Me.lblPre6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre5
        '
        Me.txtPre5.Location = New System.Drawing.Point(75, 79)
        Me.txtPre5.MaxLength = 9
        Me.txtPre5.Name = "txtPre5"
        Me.txtPre5.Size = New System.Drawing.Size(65, 20)
        Me.txtPre5.TabIndex = 4
        Me.txtPre5.Text = "100.00"
        Me.txtPre5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre5, "Precio tabla 5")
        '
        'lblPre5
        '
        Me.lblPre5.Location = New System.Drawing.Point(75, 63)
        Me.lblPre5.Name = "lblPre5"
        Me.lblPre5.Size = New System.Drawing.Size(65, 16)
        Me.lblPre5.TabIndex = 58
        Me.lblPre5.Text = "Precio 5"
        Me.lblPre5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre3
        '
        Me.txtPre3.Location = New System.Drawing.Point(140, 35)
        Me.txtPre3.MaxLength = 9
        Me.txtPre3.Name = "txtPre3"
        Me.txtPre3.Size = New System.Drawing.Size(65, 20)
        Me.txtPre3.TabIndex = 2
        Me.txtPre3.Text = "100.00"
        Me.txtPre3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre3, "Precio tabla 3")
        '
        'lblPre3
        '
        Me.lblPre3.Location = New System.Drawing.Point(140, 19)
        Me.lblPre3.Name = "lblPre3"
        Me.lblPre3.Size = New System.Drawing.Size(65, 16)
        Me.lblPre3.TabIndex = 56
        Me.lblPre3.Text = "Precio 3"
        Me.lblPre3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre2
        '
        Me.txtPre2.Location = New System.Drawing.Point(75, 35)
        Me.txtPre2.MaxLength = 9
        Me.txtPre2.Name = "txtPre2"
        Me.txtPre2.Size = New System.Drawing.Size(65, 20)
        Me.txtPre2.TabIndex = 1
        Me.txtPre2.Text = "100.00"
        Me.txtPre2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre2, "Precio tabla 2")
        '
        'lblPre2
        '
        Me.lblPre2.Location = New System.Drawing.Point(75, 19)
        Me.lblPre2.Name = "lblPre2"
        Me.lblPre2.Size = New System.Drawing.Size(65, 16)
        Me.lblPre2.TabIndex = 54
        Me.lblPre2.Text = "Precio 2"
        Me.lblPre2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPre1
        '
        Me.txtPre1.Location = New System.Drawing.Point(10, 35)
        Me.txtPre1.MaxLength = 9
        Me.txtPre1.Name = "txtPre1"
        Me.txtPre1.Size = New System.Drawing.Size(65, 20)
        Me.txtPre1.TabIndex = 0
        Me.txtPre1.Text = "100.00"
        Me.txtPre1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre1, "Precio tabla 1")
        '
        'lblPre1
        '
        Me.lblPre1.Location = New System.Drawing.Point(10, 19)
        Me.lblPre1.Name = "lblPre1"
        Me.lblPre1.Size = New System.Drawing.Size(65, 16)
        Me.lblPre1.TabIndex = 52
        Me.lblPre1.Text = "Precio 1"
        Me.lblPre1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAdi
        '
        Me.btnAdi.Location = New System.Drawing.Point(301, 134)
        Me.btnAdi.Name = "btnAdi"
        Me.btnAdi.Size = New System.Drawing.Size(75, 23)
        Me.btnAdi.TabIndex = 145
        Me.btnAdi.Text = "Adicionales"
        Me.btnAdi.UseVisualStyleBackColor = True
        Me.btnAdi.Visible = False
        '
        'txtDup
        '
        Me.txtDup.Location = New System.Drawing.Point(334, 4)
        Me.txtDup.MaxLength = 5
        Me.txtDup.Name = "txtDup"
        Me.txtDup.Size = New System.Drawing.Size(39, 20)
        Me.txtDup.TabIndex = 99
        Me.txtDup.Text = "99999"
        Me.txtDup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDup, "Número de PLU")
        '
        'chkDup
        '
        Me.chkDup.AutoSize = True
        Me.chkDup.ForeColor = System.Drawing.Color.Red
        Me.chkDup.Location = New System.Drawing.Point(256, 6)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(46, 17)
        Me.chkDup.TabIndex = 97
        Me.chkDup.Text = "Dup"
        Me.ToolTip1.SetToolTip(Me.chkDup, "Duplicar")
        Me.chkDup.UseVisualStyleBackColor = True
        Me.chkDup.Visible = False
        '
        'chkAntPlu
        '
        Me.chkAntPlu.AutoSize = True
        Me.chkAntPlu.ForeColor = System.Drawing.Color.Red
        Me.chkAntPlu.Location = New System.Drawing.Point(357, 49)
        Me.chkAntPlu.Name = "chkAntPlu"
        Me.chkAntPlu.Size = New System.Drawing.Size(15, 14)
        Me.chkAntPlu.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.chkAntPlu, "Status de Modificador")
        Me.chkAntPlu.UseVisualStyleBackColor = True
        Me.chkAntPlu.Visible = False
        '
        'lblIva
        '
        Me.lblIva.Location = New System.Drawing.Point(156, 108)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(40, 21)
        Me.lblIva.TabIndex = 92
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtCombo4)
        Me.GroupBox7.Controls.Add(Me.txtCombo3)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.txtCombo2)
        Me.GroupBox7.Controls.Add(Me.chkCombo)
        Me.GroupBox7.Controls.Add(Me.txtCombo1)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox7.Location = New System.Drawing.Point(4, 156)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(152, 60)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Combo"
        '
        'txtCombo4
        '
        Me.txtCombo4.ContextMenuStrip = Me.cmsConTab4
        Me.txtCombo4.Location = New System.Drawing.Point(113, 32)
        Me.txtCombo4.MaxLength = 3
        Me.txtCombo4.Name = "txtCombo4"
        Me.txtCombo4.Size = New System.Drawing.Size(29, 20)
        Me.txtCombo4.TabIndex = 3
        Me.txtCombo4.Text = "004"
        Me.ToolTip1.SetToolTip(Me.txtCombo4, "Tablero 4.  Clic derecho para consultar.")
        '
        'cmsConTab4
        '
        Me.cmsConTab4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.cmsConTab4.Name = "cmsConTab"
        Me.cmsConTab4.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar Tableros"
        '
        'txtCombo3
        '
        Me.txtCombo3.ContextMenuStrip = Me.cmsConTab3
        Me.txtCombo3.Location = New System.Drawing.Point(83, 32)
        Me.txtCombo3.MaxLength = 3
        Me.txtCombo3.Name = "txtCombo3"
        Me.txtCombo3.Size = New System.Drawing.Size(29, 20)
        Me.txtCombo3.TabIndex = 2
        Me.txtCombo3.Text = "003"
        Me.ToolTip1.SetToolTip(Me.txtCombo3, "Tablero 3.  Clic derecho para consultar.")
        '
        'cmsConTab3
        '
        Me.cmsConTab3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmsConTab3.Name = "cmsConTab"
        Me.cmsConTab3.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar Tableros"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(23, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 16)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Tableros"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCombo2
        '
        Me.txtCombo2.ContextMenuStrip = Me.cmsConTab2
        Me.txtCombo2.Location = New System.Drawing.Point(53, 32)
        Me.txtCombo2.MaxLength = 3
        Me.txtCombo2.Name = "txtCombo2"
        Me.txtCombo2.Size = New System.Drawing.Size(29, 20)
        Me.txtCombo2.TabIndex = 1
        Me.txtCombo2.Text = "002"
        Me.ToolTip1.SetToolTip(Me.txtCombo2, "Tablero 2.  Clic derecho para consultar.")
        '
        'cmsConTab2
        '
        Me.cmsConTab2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConTab2.Name = "cmsConTab"
        Me.cmsConTab2.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Tableros"
        '
        'chkCombo
        '
        Me.chkCombo.AutoSize = True
        Me.chkCombo.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCombo.Location = New System.Drawing.Point(6, 19)
        Me.chkCombo.Name = "chkCombo"
        Me.chkCombo.Size = New System.Drawing.Size(18, 31)
        Me.chkCombo.TabIndex = 87
        Me.chkCombo.Text = "S"
        Me.ToolTip1.SetToolTip(Me.chkCombo, "Status de combo")
        Me.chkCombo.UseVisualStyleBackColor = True
        '
        'txtCombo1
        '
        Me.txtCombo1.ContextMenuStrip = Me.cmsConTab1
        Me.txtCombo1.Location = New System.Drawing.Point(23, 32)
        Me.txtCombo1.MaxLength = 3
        Me.txtCombo1.Name = "txtCombo1"
        Me.txtCombo1.Size = New System.Drawing.Size(29, 20)
        Me.txtCombo1.TabIndex = 0
        Me.txtCombo1.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtCombo1, "Tablero 1.  Clic derecho para consultar.")
        '
        'cmsConTab1
        '
        Me.cmsConTab1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsConTab1.Name = "cmsConTab"
        Me.cmsConTab1.Size = New System.Drawing.Size(173, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar Tableros"
        '
        'fraDscCla
        '
        Me.fraDscCla.Controls.Add(Me.chkCla5)
        Me.fraDscCla.Controls.Add(Me.chkCla4)
        Me.fraDscCla.Controls.Add(Me.chkCla3)
        Me.fraDscCla.Controls.Add(Me.chkCla2)
        Me.fraDscCla.Controls.Add(Me.chkCla1)
        Me.fraDscCla.Location = New System.Drawing.Point(66, 219)
        Me.fraDscCla.Name = "fraDscCla"
        Me.fraDscCla.Size = New System.Drawing.Size(91, 42)
        Me.fraDscCla.TabIndex = 92
        Me.fraDscCla.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraDscCla, "Descuento por clasificación")
        Me.fraDscCla.Visible = False
        '
        'chkCla5
        '
        Me.chkCla5.AutoSize = True
        Me.chkCla5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCla5.Location = New System.Drawing.Point(71, 9)
        Me.chkCla5.Name = "chkCla5"
        Me.chkCla5.Size = New System.Drawing.Size(19, 31)
        Me.chkCla5.TabIndex = 5
        Me.chkCla5.Text = "O"
        Me.ToolTip1.SetToolTip(Me.chkCla5, "Otros")
        Me.chkCla5.UseVisualStyleBackColor = True
        '
        'chkCla4
        '
        Me.chkCla4.AutoSize = True
        Me.chkCla4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCla4.Location = New System.Drawing.Point(54, 9)
        Me.chkCla4.Name = "chkCla4"
        Me.chkCla4.Size = New System.Drawing.Size(18, 31)
        Me.chkCla4.TabIndex = 4
        Me.chkCla4.Text = "T"
        Me.ToolTip1.SetToolTip(Me.chkCla4, "Tienda")
        Me.chkCla4.UseVisualStyleBackColor = True
        '
        'chkCla3
        '
        Me.chkCla3.AutoSize = True
        Me.chkCla3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCla3.Location = New System.Drawing.Point(37, 9)
        Me.chkCla3.Name = "chkCla3"
        Me.chkCla3.Size = New System.Drawing.Size(18, 31)
        Me.chkCla3.TabIndex = 3
        Me.chkCla3.Text = "C"
        Me.ToolTip1.SetToolTip(Me.chkCla3, "Covers")
        Me.chkCla3.UseVisualStyleBackColor = True
        '
        'chkCla2
        '
        Me.chkCla2.AutoSize = True
        Me.chkCla2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCla2.Location = New System.Drawing.Point(20, 9)
        Me.chkCla2.Name = "chkCla2"
        Me.chkCla2.Size = New System.Drawing.Size(18, 31)
        Me.chkCla2.TabIndex = 2
        Me.chkCla2.Text = "B"
        Me.ToolTip1.SetToolTip(Me.chkCla2, "Bebidas")
        Me.chkCla2.UseVisualStyleBackColor = True
        '
        'chkCla1
        '
        Me.chkCla1.AutoSize = True
        Me.chkCla1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCla1.Location = New System.Drawing.Point(3, 9)
        Me.chkCla1.Name = "chkCla1"
        Me.chkCla1.Size = New System.Drawing.Size(18, 31)
        Me.chkCla1.TabIndex = 0
        Me.chkCla1.Text = "A"
        Me.chkCla1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkCla1, "Alimentos")
        Me.chkCla1.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.DimGray
        Me.Label42.Location = New System.Drawing.Point(301, 50)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(20, 12)
        Me.Label42.TabIndex = 84
        Me.Label42.Text = "12c"
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenuStrip = Me.cmsIva
        Me.txtTabIva.Location = New System.Drawing.Point(142, 109)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(14, 20)
        Me.txtTabIva.TabIndex = 5
        Me.txtTabIva.Text = "0"
        Me.txtTabIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de Iva. Clic derecho para consultar.")
        '
        'cmsIva
        '
        Me.cmsIva.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablasDeIvaToolStripMenuItem, Me.AltaTablasDeIvaToolStripMenuItem})
        Me.cmsIva.Name = "cmsIva"
        Me.cmsIva.Size = New System.Drawing.Size(194, 48)
        '
        'ConsultarTablasDeIvaToolStripMenuItem
        '
        Me.ConsultarTablasDeIvaToolStripMenuItem.Name = "ConsultarTablasDeIvaToolStripMenuItem"
        Me.ConsultarTablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ConsultarTablasDeIvaToolStripMenuItem.Text = "&Consultar tablas de iva"
        '
        'AltaTablasDeIvaToolStripMenuItem
        '
        Me.AltaTablasDeIvaToolStripMenuItem.Name = "AltaTablasDeIvaToolStripMenuItem"
        Me.AltaTablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.AltaTablasDeIvaToolStripMenuItem.Text = "&Alta tablas de iva"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(257, 70)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(76, 12)
        Me.Label45.TabIndex = 86
        Me.Label45.Text = "No habilitar botón"
        Me.ToolTip1.SetToolTip(Me.Label45, "No habilitar botón")
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(4, 87)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(136, 21)
        Me.Label32.TabIndex = 73
        Me.Label32.Text = "Inventario en línea"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraSemana
        '
        Me.fraSemana.Controls.Add(Me.chkDom)
        Me.fraSemana.Controls.Add(Me.chkSab)
        Me.fraSemana.Controls.Add(Me.chkVie)
        Me.fraSemana.Controls.Add(Me.chkJue)
        Me.fraSemana.Controls.Add(Me.chkMie)
        Me.fraSemana.Controls.Add(Me.chkMar)
        Me.fraSemana.Controls.Add(Me.chkLun)
        Me.fraSemana.Location = New System.Drawing.Point(255, 81)
        Me.fraSemana.Name = "fraSemana"
        Me.fraSemana.Size = New System.Drawing.Size(120, 46)
        Me.fraSemana.TabIndex = 85
        Me.fraSemana.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraSemana, "No habilitar plu")
        '
        'chkDom
        '
        Me.chkDom.AutoSize = True
        Me.chkDom.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkDom.Location = New System.Drawing.Point(98, 9)
        Me.chkDom.Name = "chkDom"
        Me.chkDom.Size = New System.Drawing.Size(19, 31)
        Me.chkDom.TabIndex = 7
        Me.chkDom.Text = "D"
        Me.ToolTip1.SetToolTip(Me.chkDom, "Domingo")
        Me.chkDom.UseVisualStyleBackColor = True
        '
        'chkSab
        '
        Me.chkSab.AutoSize = True
        Me.chkSab.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkSab.Location = New System.Drawing.Point(82, 9)
        Me.chkSab.Name = "chkSab"
        Me.chkSab.Size = New System.Drawing.Size(18, 31)
        Me.chkSab.TabIndex = 6
        Me.chkSab.Text = "S"
        Me.ToolTip1.SetToolTip(Me.chkSab, "Sábado")
        Me.chkSab.UseVisualStyleBackColor = True
        '
        'chkVie
        '
        Me.chkVie.AutoSize = True
        Me.chkVie.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkVie.Location = New System.Drawing.Point(66, 9)
        Me.chkVie.Name = "chkVie"
        Me.chkVie.Size = New System.Drawing.Size(18, 31)
        Me.chkVie.TabIndex = 5
        Me.chkVie.Text = "V"
        Me.ToolTip1.SetToolTip(Me.chkVie, "Viernes")
        Me.chkVie.UseVisualStyleBackColor = True
        '
        'chkJue
        '
        Me.chkJue.AutoSize = True
        Me.chkJue.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkJue.Location = New System.Drawing.Point(51, 9)
        Me.chkJue.Name = "chkJue"
        Me.chkJue.Size = New System.Drawing.Size(16, 31)
        Me.chkJue.TabIndex = 4
        Me.chkJue.Text = "J"
        Me.ToolTip1.SetToolTip(Me.chkJue, "Jueves")
        Me.chkJue.UseVisualStyleBackColor = True
        '
        'chkMie
        '
        Me.chkMie.AutoSize = True
        Me.chkMie.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkMie.Location = New System.Drawing.Point(33, 9)
        Me.chkMie.Name = "chkMie"
        Me.chkMie.Size = New System.Drawing.Size(20, 31)
        Me.chkMie.TabIndex = 3
        Me.chkMie.Text = "M"
        Me.ToolTip1.SetToolTip(Me.chkMie, "Miércoles")
        Me.chkMie.UseVisualStyleBackColor = True
        '
        'chkMar
        '
        Me.chkMar.AutoSize = True
        Me.chkMar.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkMar.Location = New System.Drawing.Point(17, 9)
        Me.chkMar.Name = "chkMar"
        Me.chkMar.Size = New System.Drawing.Size(20, 31)
        Me.chkMar.TabIndex = 2
        Me.chkMar.Text = "M"
        Me.ToolTip1.SetToolTip(Me.chkMar, "Martes")
        Me.chkMar.UseVisualStyleBackColor = True
        '
        'chkLun
        '
        Me.chkLun.AutoSize = True
        Me.chkLun.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkLun.Location = New System.Drawing.Point(3, 9)
        Me.chkLun.Name = "chkLun"
        Me.chkLun.Size = New System.Drawing.Size(17, 31)
        Me.chkLun.TabIndex = 0
        Me.chkLun.Text = "L"
        Me.chkLun.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkLun, "Lunes")
        Me.chkLun.UseVisualStyleBackColor = True
        '
        'txtInv
        '
        Me.txtInv.Location = New System.Drawing.Point(142, 88)
        Me.txtInv.MaxLength = 4
        Me.txtInv.Name = "txtInv"
        Me.txtInv.Size = New System.Drawing.Size(32, 20)
        Me.txtInv.TabIndex = 4
        Me.txtInv.Text = "9999"
        Me.ToolTip1.SetToolTip(Me.txtInv, "Inventario en línea")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(4, 108)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(136, 21)
        Me.Label33.TabIndex = 82
        Me.Label33.Text = "Tabla de Iva"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(356, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 12)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "24c"
        '
        'chkMod
        '
        Me.chkMod.AutoSize = True
        Me.chkMod.ForeColor = System.Drawing.Color.Red
        Me.chkMod.Location = New System.Drawing.Point(189, 6)
        Me.chkMod.Name = "chkMod"
        Me.chkMod.Size = New System.Drawing.Size(47, 17)
        Me.chkMod.TabIndex = 50
        Me.chkMod.Text = "Mod"
        Me.ToolTip1.SetToolTip(Me.chkMod, "Status de Modificador")
        Me.chkMod.UseVisualStyleBackColor = True
        '
        'lblTabMod
        '
        Me.lblTabMod.Location = New System.Drawing.Point(4, 66)
        Me.lblTabMod.Name = "lblTabMod"
        Me.lblTabMod.Size = New System.Drawing.Size(136, 21)
        Me.lblTabMod.TabIndex = 49
        Me.lblTabMod.Text = "Tablero de modificadores"
        Me.lblTabMod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomC
        '
        Me.txtNomC.Location = New System.Drawing.Point(142, 46)
        Me.txtNomC.MaxLength = 40
        Me.txtNomC.Name = "txtNomC"
        Me.txtNomC.Size = New System.Drawing.Size(153, 20)
        Me.txtNomC.TabIndex = 2
        Me.txtNomC.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomC, "Nombre corto del Plu")
        '
        'fraAdi
        '
        Me.fraAdi.Controls.Add(Me.txtAdi9)
        Me.fraAdi.Controls.Add(Me.Label4)
        Me.fraAdi.Controls.Add(Me.txtAdi8)
        Me.fraAdi.Controls.Add(Me.Label5)
        Me.fraAdi.Controls.Add(Me.txtAdi4)
        Me.fraAdi.Controls.Add(Me.Label8)
        Me.fraAdi.Controls.Add(Me.txtAdi7)
        Me.fraAdi.Controls.Add(Me.Label9)
        Me.fraAdi.Controls.Add(Me.txtAdi6)
        Me.fraAdi.Controls.Add(Me.Label10)
        Me.fraAdi.Controls.Add(Me.txtAdi5)
        Me.fraAdi.Controls.Add(Me.Label11)
        Me.fraAdi.Controls.Add(Me.txtAdi3)
        Me.fraAdi.Controls.Add(Me.Label12)
        Me.fraAdi.Controls.Add(Me.txtAdi2)
        Me.fraAdi.Controls.Add(Me.Label17)
        Me.fraAdi.Controls.Add(Me.txtAdi1)
        Me.fraAdi.Controls.Add(Me.Label18)
        Me.fraAdi.Location = New System.Drawing.Point(163, 156)
        Me.fraAdi.Name = "fraAdi"
        Me.fraAdi.Size = New System.Drawing.Size(212, 150)
        Me.fraAdi.TabIndex = 7
        Me.fraAdi.TabStop = False
        Me.fraAdi.Text = "Adicionales para combos"
        '
        'txtAdi9
        '
        Me.txtAdi9.Location = New System.Drawing.Point(140, 123)
        Me.txtAdi9.MaxLength = 9
        Me.txtAdi9.Name = "txtAdi9"
        Me.txtAdi9.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi9.TabIndex = 8
        Me.txtAdi9.Text = "100.00"
        Me.txtAdi9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi9, "Precio tabla 9.  Iimporte de comisiones o bonos.")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(140, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 16)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Precio 9"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi8
        '
        Me.txtAdi8.Location = New System.Drawing.Point(75, 123)
        Me.txtAdi8.MaxLength = 9
        Me.txtAdi8.Name = "txtAdi8"
        Me.txtAdi8.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi8.TabIndex = 7
        Me.txtAdi8.Text = "100.00"
        Me.txtAdi8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi8, "Precio tabla 8. Puntos a acumular.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(75, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Precio 8"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label5, "Puntos en método 2 para acumular")
        '
        'txtAdi4
        '
        Me.txtAdi4.Location = New System.Drawing.Point(10, 79)
        Me.txtAdi4.MaxLength = 9
        Me.txtAdi4.Name = "txtAdi4"
        Me.txtAdi4.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi4.TabIndex = 3
        Me.txtAdi4.Text = "100.00"
        Me.txtAdi4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi4, "Precio tabla 4")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 16)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Precio 4"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi7
        '
        Me.txtAdi7.Location = New System.Drawing.Point(10, 123)
        Me.txtAdi7.MaxLength = 9
        Me.txtAdi7.Name = "txtAdi7"
        Me.txtAdi7.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi7.TabIndex = 6
        Me.txtAdi7.Text = "100.00"
        Me.txtAdi7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi7, "Precio tabla 7. Importe diferencia de precio en combo macro.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 16)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Precio 7"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi6
        '
        Me.txtAdi6.Location = New System.Drawing.Point(140, 79)
        Me.txtAdi6.MaxLength = 9
        Me.txtAdi6.Name = "txtAdi6"
        Me.txtAdi6.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi6.TabIndex = 5
        Me.txtAdi6.Text = "100.00"
        Me.txtAdi6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi6, "Precio tabla 6. Cantidad en combo cubeta.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(140, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 16)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Precio 6"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi5
        '
        Me.txtAdi5.Location = New System.Drawing.Point(75, 79)
        Me.txtAdi5.MaxLength = 9
        Me.txtAdi5.Name = "txtAdi5"
        Me.txtAdi5.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi5.TabIndex = 4
        Me.txtAdi5.Text = "100.00"
        Me.txtAdi5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi5, "Precio tabla 5")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(75, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 16)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Precio 5"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi3
        '
        Me.txtAdi3.Location = New System.Drawing.Point(140, 35)
        Me.txtAdi3.MaxLength = 9
        Me.txtAdi3.Name = "txtAdi3"
        Me.txtAdi3.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi3.TabIndex = 2
        Me.txtAdi3.Text = "100.00"
        Me.txtAdi3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi3, "Precio tabla 3")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(140, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 16)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Precio 3"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi2
        '
        Me.txtAdi2.Location = New System.Drawing.Point(75, 35)
        Me.txtAdi2.MaxLength = 9
        Me.txtAdi2.Name = "txtAdi2"
        Me.txtAdi2.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi2.TabIndex = 1
        Me.txtAdi2.Text = "100.00"
        Me.txtAdi2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi2, "Precio tabla 2")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(75, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 16)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Precio 2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAdi1
        '
        Me.txtAdi1.Location = New System.Drawing.Point(10, 35)
        Me.txtAdi1.MaxLength = 9
        Me.txtAdi1.Name = "txtAdi1"
        Me.txtAdi1.Size = New System.Drawing.Size(65, 20)
        Me.txtAdi1.TabIndex = 0
        Me.txtAdi1.Text = "100.00"
        Me.txtAdi1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAdi1, "Precio tabla 1")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 16)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "Precio 1"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTab
        '
        Me.lblTab.ForeColor = System.Drawing.Color.DimGray
        Me.lblTab.Location = New System.Drawing.Point(171, 67)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Size = New System.Drawing.Size(204, 20)
        Me.lblTab.TabIndex = 47
        Me.lblTab.Text = "BEBIDAS"
        Me.lblTab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTab, "Nombre del tablero")
        '
        'txtTab
        '
        Me.txtTab.ContextMenuStrip = Me.cmsConTab
        Me.txtTab.Location = New System.Drawing.Point(142, 67)
        Me.txtTab.MaxLength = 3
        Me.txtTab.Name = "txtTab"
        Me.txtTab.Size = New System.Drawing.Size(29, 20)
        Me.txtTab.TabIndex = 3
        Me.txtTab.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtTab, "Tablero.  Clic derecho para consultar.")
        '
        'cmsConTab
        '
        Me.cmsConTab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeTablerosToolStripMenuItem, Me.ConsultarTablerosToolStripMenuItem})
        Me.cmsConTab.Name = "cmsConTab"
        Me.cmsConTab.Size = New System.Drawing.Size(173, 48)
        '
        'AltaDeTablerosToolStripMenuItem
        '
        Me.AltaDeTablerosToolStripMenuItem.Name = "AltaDeTablerosToolStripMenuItem"
        Me.AltaDeTablerosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AltaDeTablerosToolStripMenuItem.Text = "&Alta de tableros"
        '
        'ConsultarTablerosToolStripMenuItem
        '
        Me.ConsultarTablerosToolStripMenuItem.Name = "ConsultarTablerosToolStripMenuItem"
        Me.ConsultarTablerosToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ConsultarTablerosToolStripMenuItem.Text = "&Consultar Tableros"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 21)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Nombre corto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomL
        '
        Me.txtNomL.Location = New System.Drawing.Point(142, 25)
        Me.txtNomL.MaxLength = 150
        Me.txtNomL.Name = "txtNomL"
        Me.txtNomL.Size = New System.Drawing.Size(208, 20)
        Me.txtNomL.TabIndex = 1
        Me.txtNomL.Text = "COCA COLA"
        Me.ToolTip1.SetToolTip(Me.txtNomL, "Nombre completo del Plu")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Nombre en nota de venta"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(4, 3)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(136, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Número de Plu"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraPluDia
        '
        Me.fraPluDia.Controls.Add(Me.lblDom)
        Me.fraPluDia.Controls.Add(Me.btnDom)
        Me.fraPluDia.Controls.Add(Me.lblSab)
        Me.fraPluDia.Controls.Add(Me.btnSab)
        Me.fraPluDia.Controls.Add(Me.lblVie)
        Me.fraPluDia.Controls.Add(Me.btnVie)
        Me.fraPluDia.Controls.Add(Me.lblJue)
        Me.fraPluDia.Controls.Add(Me.btnJue)
        Me.fraPluDia.Controls.Add(Me.lblMie)
        Me.fraPluDia.Controls.Add(Me.btnMie)
        Me.fraPluDia.Controls.Add(Me.lblMar)
        Me.fraPluDia.Controls.Add(Me.btnMar)
        Me.fraPluDia.Controls.Add(Me.lblLun)
        Me.fraPluDia.Controls.Add(Me.btnLun)
        Me.fraPluDia.Location = New System.Drawing.Point(8, 360)
        Me.fraPluDia.Name = "fraPluDia"
        Me.fraPluDia.Size = New System.Drawing.Size(292, 69)
        Me.fraPluDia.TabIndex = 47
        Me.fraPluDia.TabStop = False
        Me.fraPluDia.Text = "Plu por día de la semana"
        '
        'lblDom
        '
        Me.lblDom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDom.Location = New System.Drawing.Point(246, 47)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(40, 16)
        Me.lblDom.TabIndex = 81
        Me.lblDom.Text = "31107"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domingo")
        '
        'btnDom
        '
        Me.btnDom.BackgroundImage = CType(resources.GetObject("btnDom.BackgroundImage"), System.Drawing.Image)
        Me.btnDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDom.Location = New System.Drawing.Point(246, 17)
        Me.btnDom.Name = "btnDom"
        Me.btnDom.Size = New System.Drawing.Size(40, 30)
        Me.btnDom.TabIndex = 80
        Me.btnDom.Text = "Dom"
        Me.ToolTip1.SetToolTip(Me.btnDom, "Domingo")
        Me.btnDom.UseVisualStyleBackColor = True
        '
        'lblSab
        '
        Me.lblSab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSab.Location = New System.Drawing.Point(206, 47)
        Me.lblSab.Name = "lblSab"
        Me.lblSab.Size = New System.Drawing.Size(40, 16)
        Me.lblSab.TabIndex = 79
        Me.lblSab.Text = "31106"
        Me.lblSab.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblSab, "Sábado")
        '
        'btnSab
        '
        Me.btnSab.BackgroundImage = CType(resources.GetObject("btnSab.BackgroundImage"), System.Drawing.Image)
        Me.btnSab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSab.Location = New System.Drawing.Point(206, 17)
        Me.btnSab.Name = "btnSab"
        Me.btnSab.Size = New System.Drawing.Size(40, 30)
        Me.btnSab.TabIndex = 78
        Me.btnSab.Text = "Sab"
        Me.ToolTip1.SetToolTip(Me.btnSab, "Sábado")
        Me.btnSab.UseVisualStyleBackColor = True
        '
        'lblVie
        '
        Me.lblVie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVie.Location = New System.Drawing.Point(166, 47)
        Me.lblVie.Name = "lblVie"
        Me.lblVie.Size = New System.Drawing.Size(40, 16)
        Me.lblVie.TabIndex = 77
        Me.lblVie.Text = "31105"
        Me.lblVie.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblVie, "Viernes")
        '
        'btnVie
        '
        Me.btnVie.BackgroundImage = CType(resources.GetObject("btnVie.BackgroundImage"), System.Drawing.Image)
        Me.btnVie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnVie.Location = New System.Drawing.Point(166, 17)
        Me.btnVie.Name = "btnVie"
        Me.btnVie.Size = New System.Drawing.Size(40, 30)
        Me.btnVie.TabIndex = 76
        Me.btnVie.Text = "Vie"
        Me.ToolTip1.SetToolTip(Me.btnVie, "Viernes")
        Me.btnVie.UseVisualStyleBackColor = True
        '
        'lblJue
        '
        Me.lblJue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJue.Location = New System.Drawing.Point(126, 47)
        Me.lblJue.Name = "lblJue"
        Me.lblJue.Size = New System.Drawing.Size(40, 16)
        Me.lblJue.TabIndex = 75
        Me.lblJue.Text = "31104"
        Me.lblJue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblJue, "Jueves")
        '
        'btnJue
        '
        Me.btnJue.BackgroundImage = CType(resources.GetObject("btnJue.BackgroundImage"), System.Drawing.Image)
        Me.btnJue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJue.Location = New System.Drawing.Point(126, 17)
        Me.btnJue.Name = "btnJue"
        Me.btnJue.Size = New System.Drawing.Size(40, 30)
        Me.btnJue.TabIndex = 74
        Me.btnJue.Text = "Jue"
        Me.ToolTip1.SetToolTip(Me.btnJue, "Jueves")
        Me.btnJue.UseVisualStyleBackColor = True
        '
        'lblMie
        '
        Me.lblMie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMie.Location = New System.Drawing.Point(86, 47)
        Me.lblMie.Name = "lblMie"
        Me.lblMie.Size = New System.Drawing.Size(40, 16)
        Me.lblMie.TabIndex = 73
        Me.lblMie.Text = "31103"
        Me.lblMie.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblMie, "Miércoles")
        '
        'btnMie
        '
        Me.btnMie.BackgroundImage = CType(resources.GetObject("btnMie.BackgroundImage"), System.Drawing.Image)
        Me.btnMie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMie.Location = New System.Drawing.Point(86, 17)
        Me.btnMie.Name = "btnMie"
        Me.btnMie.Size = New System.Drawing.Size(40, 30)
        Me.btnMie.TabIndex = 72
        Me.btnMie.Text = "Mie"
        Me.ToolTip1.SetToolTip(Me.btnMie, "Miércoles")
        Me.btnMie.UseVisualStyleBackColor = True
        '
        'lblMar
        '
        Me.lblMar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMar.Location = New System.Drawing.Point(46, 47)
        Me.lblMar.Name = "lblMar"
        Me.lblMar.Size = New System.Drawing.Size(40, 16)
        Me.lblMar.TabIndex = 71
        Me.lblMar.Text = "31102"
        Me.lblMar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblMar, "Martes")
        '
        'btnMar
        '
        Me.btnMar.BackgroundImage = CType(resources.GetObject("btnMar.BackgroundImage"), System.Drawing.Image)
        Me.btnMar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMar.Location = New System.Drawing.Point(46, 17)
        Me.btnMar.Name = "btnMar"
        Me.btnMar.Size = New System.Drawing.Size(40, 30)
        Me.btnMar.TabIndex = 70
        Me.btnMar.Text = "Mar"
        Me.ToolTip1.SetToolTip(Me.btnMar, "Martes")
        Me.btnMar.UseVisualStyleBackColor = True
        '
        'lblLun
        '
        Me.lblLun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLun.Location = New System.Drawing.Point(6, 47)
        Me.lblLun.Name = "lblLun"
        Me.lblLun.Size = New System.Drawing.Size(40, 16)
        Me.lblLun.TabIndex = 69
        Me.lblLun.Text = "31101"
        Me.lblLun.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblLun, "Lunes")
        '
        'btnLun
        '
        Me.btnLun.BackgroundImage = CType(resources.GetObject("btnLun.BackgroundImage"), System.Drawing.Image)
        Me.btnLun.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLun.Location = New System.Drawing.Point(6, 17)
        Me.btnLun.Name = "btnLun"
        Me.btnLun.Size = New System.Drawing.Size(40, 30)
        Me.btnLun.TabIndex = 66
        Me.btnLun.Text = "Lun"
        Me.ToolTip1.SetToolTip(Me.btnLun, "Lunes")
        Me.btnLun.UseVisualStyleBackColor = True
        '
        'cmsCmb
        '
        Me.cmsCmb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5})
        Me.cmsCmb.Name = "cmsConTab"
        Me.cmsCmb.Size = New System.Drawing.Size(153, 26)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem5.Text = "Alta de combo"
        '
        'chkSolProp
        '
        Me.chkSolProp.AutoSize = True
        Me.chkSolProp.Location = New System.Drawing.Point(6, 5)
        Me.chkSolProp.Name = "chkSolProp"
        Me.chkSolProp.Size = New System.Drawing.Size(187, 17)
        Me.chkSolProp.TabIndex = 71
        Me.chkSolProp.Text = "Solicitar propina en forma de pago"
        Me.ToolTip1.SetToolTip(Me.chkSolProp, "Solicitar propina en forma de pago")
        Me.chkSolProp.UseVisualStyleBackColor = True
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
        Me.imlToolBar.Images.SetKeyName(15, "MOVE.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "APPTL.ICO")
        Me.imlToolBar.Images.SetKeyName(17, "BPAD02A.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "SINEWAVE.ICO")
        Me.imlToolBar.Images.SetKeyName(19, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(20, "AliHamburguesa.JPG")
        Me.imlToolBar.Images.SetKeyName(21, "combo1.jpg")
        Me.imlToolBar.Images.SetKeyName(22, "combo3.jpg")
        Me.imlToolBar.Images.SetKeyName(23, "combo4.jpg")
        Me.imlToolBar.Images.SetKeyName(24, "combo5.jpg")
        Me.imlToolBar.Images.SetKeyName(25, "combo6.jpg")
        Me.imlToolBar.Images.SetKeyName(26, "MayMin.jpg")
        Me.imlToolBar.Images.SetKeyName(27, "MayMin2.jpg")
        Me.imlToolBar.Images.SetKeyName(28, "MayMin3.jpg")
        Me.imlToolBar.Images.SetKeyName(29, "motocicleta.jpg")
        Me.imlToolBar.Images.SetKeyName(30, "Printer2.ico")
        Me.imlToolBar.Images.SetKeyName(31, "PP8000.ico")
        Me.imlToolBar.Images.SetKeyName(32, "InformationIcon.jpg")
        '
        'chkSolPerAut
        '
        Me.chkSolPerAut.AutoSize = True
        Me.chkSolPerAut.Location = New System.Drawing.Point(6, 21)
        Me.chkSolPerAut.Name = "chkSolPerAut"
        Me.chkSolPerAut.Size = New System.Drawing.Size(211, 17)
        Me.chkSolPerAut.TabIndex = 0
        Me.chkSolPerAut.Text = "Plu especial:  Sólo personal autorizado."
        Me.ToolTip1.SetToolTip(Me.chkSolPerAut, "Plu especial:  Sólo por personal autorizado.")
        Me.chkSolPerAut.UseVisualStyleBackColor = True
        '
        'chkNotDup
        '
        Me.chkNotDup.AutoSize = True
        Me.chkNotDup.Location = New System.Drawing.Point(6, 37)
        Me.chkNotDup.Name = "chkNotDup"
        Me.chkNotDup.Size = New System.Drawing.Size(242, 17)
        Me.chkNotDup.TabIndex = 1
        Me.chkNotDup.Text = "Imprimir copia de nota para el cliente al cobrar"
        Me.ToolTip1.SetToolTip(Me.chkNotDup, "Imprimir copia de nota para el cliente al cobrar")
        Me.chkNotDup.UseVisualStyleBackColor = True
        '
        'chkInvLin
        '
        Me.chkInvLin.AutoSize = True
        Me.chkInvLin.Location = New System.Drawing.Point(6, 69)
        Me.chkInvLin.Name = "chkInvLin"
        Me.chkInvLin.Size = New System.Drawing.Size(155, 17)
        Me.chkInvLin.TabIndex = 2
        Me.chkInvLin.Text = "Habilitar inventario en línea"
        Me.ToolTip1.SetToolTip(Me.chkInvLin, "Habilitar inventario en línea")
        Me.chkInvLin.UseVisualStyleBackColor = True
        '
        'chkPluAgo
        '
        Me.chkPluAgo.AutoSize = True
        Me.chkPluAgo.Location = New System.Drawing.Point(6, 85)
        Me.chkPluAgo.Name = "chkPluAgo"
        Me.chkPluAgo.Size = New System.Drawing.Size(123, 17)
        Me.chkPluAgo.TabIndex = 3
        Me.chkPluAgo.Text = "Habilitar plu agotado"
        Me.ToolTip1.SetToolTip(Me.chkPluAgo, "Habilitar plu agotado")
        Me.chkPluAgo.UseVisualStyleBackColor = True
        '
        'grdPlu
        '
        Me.grdPlu.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPlu.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPlu.CaptionForeColor = System.Drawing.Color.White
        Me.grdPlu.CaptionText = "      CATALOGO  DE  PLUS"
        Me.grdPlu.CaptionVisible = False
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(6, 6)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.ReadOnly = True
        Me.grdPlu.Size = New System.Drawing.Size(303, 364)
        Me.grdPlu.TabIndex = 58
        Me.grdPlu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Clic para seleccionar Plu")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPlu
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPlu"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = " Plu"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "            Descripción"
        Me.Nombre.MappingName = "aNomL"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 237
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(45, 376)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 20)
        Me.lblReg.TabIndex = 109
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'chkAut
        '
        Me.chkAut.AutoSize = True
        Me.chkAut.Location = New System.Drawing.Point(10, 378)
        Me.chkAut.Name = "chkAut"
        Me.chkAut.Size = New System.Drawing.Size(33, 17)
        Me.chkAut.TabIndex = 110
        Me.chkAut.Text = "A"
        Me.ToolTip1.SetToolTip(Me.chkAut, "Avance automático para Inventario en línea o plataforma")
        Me.chkAut.UseVisualStyleBackColor = True
        '
        'chkPagMayDeb
        '
        Me.chkPagMayDeb.AutoSize = True
        Me.chkPagMayDeb.Location = New System.Drawing.Point(6, 101)
        Me.chkPagMayDeb.Name = "chkPagMayDeb"
        Me.chkPagMayDeb.Size = New System.Drawing.Size(141, 17)
        Me.chkPagMayDeb.TabIndex = 72
        Me.chkPagMayDeb.Text = "No permitir pago > Debe"
        Me.ToolTip1.SetToolTip(Me.chkPagMayDeb, "No permitir pago > Debe")
        Me.chkPagMayDeb.UseVisualStyleBackColor = True
        '
        'chkRedEnt
        '
        Me.chkRedEnt.AutoSize = True
        Me.chkRedEnt.Location = New System.Drawing.Point(6, 117)
        Me.chkRedEnt.Name = "chkRedEnt"
        Me.chkRedEnt.Size = New System.Drawing.Size(234, 17)
        Me.chkRedEnt.TabIndex = 74
        Me.chkRedEnt.Text = "Redondear a entero descuentos y cortesías"
        Me.ToolTip1.SetToolTip(Me.chkRedEnt, "Redondear a entero en descuentos y cortesías")
        Me.chkRedEnt.UseVisualStyleBackColor = True
        '
        'chkSolPesBas
        '
        Me.chkSolPesBas.AutoSize = True
        Me.chkSolPesBas.Location = New System.Drawing.Point(6, 133)
        Me.chkSolPesBas.Name = "chkSolPesBas"
        Me.chkSolPesBas.Size = New System.Drawing.Size(144, 17)
        Me.chkSolPesBas.TabIndex = 75
        Me.chkSolPesBas.Text = "Solicitar peso de báscula"
        Me.ToolTip1.SetToolTip(Me.chkSolPesBas, "Solicitar peso de báscula")
        Me.chkSolPesBas.UseVisualStyleBackColor = True
        '
        'chkSolTarjCre
        '
        Me.chkSolTarjCre.AutoSize = True
        Me.chkSolTarjCre.Location = New System.Drawing.Point(6, 196)
        Me.chkSolTarjCre.Name = "chkSolTarjCre"
        Me.chkSolTarjCre.Size = New System.Drawing.Size(145, 17)
        Me.chkSolTarjCre.TabIndex = 76
        Me.chkSolTarjCre.Text = "Solicitar tarjeta de crédito"
        Me.ToolTip1.SetToolTip(Me.chkSolTarjCre, "Solicitar tarjeta de crédito")
        Me.chkSolTarjCre.UseVisualStyleBackColor = True
        '
        'chkSujPagCms
        '
        Me.chkSujPagCms.AutoSize = True
        Me.chkSujPagCms.Location = New System.Drawing.Point(6, 228)
        Me.chkSujPagCms.Name = "chkSujPagCms"
        Me.chkSujPagCms.Size = New System.Drawing.Size(206, 17)
        Me.chkSujPagCms.TabIndex = 77
        Me.chkSujPagCms.Text = "Sujeto a pago de comisión por mesero"
        Me.ToolTip1.SetToolTip(Me.chkSujPagCms, "Sujeto a pago de comisión por mesero")
        Me.chkSujPagCms.UseVisualStyleBackColor = True
        '
        'chkSujPagBon
        '
        Me.chkSujPagBon.AutoSize = True
        Me.chkSujPagBon.Location = New System.Drawing.Point(6, 244)
        Me.chkSujPagBon.Name = "chkSujPagBon"
        Me.chkSujPagBon.Size = New System.Drawing.Size(182, 17)
        Me.chkSujPagBon.TabIndex = 78
        Me.chkSujPagBon.Text = "Sujeto a pago de bono vendedor"
        Me.ToolTip1.SetToolTip(Me.chkSujPagBon, "Sujeto a pago de bono vendedor")
        Me.chkSujPagBon.UseVisualStyleBackColor = True
        '
        'chkNoAcumPtos
        '
        Me.chkNoAcumPtos.AutoSize = True
        Me.chkNoAcumPtos.Location = New System.Drawing.Point(6, 260)
        Me.chkNoAcumPtos.Name = "chkNoAcumPtos"
        Me.chkNoAcumPtos.Size = New System.Drawing.Size(136, 17)
        Me.chkNoAcumPtos.TabIndex = 79
        Me.chkNoAcumPtos.Text = "No acumula puntos Vip"
        Me.ToolTip1.SetToolTip(Me.chkNoAcumPtos, "No acumula puntos Vip")
        Me.chkNoAcumPtos.UseVisualStyleBackColor = True
        '
        'chkCmbMac
        '
        Me.chkCmbMac.AutoSize = True
        Me.chkCmbMac.Location = New System.Drawing.Point(6, 148)
        Me.chkCmbMac.Name = "chkCmbMac"
        Me.chkCmbMac.Size = New System.Drawing.Size(97, 17)
        Me.chkCmbMac.TabIndex = 76
        Me.chkCmbMac.Text = "Combo macro. "
        Me.ToolTip1.SetToolTip(Me.chkCmbMac, "Combo macro. ")
        Me.chkCmbMac.UseVisualStyleBackColor = True
        '
        'chkSolCom
        '
        Me.chkSolCom.AutoSize = True
        Me.chkSolCom.Location = New System.Drawing.Point(6, 180)
        Me.chkSolCom.Name = "chkSolCom"
        Me.chkSolCom.Size = New System.Drawing.Size(219, 17)
        Me.chkSolCom.TabIndex = 77
        Me.chkSolCom.Text = "Solicitar comentario en forma de pago 94"
        Me.ToolTip1.SetToolTip(Me.chkSolCom, "Solicitar comentario en forma de pago 94")
        Me.chkSolCom.UseVisualStyleBackColor = True
        '
        'chkPluAbi
        '
        Me.chkPluAbi.AutoSize = True
        Me.chkPluAbi.Location = New System.Drawing.Point(6, 276)
        Me.chkPluAbi.Name = "chkPluAbi"
        Me.chkPluAbi.Size = New System.Drawing.Size(77, 17)
        Me.chkPluAbi.TabIndex = 80
        Me.chkPluAbi.Text = "Plu Abierto"
        Me.ToolTip1.SetToolTip(Me.chkPluAbi, "Plu abierto")
        Me.chkPluAbi.UseVisualStyleBackColor = True
        '
        'chkPluTie
        '
        Me.chkPluTie.AutoSize = True
        Me.chkPluTie.Location = New System.Drawing.Point(6, 308)
        Me.chkPluTie.Name = "chkPluTie"
        Me.chkPluTie.Size = New System.Drawing.Size(90, 17)
        Me.chkPluTie.TabIndex = 81
        Me.chkPluTie.Text = "Plu de tiempo"
        Me.ToolTip1.SetToolTip(Me.chkPluTie, "Plu de tiempo")
        Me.chkPluTie.UseVisualStyleBackColor = True
        '
        'chkPreZro
        '
        Me.chkPreZro.AutoSize = True
        Me.chkPreZro.Location = New System.Drawing.Point(6, 324)
        Me.chkPreZro.Name = "chkPreZro"
        Me.chkPreZro.Size = New System.Drawing.Size(116, 17)
        Me.chkPreZro.TabIndex = 82
        Me.chkPreZro.Text = "Permitir precio cero"
        Me.ToolTip1.SetToolTip(Me.chkPreZro, "Permitir precio cero")
        Me.chkPreZro.UseVisualStyleBackColor = True
        '
        'chkSolRef
        '
        Me.chkSolRef.AutoSize = True
        Me.chkSolRef.Location = New System.Drawing.Point(6, 356)
        Me.chkSolRef.Name = "chkSolRef"
        Me.chkSolRef.Size = New System.Drawing.Size(319, 17)
        Me.chkSolRef.TabIndex = 83
        Me.chkSolRef.Text = "Solicitar referencia (Para formas de pago, Ejemplo:  Uber Eats)"
        Me.ToolTip1.SetToolTip(Me.chkSolRef, "Solicitar referencia (Para formas de pago, Ejemplo:  Uber Eats)")
        Me.chkSolRef.UseVisualStyleBackColor = True
        '
        'chkDscPre1
        '
        Me.chkDscPre1.AutoSize = True
        Me.chkDscPre1.Location = New System.Drawing.Point(6, 388)
        Me.chkDscPre1.Name = "chkDscPre1"
        Me.chkDscPre1.Size = New System.Drawing.Size(286, 17)
        Me.chkDscPre1.TabIndex = 84
        Me.chkDscPre1.Text = "Utilizar porcentaje de descuento indicado en precio 1.  "
        Me.ToolTip1.SetToolTip(Me.chkDscPre1, "Utilizar descuento indicado en precio 1. Aplica en 943, 929 e iva incluido.")
        Me.chkDscPre1.UseVisualStyleBackColor = True
        '
        'cmbImg
        '
        Me.cmbImg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImg.FormattingEnabled = True
        Me.cmbImg.Items.AddRange(New Object() {"", "Imagen"})
        Me.cmbImg.Location = New System.Drawing.Point(711, 627)
        Me.cmbImg.Name = "cmbImg"
        Me.cmbImg.Size = New System.Drawing.Size(14, 21)
        Me.cmbImg.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.cmbImg, "Seleccionar imagen")
        Me.cmbImg.Visible = False
        '
        'chkPagWeb
        '
        Me.chkPagWeb.AutoSize = True
        Me.chkPagWeb.Location = New System.Drawing.Point(6, 420)
        Me.chkPagWeb.Name = "chkPagWeb"
        Me.chkPagWeb.Size = New System.Drawing.Size(277, 17)
        Me.chkPagWeb.TabIndex = 85
        Me.chkPagWeb.Text = "Pagado ordenes  Web. Aplica a 92 tarjeta de crédito."
        Me.ToolTip1.SetToolTip(Me.chkPagWeb, "Pagado ordenes  Web. Aplica a 92 tarjeta de crédito.")
        Me.chkPagWeb.UseVisualStyleBackColor = True
        '
        'chkCmbMacAut
        '
        Me.chkCmbMacAut.AutoSize = True
        Me.chkCmbMacAut.Location = New System.Drawing.Point(6, 451)
        Me.chkCmbMacAut.Name = "chkCmbMacAut"
        Me.chkCmbMacAut.Size = New System.Drawing.Size(288, 17)
        Me.chkCmbMacAut.TabIndex = 86
        Me.chkCmbMacAut.Text = "Combo macro automático. No requiere 88995 Continuar"
        Me.ToolTip1.SetToolTip(Me.chkCmbMacAut, "Combo macro automático. No requiere 88995 Continuar Cmb Mac.")
        Me.chkCmbMacAut.UseVisualStyleBackColor = True
        '
        'chkMacPaq
        '
        Me.chkMacPaq.AutoSize = True
        Me.chkMacPaq.Location = New System.Drawing.Point(6, 467)
        Me.chkMacPaq.Name = "chkMacPaq"
        Me.chkMacPaq.Size = New System.Drawing.Size(98, 17)
        Me.chkMacPaq.TabIndex = 87
        Me.chkMacPaq.Text = "Macro paquete"
        Me.ToolTip1.SetToolTip(Me.chkMacPaq, "Macro paquete")
        Me.chkMacPaq.UseVisualStyleBackColor = True
        '
        'chkAsigPreEnCM
        '
        Me.chkAsigPreEnCM.AutoSize = True
        Me.chkAsigPreEnCM.Location = New System.Drawing.Point(6, 483)
        Me.chkAsigPreEnCM.Name = "chkAsigPreEnCM"
        Me.chkAsigPreEnCM.Size = New System.Drawing.Size(207, 17)
        Me.chkAsigPreEnCM.TabIndex = 88
        Me.chkAsigPreEnCM.Text = "Asignar precio de plu en combo macro"
        Me.ToolTip1.SetToolTip(Me.chkAsigPreEnCM, "Asignar precio de plu en combo macro")
        Me.chkAsigPreEnCM.UseVisualStyleBackColor = True
        '
        'chkMonExt
        '
        Me.chkMonExt.AutoSize = True
        Me.chkMonExt.Location = New System.Drawing.Point(6, 499)
        Me.chkMonExt.Name = "chkMonExt"
        Me.chkMonExt.Size = New System.Drawing.Size(188, 17)
        Me.chkMonExt.TabIndex = 89
        Me.chkMonExt.Text = "Moneda extranjera / Máximo pago"
        Me.ToolTip1.SetToolTip(Me.chkMonExt, "Moneda extranjera / Max pago.  Asignar tipo de cambio y máximo pago.")
        Me.chkMonExt.UseVisualStyleBackColor = True
        '
        'chkCmbCub
        '
        Me.chkCmbCub.AutoSize = True
        Me.chkCmbCub.Location = New System.Drawing.Point(8, 6)
        Me.chkCmbCub.Name = "chkCmbCub"
        Me.chkCmbCub.Size = New System.Drawing.Size(95, 17)
        Me.chkCmbCub.TabIndex = 90
        Me.chkCmbCub.Text = "Combo cubeta"
        Me.ToolTip1.SetToolTip(Me.chkCmbCub, "Combo cubeta")
        Me.chkCmbCub.UseVisualStyleBackColor = True
        '
        'chkCmbCubPro
        '
        Me.chkCmbCubPro.AutoSize = True
        Me.chkCmbCubPro.Location = New System.Drawing.Point(8, 38)
        Me.chkCmbCubPro.Name = "chkCmbCubPro"
        Me.chkCmbCubPro.Size = New System.Drawing.Size(76, 17)
        Me.chkCmbCubPro.TabIndex = 91
        Me.chkCmbCubPro.Text = "Promoción"
        Me.ToolTip1.SetToolTip(Me.chkCmbCubPro, "Promoción")
        Me.chkCmbCubPro.UseVisualStyleBackColor = True
        '
        'chkCanCmbCub
        '
        Me.chkCanCmbCub.AutoSize = True
        Me.chkCanCmbCub.Location = New System.Drawing.Point(8, 54)
        Me.chkCanCmbCub.Name = "chkCanCmbCub"
        Me.chkCanCmbCub.Size = New System.Drawing.Size(154, 17)
        Me.chkCanCmbCub.TabIndex = 92
        Me.chkCanCmbCub.Text = "Cantidad en combo cubeta"
        Me.ToolTip1.SetToolTip(Me.chkCanCmbCub, "Cantidad en combo cubeta")
        Me.chkCanCmbCub.UseVisualStyleBackColor = True
        '
        'chkAgrCcmbCub
        '
        Me.chkAgrCcmbCub.AutoSize = True
        Me.chkAgrCcmbCub.Location = New System.Drawing.Point(8, 70)
        Me.chkAgrCcmbCub.Name = "chkAgrCcmbCub"
        Me.chkAgrCcmbCub.Size = New System.Drawing.Size(168, 17)
        Me.chkAgrCcmbCub.TabIndex = 93
        Me.chkAgrCcmbCub.Text = "Agregar *C* a plus de cubetas"
        Me.ToolTip1.SetToolTip(Me.chkAgrCcmbCub, "Agregar *C* a plus de cubetas para identificarlos")
        Me.chkAgrCcmbCub.UseVisualStyleBackColor = True
        '
        'txtCanCc
        '
        Me.txtCanCc.ContextMenuStrip = Me.cmsConPlu
        Me.txtCanCc.Location = New System.Drawing.Point(168, 51)
        Me.txtCanCc.MaxLength = 2
        Me.txtCanCc.Name = "txtCanCc"
        Me.txtCanCc.Size = New System.Drawing.Size(19, 20)
        Me.txtCanCc.TabIndex = 94
        Me.txtCanCc.Text = "99"
        Me.txtCanCc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanCc, "Cantidad en combo cubeta")
        '
        'txtAgrDesCc
        '
        Me.txtAgrDesCc.Location = New System.Drawing.Point(189, 68)
        Me.txtAgrDesCc.MaxLength = 10
        Me.txtAgrDesCc.Name = "txtAgrDesCc"
        Me.txtAgrDesCc.Size = New System.Drawing.Size(41, 20)
        Me.txtAgrDesCc.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.txtAgrDesCc, "Agregar texto al inicio al plu en combo cubeta.")
        '
        'chkSolTerBan
        '
        Me.chkSolTerBan.AutoSize = True
        Me.chkSolTerBan.Location = New System.Drawing.Point(8, 86)
        Me.chkSolTerBan.Name = "chkSolTerBan"
        Me.chkSolTerBan.Size = New System.Drawing.Size(199, 17)
        Me.chkSolTerBan.TabIndex = 96
        Me.chkSolTerBan.Text = "Solicitar número de terminal bancaria"
        Me.ToolTip1.SetToolTip(Me.chkSolTerBan, "Solicitar número de terminal bancaria")
        Me.chkSolTerBan.UseVisualStyleBackColor = True
        '
        'chkPinPad
        '
        Me.chkPinPad.AutoSize = True
        Me.chkPinPad.Location = New System.Drawing.Point(6, 212)
        Me.chkPinPad.Name = "chkPinPad"
        Me.chkPinPad.Size = New System.Drawing.Size(187, 17)
        Me.chkPinPad.TabIndex = 97
        Me.chkPinPad.Text = "Solicitar insertar tarjeta en Pin Pad"
        Me.ToolTip1.SetToolTip(Me.chkPinPad, "Solicitar insertar tarjeta en Pin Pad")
        Me.chkPinPad.UseVisualStyleBackColor = True
        '
        'chkNoDesc
        '
        Me.chkNoDesc.AutoSize = True
        Me.chkNoDesc.Location = New System.Drawing.Point(6, 292)
        Me.chkNoDesc.Name = "chkNoDesc"
        Me.chkNoDesc.Size = New System.Drawing.Size(230, 17)
        Me.chkNoDesc.TabIndex = 91
        Me.chkNoDesc.Text = "No preguntar por descripción en plu abierto"
        Me.ToolTip1.SetToolTip(Me.chkNoDesc, "No preguntar por descripción en plu abierto")
        Me.chkNoDesc.UseVisualStyleBackColor = True
        '
        'chkPluMod
        '
        Me.chkPluMod.AutoSize = True
        Me.chkPluMod.Location = New System.Drawing.Point(8, 102)
        Me.chkPluMod.Name = "chkPluMod"
        Me.chkPluMod.Size = New System.Drawing.Size(104, 17)
        Me.chkPluMod.TabIndex = 97
        Me.chkPluMod.Text = "PLU modificador"
        Me.ToolTip1.SetToolTip(Me.chkPluMod, "PLU modificador")
        Me.chkPluMod.UseVisualStyleBackColor = True
        '
        'chkPerCmbPluRes
        '
        Me.chkPerCmbPluRes.AutoSize = True
        Me.chkPerCmbPluRes.Location = New System.Drawing.Point(8, 134)
        Me.chkPerCmbPluRes.Name = "chkPerCmbPluRes"
        Me.chkPerCmbPluRes.Size = New System.Drawing.Size(190, 17)
        Me.chkPerCmbPluRes.TabIndex = 98
        Me.chkPerCmbPluRes.Text = "Permitir en combos PLU restringido"
        Me.ToolTip1.SetToolTip(Me.chkPerCmbPluRes, "Permitir en combos PLU restringido")
        Me.chkPerCmbPluRes.UseVisualStyleBackColor = True
        '
        'chkPromo50
        '
        Me.chkPromo50.AutoSize = True
        Me.chkPromo50.Location = New System.Drawing.Point(8, 149)
        Me.chkPromo50.Name = "chkPromo50"
        Me.chkPromo50.Size = New System.Drawing.Size(256, 17)
        Me.chkPromo50.TabIndex = 99
        Me.chkPromo50.Text = "Promoción descuento a plu con precio mas bajo."
        Me.ToolTip1.SetToolTip(Me.chkPromo50, "Promoción descuento a plu con precio mas bajo.")
        Me.chkPromo50.UseVisualStyleBackColor = True
        '
        'chkAgrPro
        '
        Me.chkAgrPro.AutoSize = True
        Me.chkAgrPro.Location = New System.Drawing.Point(8, 165)
        Me.chkAgrPro.Name = "chkAgrPro"
        Me.chkAgrPro.Size = New System.Drawing.Size(201, 17)
        Me.chkAgrPro.TabIndex = 100
        Me.chkAgrPro.Text = "Agregar descuento a plu descontado"
        Me.ToolTip1.SetToolTip(Me.chkAgrPro, "Agregar descuento a plu descontado")
        Me.chkAgrPro.UseVisualStyleBackColor = True
        '
        'chkPluModAbi
        '
        Me.chkPluModAbi.AutoSize = True
        Me.chkPluModAbi.Location = New System.Drawing.Point(8, 118)
        Me.chkPluModAbi.Name = "chkPluModAbi"
        Me.chkPluModAbi.Size = New System.Drawing.Size(139, 17)
        Me.chkPluModAbi.TabIndex = 101
        Me.chkPluModAbi.Text = "PLU modificador abierto"
        Me.ToolTip1.SetToolTip(Me.chkPluModAbi, "PLU modificador abierto")
        Me.chkPluModAbi.UseVisualStyleBackColor = True
        '
        'chkPagApp
        '
        Me.chkPagApp.AutoSize = True
        Me.chkPagApp.Location = New System.Drawing.Point(6, 435)
        Me.chkPagApp.Name = "chkPagApp"
        Me.chkPagApp.Size = New System.Drawing.Size(292, 17)
        Me.chkPagApp.TabIndex = 92
        Me.chkPagApp.Text = "Pagado App certificado. Aplica a 95 certificado o puntos"
        Me.ToolTip1.SetToolTip(Me.chkPagApp, "Pagado App certificado. Aplica a 95 certificado o puntos")
        Me.chkPagApp.UseVisualStyleBackColor = True
        '
        'chkVel
        '
        Me.chkVel.AutoSize = True
        Me.chkVel.Location = New System.Drawing.Point(6, 53)
        Me.chkVel.Name = "chkVel"
        Me.chkVel.Size = New System.Drawing.Size(170, 17)
        Me.chkVel.TabIndex = 98
        Me.chkVel.Text = "Copia idéntica (más velocidad)"
        Me.ToolTip1.SetToolTip(Me.chkVel, "Copia idéntica (más velocidad)")
        Me.chkVel.UseVisualStyleBackColor = True
        Me.chkVel.Visible = False
        '
        'chkHabPreMod
        '
        Me.chkHabPreMod.AutoSize = True
        Me.chkHabPreMod.Location = New System.Drawing.Point(8, 181)
        Me.chkHabPreMod.Name = "chkHabPreMod"
        Me.chkHabPreMod.Size = New System.Drawing.Size(168, 17)
        Me.chkHabPreMod.TabIndex = 102
        Me.chkHabPreMod.Text = "Habilitar precio en modificador"
        Me.ToolTip1.SetToolTip(Me.chkHabPreMod, "Habilitar precio en modificador")
        Me.chkHabPreMod.UseVisualStyleBackColor = True
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(86, 376)
        Me.txtDes.MaxLength = 40
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(209, 20)
        Me.txtDes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDes, "Nombre corto del Plu")
        '
        'chkCmbMacCan
        '
        Me.chkCmbMacCan.AutoSize = True
        Me.chkCmbMacCan.Location = New System.Drawing.Point(6, 164)
        Me.chkCmbMacCan.Name = "chkCmbMacCan"
        Me.chkCmbMacCan.Size = New System.Drawing.Size(138, 17)
        Me.chkCmbMacCan.TabIndex = 99
        Me.chkCmbMacCan.Text = "Combo macro cantidad."
        Me.ToolTip1.SetToolTip(Me.chkCmbMacCan, "Combo macro cantidad. En Nombre indicar tablero-cantidad separados por ;.  Ejempl" & _
                "o: 0210101;0220205")
        Me.chkCmbMacCan.UseVisualStyleBackColor = True
        '
        'radMay
        '
        Me.radMay.AutoSize = True
        Me.radMay.Checked = True
        Me.radMay.Location = New System.Drawing.Point(5, 3)
        Me.radMay.Name = "radMay"
        Me.radMay.Size = New System.Drawing.Size(45, 17)
        Me.radMay.TabIndex = 0
        Me.radMay.TabStop = True
        Me.radMay.Text = "May"
        Me.ToolTip1.SetToolTip(Me.radMay, "Mayúsculas")
        Me.radMay.UseVisualStyleBackColor = True
        '
        'radMin
        '
        Me.radMin.AutoSize = True
        Me.radMin.Location = New System.Drawing.Point(55, 3)
        Me.radMin.Name = "radMin"
        Me.radMin.Size = New System.Drawing.Size(42, 17)
        Me.radMin.TabIndex = 1
        Me.radMin.Text = "Min"
        Me.ToolTip1.SetToolTip(Me.radMin, "Minúsculas")
        Me.radMin.UseVisualStyleBackColor = True
        '
        'chkM
        '
        Me.chkM.AutoSize = True
        Me.chkM.Location = New System.Drawing.Point(9, 74)
        Me.chkM.Name = "chkM"
        Me.chkM.Size = New System.Drawing.Size(47, 17)
        Me.chkM.TabIndex = 2
        Me.chkM.Text = "Mod"
        Me.ToolTip1.SetToolTip(Me.chkM, "Sólo modificadores")
        Me.chkM.UseVisualStyleBackColor = True
        '
        'radCor
        '
        Me.radCor.AutoSize = True
        Me.radCor.Location = New System.Drawing.Point(55, 3)
        Me.radCor.Name = "radCor"
        Me.radCor.Size = New System.Drawing.Size(41, 17)
        Me.radCor.TabIndex = 1
        Me.radCor.Text = "Cor"
        Me.ToolTip1.SetToolTip(Me.radCor, "Nombre corto")
        Me.radCor.UseVisualStyleBackColor = True
        '
        'radLar
        '
        Me.radLar.AutoSize = True
        Me.radLar.Checked = True
        Me.radLar.Location = New System.Drawing.Point(5, 3)
        Me.radLar.Name = "radLar"
        Me.radLar.Size = New System.Drawing.Size(40, 17)
        Me.radLar.TabIndex = 0
        Me.radLar.TabStop = True
        Me.radLar.Text = "Lar"
        Me.ToolTip1.SetToolTip(Me.radLar, "Nombre largo")
        Me.radLar.UseVisualStyleBackColor = True
        '
        'chkSolImp
        '
        Me.chkSolImp.AutoSize = True
        Me.chkSolImp.Location = New System.Drawing.Point(6, 372)
        Me.chkSolImp.Name = "chkSolImp"
        Me.chkSolImp.Size = New System.Drawing.Size(145, 17)
        Me.chkSolImp.TabIndex = 93
        Me.chkSolImp.Text = "Solicitar importe de pago."
        Me.ToolTip1.SetToolTip(Me.chkSolImp, "Solicitar importe de pago.")
        Me.chkSolImp.UseVisualStyleBackColor = True
        '
        'fraPlat
        '
        Me.fraPlat.Controls.Add(Me.chk2)
        Me.fraPlat.Controls.Add(Me.chk3)
        Me.fraPlat.Controls.Add(Me.chk5)
        Me.fraPlat.Controls.Add(Me.chk1)
        Me.fraPlat.Controls.Add(Me.chk9)
        Me.fraPlat.Controls.Add(Me.chk8)
        Me.fraPlat.Controls.Add(Me.chk7)
        Me.fraPlat.Controls.Add(Me.chk6)
        Me.fraPlat.Controls.Add(Me.chk4)
        Me.fraPlat.Controls.Add(Me.btnAct)
        Me.fraPlat.Location = New System.Drawing.Point(401, 437)
        Me.fraPlat.Name = "fraPlat"
        Me.fraPlat.Size = New System.Drawing.Size(164, 102)
        Me.fraPlat.TabIndex = 144
        Me.fraPlat.TabStop = False
        Me.fraPlat.Text = "No exhibir botón en tablero"
        Me.ToolTip1.SetToolTip(Me.fraPlat, "No exhibir botón en tablero")
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk2.Location = New System.Drawing.Point(22, 16)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(17, 31)
        Me.chk2.TabIndex = 98
        Me.chk2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.chk2, "Tipo de venta 3")
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk3.Location = New System.Drawing.Point(39, 16)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(17, 31)
        Me.chk3.TabIndex = 97
        Me.chk3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.chk3, "Tipo de venta 3")
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk5.Location = New System.Drawing.Point(73, 16)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(17, 31)
        Me.chk5.TabIndex = 96
        Me.chk5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.chk5, "Tipo de venta 5")
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk1.Location = New System.Drawing.Point(6, 16)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(17, 31)
        Me.chk1.TabIndex = 95
        Me.chk1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.chk1, "Tipo de venta")
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk9.Location = New System.Drawing.Point(141, 16)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(17, 31)
        Me.chk9.TabIndex = 8
        Me.chk9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.chk9, "Tipo de venta 9")
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk8.Location = New System.Drawing.Point(124, 16)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(17, 31)
        Me.chk8.TabIndex = 7
        Me.chk8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.chk8, "Tipo de venta 8")
        Me.chk8.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk7.Location = New System.Drawing.Point(107, 16)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(17, 31)
        Me.chk7.TabIndex = 6
        Me.chk7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.chk7, "Tipo de venta 7")
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk6.Location = New System.Drawing.Point(90, 16)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(17, 31)
        Me.chk6.TabIndex = 5
        Me.chk6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.chk6, "Tipo de venta 6")
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk4.Location = New System.Drawing.Point(56, 16)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(17, 31)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.chk4, "Supercategoria 4")
        Me.chk4.UseVisualStyleBackColor = True
        '
        'btnAct
        '
        Me.btnAct.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnAct.Enabled = False
        Me.btnAct.ForeColor = System.Drawing.Color.White
        Me.btnAct.Location = New System.Drawing.Point(39, 63)
        Me.btnAct.Name = "btnAct"
        Me.btnAct.Size = New System.Drawing.Size(83, 38)
        Me.btnAct.TabIndex = 94
        Me.btnAct.Text = "Actualizar"
        Me.ToolTip1.SetToolTip(Me.btnAct, "Actualizar plu")
        Me.btnAct.UseVisualStyleBackColor = False
        '
        'chk929Imp
        '
        Me.chk929Imp.AutoSize = True
        Me.chk929Imp.Location = New System.Drawing.Point(6, 404)
        Me.chk929Imp.Name = "chk929Imp"
        Me.chk929Imp.Size = New System.Drawing.Size(193, 17)
        Me.chk929Imp.TabIndex = 94
        Me.chk929Imp.Text = "Utilizar importe indicado en precio 1"
        Me.ToolTip1.SetToolTip(Me.chk929Imp, "Utilizar importe indicado en precio 1 al aplicar 929 propina incluida.")
        Me.chk929Imp.UseVisualStyleBackColor = True
        '
        'chkAsiCli
        '
        Me.chkAsiCli.AutoSize = True
        Me.chkAsiCli.Location = New System.Drawing.Point(6, 340)
        Me.chkAsiCli.Name = "chkAsiCli"
        Me.chkAsiCli.Size = New System.Drawing.Size(153, 17)
        Me.chkAsiCli.TabIndex = 95
        Me.chkAsiCli.Text = "Asignar cliente para aplicar"
        Me.ToolTip1.SetToolTip(Me.chkAsiCli, "Asignar cliente para aplicar")
        Me.chkAsiCli.UseVisualStyleBackColor = True
        '
        'chkTieAir
        '
        Me.chkTieAir.AutoSize = True
        Me.chkTieAir.Location = New System.Drawing.Point(8, 22)
        Me.chkTieAir.Name = "chkTieAir"
        Me.chkTieAir.Size = New System.Drawing.Size(81, 17)
        Me.chkTieAir.TabIndex = 103
        Me.chkTieAir.Text = "Tiempo aire"
        Me.ToolTip1.SetToolTip(Me.chkTieAir, "Tiempo aire")
        Me.chkTieAir.UseVisualStyleBackColor = True
        '
        'btnAsigImg
        '
        Me.btnAsigImg.BackColor = System.Drawing.Color.Maroon
        Me.btnAsigImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsigImg.ForeColor = System.Drawing.Color.White
        Me.btnAsigImg.Location = New System.Drawing.Point(591, 500)
        Me.btnAsigImg.Name = "btnAsigImg"
        Me.btnAsigImg.Size = New System.Drawing.Size(120, 38)
        Me.btnAsigImg.TabIndex = 91
        Me.btnAsigImg.Text = "Asignar imagen"
        Me.ToolTip1.SetToolTip(Me.btnAsigImg, "Asignar imagen")
        Me.btnAsigImg.UseVisualStyleBackColor = False
        '
        'btnImg
        '
        Me.btnImg.BackColor = System.Drawing.Color.Transparent
        Me.btnImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImg.ForeColor = System.Drawing.SystemColors.Window
        Me.btnImg.Location = New System.Drawing.Point(591, 437)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(120, 60)
        Me.btnImg.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.btnImg, "Clic para borrar.")
        Me.btnImg.UseVisualStyleBackColor = False
        '
        'chkNoHoy
        '
        Me.chkNoHoy.AutoSize = True
        Me.chkNoHoy.Location = New System.Drawing.Point(10, 398)
        Me.chkNoHoy.Name = "chkNoHoy"
        Me.chkNoHoy.Size = New System.Drawing.Size(209, 17)
        Me.chkNoHoy.TabIndex = 145
        Me.chkNoHoy.Text = "Plus no autorizados para hoy miércoles"
        Me.ToolTip1.SetToolTip(Me.chkNoHoy, "Plus no autorizados el día de hoy")
        Me.chkNoHoy.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 654)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(739, 13)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 142
        Me.pbar1.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnOk)
        Me.GroupBox10.Controls.Add(Me.Panel1)
        Me.GroupBox10.Controls.Add(Me.Panel2)
        Me.GroupBox10.Controls.Add(Me.chkM)
        Me.GroupBox10.Enabled = False
        Me.GroupBox10.Location = New System.Drawing.Point(283, 435)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(112, 103)
        Me.GroupBox10.TabIndex = 143
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Catálogo de plus"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(55, 67)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(51, 28)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Aceptar"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radMay)
        Me.Panel1.Controls.Add(Me.radMin)
        Me.Panel1.Location = New System.Drawing.Point(4, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(102, 20)
        Me.Panel1.TabIndex = 145
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radCor)
        Me.Panel2.Controls.Add(Me.radLar)
        Me.Panel2.Location = New System.Drawing.Point(4, 36)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(102, 24)
        Me.Panel2.TabIndex = 146
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 45)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(725, 582)
        Me.TabControl1.TabIndex = 145
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.GroupBox10)
        Me.TabPage1.Controls.Add(Me.btnAsigImg)
        Me.TabPage1.Controls.Add(Me.btnImg)
        Me.TabPage1.Controls.Add(Me.fraPluDia)
        Me.TabPage1.Controls.Add(Me.fraPlat)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(717, 556)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Altas"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkNoHoy)
        Me.Panel4.Controls.Add(Me.txtDes)
        Me.Panel4.Controls.Add(Me.chkAut)
        Me.Panel4.Controls.Add(Me.lblReg)
        Me.Panel4.Controls.Add(Me.grdPlu)
        Me.Panel4.Location = New System.Drawing.Point(401, 9)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(310, 420)
        Me.Panel4.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label54)
        Me.Panel3.Controls.Add(Me.lblNegBco)
        Me.Panel3.Controls.Add(Me.fraPrecios)
        Me.Panel3.Controls.Add(Me.txtCve)
        Me.Panel3.Controls.Add(Me.btnAdi)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtDup)
        Me.Panel3.Controls.Add(Me.fraSemana)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.txtNomL)
        Me.Panel3.Controls.Add(Me.PicDup)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.chkDup)
        Me.Panel3.Controls.Add(Me.txtTab)
        Me.Panel3.Controls.Add(Me.chkAntPlu)
        Me.Panel3.Controls.Add(Me.lblTab)
        Me.Panel3.Controls.Add(Me.lblIva)
        Me.Panel3.Controls.Add(Me.fraAdi)
        Me.Panel3.Controls.Add(Me.GroupBox7)
        Me.Panel3.Controls.Add(Me.txtNomC)
        Me.Panel3.Controls.Add(Me.fraDscCla)
        Me.Panel3.Controls.Add(Me.lblTabMod)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.chkMod)
        Me.Panel3.Controls.Add(Me.txtTabIva)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.txtInv)
        Me.Panel3.Location = New System.Drawing.Point(8, 9)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(387, 315)
        Me.Panel3.TabIndex = 0
        '
        'PicDup
        '
        Me.PicDup.Image = CType(resources.GetObject("PicDup.Image"), System.Drawing.Image)
        Me.PicDup.Location = New System.Drawing.Point(305, 8)
        Me.PicDup.Name = "PicDup"
        Me.PicDup.Size = New System.Drawing.Size(24, 12)
        Me.PicDup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicDup.TabIndex = 98
        Me.PicDup.TabStop = False
        Me.PicDup.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.lblPlu)
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(717, 556)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'lblPlu
        '
        Me.lblPlu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlu.ForeColor = System.Drawing.Color.Blue
        Me.lblPlu.Location = New System.Drawing.Point(6, 532)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(672, 18)
        Me.lblPlu.TabIndex = 159
        Me.lblPlu.Text = "Label71"
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chkTieAir)
        Me.Panel6.Controls.Add(Me.chkCmbCub)
        Me.Panel6.Controls.Add(Me.chkHabPreMod)
        Me.Panel6.Controls.Add(Me.chkCmbCubPro)
        Me.Panel6.Controls.Add(Me.chkPluModAbi)
        Me.Panel6.Controls.Add(Me.chkCanCmbCub)
        Me.Panel6.Controls.Add(Me.chkAgrPro)
        Me.Panel6.Controls.Add(Me.chkAgrCcmbCub)
        Me.Panel6.Controls.Add(Me.chkPromo50)
        Me.Panel6.Controls.Add(Me.txtCanCc)
        Me.Panel6.Controls.Add(Me.chkPerCmbPluRes)
        Me.Panel6.Controls.Add(Me.txtAgrDesCc)
        Me.Panel6.Controls.Add(Me.chkPluMod)
        Me.Panel6.Controls.Add(Me.chkSolTerBan)
        Me.Panel6.Location = New System.Drawing.Point(345, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(333, 520)
        Me.Panel6.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkAsiCli)
        Me.Panel5.Controls.Add(Me.chkCmbMacCan)
        Me.Panel5.Controls.Add(Me.chk929Imp)
        Me.Panel5.Controls.Add(Me.chkSolProp)
        Me.Panel5.Controls.Add(Me.chkSolImp)
        Me.Panel5.Controls.Add(Me.chkVel)
        Me.Panel5.Controls.Add(Me.chkPagApp)
        Me.Panel5.Controls.Add(Me.chkSujPagCms)
        Me.Panel5.Controls.Add(Me.chkNoDesc)
        Me.Panel5.Controls.Add(Me.chkMonExt)
        Me.Panel5.Controls.Add(Me.chkPinPad)
        Me.Panel5.Controls.Add(Me.chkSolTarjCre)
        Me.Panel5.Controls.Add(Me.chkSolCom)
        Me.Panel5.Controls.Add(Me.chkAsigPreEnCM)
        Me.Panel5.Controls.Add(Me.chkSolPerAut)
        Me.Panel5.Controls.Add(Me.chkCmbMac)
        Me.Panel5.Controls.Add(Me.chkNotDup)
        Me.Panel5.Controls.Add(Me.chkMacPaq)
        Me.Panel5.Controls.Add(Me.chkDscPre1)
        Me.Panel5.Controls.Add(Me.chkSolPesBas)
        Me.Panel5.Controls.Add(Me.chkCmbMacAut)
        Me.Panel5.Controls.Add(Me.chkSolRef)
        Me.Panel5.Controls.Add(Me.chkInvLin)
        Me.Panel5.Controls.Add(Me.chkPagWeb)
        Me.Panel5.Controls.Add(Me.chkPreZro)
        Me.Panel5.Controls.Add(Me.chkRedEnt)
        Me.Panel5.Controls.Add(Me.chkPluTie)
        Me.Panel5.Controls.Add(Me.chkPluAgo)
        Me.Panel5.Controls.Add(Me.chkPluAbi)
        Me.Panel5.Controls.Add(Me.chkPagMayDeb)
        Me.Panel5.Controls.Add(Me.chkNoAcumPtos)
        Me.Panel5.Controls.Add(Me.chkSujPagBon)
        Me.Panel5.Location = New System.Drawing.Point(6, 7)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(333, 520)
        Me.Panel5.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Panel8)
        Me.TabPage3.Controls.Add(Me.Panel7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(717, 556)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Información Plus"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label70)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.Label26)
        Me.Panel8.Controls.Add(Me.Label27)
        Me.Panel8.Controls.Add(Me.Label29)
        Me.Panel8.Controls.Add(Me.Label25)
        Me.Panel8.Controls.Add(Me.Label35)
        Me.Panel8.Controls.Add(Me.Label39)
        Me.Panel8.Controls.Add(Me.Label34)
        Me.Panel8.Controls.Add(Me.Label69)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Label68)
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.Label67)
        Me.Panel8.Controls.Add(Me.Label52)
        Me.Panel8.Controls.Add(Me.Label66)
        Me.Panel8.Controls.Add(Me.Label53)
        Me.Panel8.Controls.Add(Me.Label65)
        Me.Panel8.Controls.Add(Me.Label63)
        Me.Panel8.Controls.Add(Me.Label64)
        Me.Panel8.Location = New System.Drawing.Point(265, 8)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(250, 529)
        Me.Panel8.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 126)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(82, 13)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "92201   Tokens"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(19, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 13)
        Me.Label27.TabIndex = 20
        Me.Label27.Text = "91103   Cheques"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(19, 140)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(121, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "929       Propina incluida"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(19, 19)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(131, 13)
        Me.Label25.TabIndex = 91
        Me.Label25.Text = "Plus Predefinidos de Pago"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(19, 278)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(124, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "99         Vales y cupones"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(20, 307)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(153, 12)
        Me.Label39.TabIndex = 90
        Me.Label39.Text = "Nota:  97  Reservado por el sistema "
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(19, 264)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(121, 13)
        Me.Label34.TabIndex = 17
        Me.Label34.Text = "98         Cargo a cuartos"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(19, 42)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(76, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "9           Pagos"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(19, 250)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 13)
        Me.Label31.TabIndex = 14
        Me.Label31.Text = "97         E/S de efectivo"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(19, 56)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(116, 13)
        Me.Label68.TabIndex = 1
        Me.Label68.Text = "91101   Efectivo pesos"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(19, 236)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(114, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "96         Recompensas"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(19, 98)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(140, 13)
        Me.Label67.TabIndex = 2
        Me.Label67.Text = "912       Efectivo predefinido"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(19, 222)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(101, 13)
        Me.Label52.TabIndex = 12
        Me.Label52.Text = "95         Certificados"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.Color.Green
        Me.Label66.Location = New System.Drawing.Point(19, 70)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(122, 13)
        Me.Label66.TabIndex = 6
        Me.Label66.Text = "91102   Efectivo dólares"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(19, 208)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(103, 13)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "943       Descuentos"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(19, 112)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(135, 13)
        Me.Label65.TabIndex = 7
        Me.Label65.Text = "92         Tarjetas de Crédito"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.ForeColor = System.Drawing.Color.Red
        Me.Label63.Location = New System.Drawing.Point(19, 168)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(91, 13)
        Me.Label63.TabIndex = 9
        Me.Label63.Text = "941       Cortesías"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(19, 154)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(79, 13)
        Me.Label64.TabIndex = 8
        Me.Label64.Text = "93         Crédito"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.Label23)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Controls.Add(Me.Label62)
        Me.Panel7.Controls.Add(Me.Label61)
        Me.Panel7.Controls.Add(Me.Label36)
        Me.Panel7.Controls.Add(Me.Label60)
        Me.Panel7.Controls.Add(Me.Label37)
        Me.Panel7.Controls.Add(Me.Label59)
        Me.Panel7.Controls.Add(Me.Label38)
        Me.Panel7.Controls.Add(Me.Label58)
        Me.Panel7.Controls.Add(Me.Label40)
        Me.Panel7.Controls.Add(Me.Label57)
        Me.Panel7.Controls.Add(Me.Label41)
        Me.Panel7.Controls.Add(Me.Label56)
        Me.Panel7.Controls.Add(Me.Label43)
        Me.Panel7.Controls.Add(Me.Label55)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label51)
        Me.Panel7.Controls.Add(Me.Label15)
        Me.Panel7.Controls.Add(Me.Label50)
        Me.Panel7.Controls.Add(Me.Label20)
        Me.Panel7.Controls.Add(Me.Label46)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.Label22)
        Me.Panel7.Controls.Add(Me.Label49)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.Label48)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.Label47)
        Me.Panel7.Controls.Add(Me.Label44)
        Me.Panel7.Location = New System.Drawing.Point(9, 8)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(250, 529)
        Me.Panel7.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(14, 196)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(73, 13)
        Me.Label24.TabIndex = 53
        Me.Label24.Text = "88927   Skus "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(14, 84)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 13)
        Me.Label23.TabIndex = 52
        Me.Label23.Text = "88725   Rayita"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(14, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(133, 13)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "Plus Predefinidos de venta"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(14, 56)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(83, 13)
        Me.Label62.TabIndex = 50
        Me.Label62.Text = "88602   Mujeres"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(14, 42)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(88, 13)
        Me.Label61.TabIndex = 49
        Me.Label61.Text = "88601   Hombres"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(14, 462)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(119, 13)
        Me.Label36.TabIndex = 19
        Me.Label36.Text = "89nnn   Tablero de plus"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(14, 336)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(162, 13)
        Me.Label60.TabIndex = 48
        Me.Label60.Text = "88991   Regresar tablero anterior"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(14, 448)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(69, 13)
        Me.Label37.TabIndex = 20
        Me.Label37.Text = "88999   Plus "
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(14, 434)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(152, 13)
        Me.Label59.TabIndex = 47
        Me.Label59.Text = "88998   Terminar Cmb Cub Pro"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(14, 322)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(136, 13)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "88990   Modificador abierto"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(14, 420)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(74, 13)
        Me.Label58.TabIndex = 46
        Me.Label58.Text = "88997   Título"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(14, 280)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(140, 13)
        Me.Label40.TabIndex = 23
        Me.Label40.Text = "8897n   Entrada de Efectivo"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(14, 70)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(164, 13)
        Me.Label57.TabIndex = 45
        Me.Label57.Text = "887nn   Tiempos     88725 Rayita"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(14, 308)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(132, 13)
        Me.Label41.TabIndex = 24
        Me.Label41.Text = "8898n   Salida de Efectivo"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(14, 210)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(88, 13)
        Me.Label56.TabIndex = 44
        Me.Label56.Text = "88928   Tiempo#"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 350)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 13)
        Me.Label43.TabIndex = 25
        Me.Label43.Text = "88992   Memo"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(14, 406)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(137, 13)
        Me.Label55.TabIndex = 43
        Me.Label55.Text = "88996   Regresar Cmb Mac"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(14, 266)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(98, 13)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "8895n   Plu por día"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(14, 224)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(72, 13)
        Me.Label51.TabIndex = 42
        Me.Label51.Text = "88929   Silla#"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "888nn   Macro"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(14, 294)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(121, 13)
        Me.Label50.TabIndex = 41
        Me.Label50.Text = "88979   Abono a crédito"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(14, 364)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(161, 13)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "88993   No imprimir Código Barra"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(14, 182)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(130, 13)
        Me.Label46.TabIndex = 40
        Me.Label46.Text = "88925   Modificador Mitad"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 238)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 13)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "8893n   Certificados"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 392)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "88995   Continuar Cmb Mac"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 252)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 13)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "8894n   Anticipos"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(14, 168)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(125, 13)
        Me.Label49.TabIndex = 38
        Me.Label49.Text = "88924   Modificador Solo"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(14, 378)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(125, 13)
        Me.Label28.TabIndex = 32
        Me.Label28.Text = "88994   Acumular puntos"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(14, 154)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(129, 13)
        Me.Label48.TabIndex = 37
        Me.Label48.Text = "88923   Modificador Poco"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "88920   Modificador Con"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(14, 126)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(137, 13)
        Me.Label47.TabIndex = 36
        Me.Label47.Text = "88922   Modificador Mucho"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(14, 140)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(119, 13)
        Me.Label44.TabIndex = 35
        Me.Label44.Text = "88921   Modificador Sin"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.PlusToolStripButton, Me.TableroToolStripButton, Me.ComboToolStripButton1, Me.SustituirToolStripButton1, Me.PlataformaToolStripButton2, Me.EnrutarStripButton3, Me.GrupoToolStripButton1, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(739, 44)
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
        'PlusToolStripButton
        '
        Me.PlusToolStripButton.Image = CType(resources.GetObject("PlusToolStripButton.Image"), System.Drawing.Image)
        Me.PlusToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlusToolStripButton.Name = "PlusToolStripButton"
        Me.PlusToolStripButton.Size = New System.Drawing.Size(33, 41)
        Me.PlusToolStripButton.Text = "Plus"
        Me.PlusToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PlusToolStripButton.ToolTipText = "Asignar Plus a tablero"
        '
        'TableroToolStripButton
        '
        Me.TableroToolStripButton.Image = CType(resources.GetObject("TableroToolStripButton.Image"), System.Drawing.Image)
        Me.TableroToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TableroToolStripButton.Name = "TableroToolStripButton"
        Me.TableroToolStripButton.Size = New System.Drawing.Size(55, 41)
        Me.TableroToolStripButton.Text = "Tableros"
        Me.TableroToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TableroToolStripButton.ToolTipText = "Asignar tableros por categoría"
        '
        'ComboToolStripButton1
        '
        Me.ComboToolStripButton1.Image = CType(resources.GetObject("ComboToolStripButton1.Image"), System.Drawing.Image)
        Me.ComboToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ComboToolStripButton1.Name = "ComboToolStripButton1"
        Me.ComboToolStripButton1.Size = New System.Drawing.Size(51, 41)
        Me.ComboToolStripButton1.Text = "Combo"
        Me.ComboToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ComboToolStripButton1.ToolTipText = "Crear combo"
        '
        'SustituirToolStripButton1
        '
        Me.SustituirToolStripButton1.Image = CType(resources.GetObject("SustituirToolStripButton1.Image"), System.Drawing.Image)
        Me.SustituirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SustituirToolStripButton1.Name = "SustituirToolStripButton1"
        Me.SustituirToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.SustituirToolStripButton1.Text = "Sustituir"
        Me.SustituirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SustituirToolStripButton1.ToolTipText = "Cambiar catálogo de plus a mayúsculas o minúsculas"
        '
        'PlataformaToolStripButton2
        '
        Me.PlataformaToolStripButton2.Image = CType(resources.GetObject("PlataformaToolStripButton2.Image"), System.Drawing.Image)
        Me.PlataformaToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlataformaToolStripButton2.Name = "PlataformaToolStripButton2"
        Me.PlataformaToolStripButton2.Size = New System.Drawing.Size(69, 41)
        Me.PlataformaToolStripButton2.Text = "Plataforma"
        Me.PlataformaToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'EnrutarStripButton3
        '
        Me.EnrutarStripButton3.Image = CType(resources.GetObject("EnrutarStripButton3.Image"), System.Drawing.Image)
        Me.EnrutarStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnrutarStripButton3.Name = "EnrutarStripButton3"
        Me.EnrutarStripButton3.Size = New System.Drawing.Size(49, 41)
        Me.EnrutarStripButton3.Text = "Enrutar"
        Me.EnrutarStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EnrutarStripButton3.ToolTipText = "Enrutar plu"
        '
        'GrupoToolStripButton1
        '
        Me.GrupoToolStripButton1.Image = CType(resources.GetObject("GrupoToolStripButton1.Image"), System.Drawing.Image)
        Me.GrupoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GrupoToolStripButton1.Name = "GrupoToolStripButton1"
        Me.GrupoToolStripButton1.Size = New System.Drawing.Size(44, 41)
        Me.GrupoToolStripButton1.Text = "&Grupo"
        Me.GrupoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GrupoToolStripButton1.ToolTipText = "Grupo de Plus"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir Plus"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 639)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 146
        Me.PicLogo.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(19, 195)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 13)
        Me.Label16.TabIndex = 92
        Me.Label16.Text = "94199   Pedido cancelado"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(19, 181)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(146, 13)
        Me.Label70.TabIndex = 93
        Me.Label70.Text = "94190   Cobrar cuenta en .01"
        '
        'frmPdv_AltaPlu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.cmbImg)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaPlu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Alta de Plus"
        Me.cmsConPlu.ResumeLayout(False)
        Me.fraPrecios.ResumeLayout(False)
        Me.fraPrecios.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.cmsConTab4.ResumeLayout(False)
        Me.cmsConTab3.ResumeLayout(False)
        Me.cmsConTab2.ResumeLayout(False)
        Me.cmsConTab1.ResumeLayout(False)
        Me.fraDscCla.ResumeLayout(False)
        Me.fraDscCla.PerformLayout()
        Me.cmsIva.ResumeLayout(False)
        Me.fraSemana.ResumeLayout(False)
        Me.fraSemana.PerformLayout()
        Me.fraAdi.ResumeLayout(False)
        Me.fraAdi.PerformLayout()
        Me.cmsConTab.ResumeLayout(False)
        Me.fraPluDia.ResumeLayout(False)
        Me.cmsCmb.ResumeLayout(False)
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPlat.ResumeLayout(False)
        Me.fraPlat.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
