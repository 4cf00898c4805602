Partial Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ManParametros))
        Me.cmsSuc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuConSuc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAltSuc = New System.Windows.Forms.ToolStripMenuItem
        Me.chkEnvCta = New System.Windows.Forms.CheckBox
        Me.chkActVerPos = New System.Windows.Forms.CheckBox
        Me.chkNoEliCtaZro = New System.Windows.Forms.CheckBox
        Me.chkIvaTab = New System.Windows.Forms.CheckBox
        Me.cmsConTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSvrOpe = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtSvrRfc = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtSvrRec = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtSvrCer = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbProRep = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtCms3 = New System.Windows.Forms.TextBox
        Me.txtCms1 = New System.Windows.Forms.TextBox
        Me.txtCms2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtForNot = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNomTab = New System.Windows.Forms.Label
        Me.txtTab = New System.Windows.Forms.TextBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbFuente = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.chkEyS = New System.Windows.Forms.CheckBox
        Me.chkExhSuc = New System.Windows.Forms.CheckBox
        Me.chkEnvRepAud = New System.Windows.Forms.CheckBox
        Me.chkAlert = New System.Windows.Forms.CheckBox
        Me.chkEnrAlt = New System.Windows.Forms.CheckBox
        Me.chkNoExhNomAsigCmd = New System.Windows.Forms.CheckBox
        Me.chkBKnoVta = New System.Windows.Forms.CheckBox
        Me.chkIniEnrAlt = New System.Windows.Forms.CheckBox
        Me.chkImpAdi = New System.Windows.Forms.CheckBox
        Me.chkBonCms = New System.Windows.Forms.CheckBox
        Me.chkNoExhTipEnNot = New System.Windows.Forms.CheckBox
        Me.chkAgrCmb = New System.Windows.Forms.CheckBox
        Me.chkIvaNo = New System.Windows.Forms.CheckBox
        Me.chkRepCmd = New System.Windows.Forms.CheckBox
        Me.chkNoExhTipEnCmd = New System.Windows.Forms.CheckBox
        Me.chkNoCms = New System.Windows.Forms.CheckBox
        Me.chkNoSal = New System.Windows.Forms.CheckBox
        Me.chkNoCmdCons = New System.Windows.Forms.CheckBox
        Me.chkCmdSepNot = New System.Windows.Forms.CheckBox
        Me.chkPlat = New System.Windows.Forms.CheckBox
        Me.chkTodSuc = New System.Windows.Forms.CheckBox
        Me.chkNoExhNomAsig = New System.Windows.Forms.CheckBox
        Me.chkNoValRfc = New System.Windows.Forms.CheckBox
        Me.chkSvrCmd = New System.Windows.Forms.CheckBox
        Me.chkNoDatGrl = New System.Windows.Forms.CheckBox
        Me.chkNoExhDatEnCmd = New System.Windows.Forms.CheckBox
        Me.chkNomCE = New System.Windows.Forms.CheckBox
        Me.chkNoActImg = New System.Windows.Forms.CheckBox
        Me.chkIniSvrImp = New System.Windows.Forms.CheckBox
        Me.chkExhNotCom = New System.Windows.Forms.CheckBox
        Me.chkNbRss = New System.Windows.Forms.CheckBox
        Me.chkNoAgr = New System.Windows.Forms.CheckBox
        Me.chkCmdCon = New System.Windows.Forms.CheckBox
        Me.chkNoUno = New System.Windows.Forms.CheckBox
        Me.chkValCer = New System.Windows.Forms.CheckBox
        Me.chkValPun = New System.Windows.Forms.CheckBox
        Me.chkBakEsp = New System.Windows.Forms.CheckBox
        Me.picTmr = New System.Windows.Forms.PictureBox
        Me.chkSolEfeArq = New System.Windows.Forms.CheckBox
        Me.chkSolHueDig = New System.Windows.Forms.CheckBox
        Me.chkCtaAlfa = New System.Windows.Forms.CheckBox
        Me.chkMskCer = New System.Windows.Forms.CheckBox
        Me.chkEstPun = New System.Windows.Forms.CheckBox
        Me.chkMskPun = New System.Windows.Forms.CheckBox
        Me.chkNip = New System.Windows.Forms.CheckBox
        Me.chkCmd = New System.Windows.Forms.CheckBox
        Me.chkEnr2da = New System.Windows.Forms.CheckBox
        Me.chkImpCie = New System.Windows.Forms.CheckBox
        Me.lblImp1 = New System.Windows.Forms.Label
        Me.cmsConImp1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblImp2 = New System.Windows.Forms.Label
        Me.cmsConImp2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.chkResMes = New System.Windows.Forms.CheckBox
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.chkSalVen = New System.Windows.Forms.CheckBox
        Me.chkSolDoc = New System.Windows.Forms.CheckBox
        Me.chkNoIvaPun = New System.Windows.Forms.CheckBox
        Me.chkAdi = New System.Windows.Forms.CheckBox
        Me.chkEpTip = New System.Windows.Forms.CheckBox
        Me.chkHabEPT = New System.Windows.Forms.CheckBox
        Me.chkNoAbrCaj92 = New System.Windows.Forms.CheckBox
        Me.chkNoImp = New System.Windows.Forms.CheckBox
        Me.ChkNoBakNotas = New System.Windows.Forms.CheckBox
        Me.chkEsTab = New System.Windows.Forms.CheckBox
        Me.chkPorLoc = New System.Windows.Forms.CheckBox
        Me.chkNomSuc = New System.Windows.Forms.CheckBox
        Me.chkEnvRep = New System.Windows.Forms.CheckBox
        Me.chkSolArq = New System.Windows.Forms.CheckBox
        Me.chkTodEmp = New System.Windows.Forms.CheckBox
        Me.chkPrgImp = New System.Windows.Forms.CheckBox
        Me.chkActLin = New System.Windows.Forms.CheckBox
        Me.chkNoCieCtaAbi = New System.Windows.Forms.CheckBox
        Me.chkIniFol = New System.Windows.Forms.CheckBox
        Me.chkReEnv = New System.Windows.Forms.CheckBox
        Me.chkCieAut = New System.Windows.Forms.CheckBox
        Me.chkBorRec = New System.Windows.Forms.CheckBox
        Me.chkActCto = New System.Windows.Forms.CheckBox
        Me.chkBorIns = New System.Windows.Forms.CheckBox
        Me.chkBorGpo = New System.Windows.Forms.CheckBox
        Me.chkBorTab = New System.Windows.Forms.CheckBox
        Me.chkNoImp09 = New System.Windows.Forms.CheckBox
        Me.chkEfeCaj = New System.Windows.Forms.CheckBox
        Me.txtDiaBak = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCar = New System.Windows.Forms.TextBox
        Me.txtProDes = New System.Windows.Forms.TextBox
        Me.txtProPor = New System.Windows.Forms.TextBox
        Me.txtAbo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTkt = New System.Windows.Forms.TextBox
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtHor2 = New System.Windows.Forms.TextBox
        Me.TxtHor1 = New System.Windows.Forms.TextBox
        Me.nudMinImp = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTc = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtSvrBak = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtCtaAut = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.dtpFecVta = New System.Windows.Forms.DateTimePicker
        Me.txtPos = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbPunImp = New System.Windows.Forms.ComboBox
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.txtPun = New System.Windows.Forms.TextBox
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.cmbCanjPun = New System.Windows.Forms.ComboBox
        Me.cmbCatPor = New System.Windows.Forms.ComboBox
        Me.txtPor = New System.Windows.Forms.TextBox
        Me.lblReg1 = New System.Windows.Forms.Label
        Me.cmbPunPor = New System.Windows.Forms.ComboBox
        Me.txtPor3 = New System.Windows.Forms.TextBox
        Me.txtPun3 = New System.Windows.Forms.TextBox
        Me.lblReg3 = New System.Windows.Forms.Label
        Me.cmbAcumPun = New System.Windows.Forms.ComboBox
        Me.txtHorCie = New System.Windows.Forms.TextBox
        Me.txtPunReq = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtCobExc = New System.Windows.Forms.TextBox
        Me.txtCodSeg = New System.Windows.Forms.TextBox
        Me.txtQRCode = New System.Windows.Forms.TextBox
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label46 = New System.Windows.Forms.Label
        Me.btnAct = New System.Windows.Forms.Button
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtLicPun = New System.Windows.Forms.TextBox
        Me.txtLicCer = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.btnS1 = New System.Windows.Forms.Button
        Me.btnS2 = New System.Windows.Forms.Button
        Me.btnS3 = New System.Windows.Forms.Button
        Me.btnS4 = New System.Windows.Forms.Button
        Me.btnS5 = New System.Windows.Forms.Button
        Me.btnS6 = New System.Windows.Forms.Button
        Me.btnS7 = New System.Windows.Forms.Button
        Me.btnS8 = New System.Windows.Forms.Button
        Me.lblS1 = New System.Windows.Forms.Label
        Me.lblS2 = New System.Windows.Forms.Label
        Me.lblS3 = New System.Windows.Forms.Label
        Me.lblS4 = New System.Windows.Forms.Label
        Me.lblS5 = New System.Windows.Forms.Label
        Me.lblS6 = New System.Windows.Forms.Label
        Me.lblS7 = New System.Windows.Forms.Label
        Me.lblS8 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.nud2 = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.nud1 = New System.Windows.Forms.NumericUpDown
        Me.txtCmsGrl = New System.Windows.Forms.TextBox
        Me.chkAgrCB = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFolSat = New System.Windows.Forms.TextBox
        Me.chkSolo91Tc = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtImpSvr = New System.Windows.Forms.TextBox
        Me.txtPswKio = New System.Windows.Forms.TextBox
        Me.nupKio = New System.Windows.Forms.NumericUpDown
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtRutImp = New System.Windows.Forms.TextBox
        Me.btnPos = New System.Windows.Forms.Button
        Me.btnRem = New System.Windows.Forms.Button
        Me.cmbTieAir = New System.Windows.Forms.ComboBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.txtProSug5 = New System.Windows.Forms.TextBox
        Me.txtProSug4 = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtProSug3 = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtP5 = New System.Windows.Forms.TextBox
        Me.txtProSug2 = New System.Windows.Forms.TextBox
        Me.txtP4 = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtProSug1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtP1 = New System.Windows.Forms.TextBox
        Me.txtP3 = New System.Windows.Forms.TextBox
        Me.txtP2 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSuc = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCmsDsc = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkPdvC = New System.Windows.Forms.CheckBox
        Me.chkExhBit = New System.Windows.Forms.CheckBox
        Me.chkBdCnt = New System.Windows.Forms.CheckBox
        Me.chkCieMan = New System.Windows.Forms.CheckBox
        Me.chkBDCer = New System.Windows.Forms.CheckBox
        Me.chkLibCon = New System.Windows.Forms.CheckBox
        Me.chkExhVta = New System.Windows.Forms.CheckBox
        Me.chkBdCxp = New System.Windows.Forms.CheckBox
        Me.chkBDRec = New System.Windows.Forms.CheckBox
        Me.chkBdWeb = New System.Windows.Forms.CheckBox
        Me.chkBDRfc = New System.Windows.Forms.CheckBox
        Me.chkBDAvt = New System.Windows.Forms.CheckBox
        Me.chkBdOpe = New System.Windows.Forms.CheckBox
        Me.chkBDAnv = New System.Windows.Forms.CheckBox
        Me.chkBdNom = New System.Windows.Forms.CheckBox
        Me.chkBdCxc = New System.Windows.Forms.CheckBox
        Me.ChkNoArq = New System.Windows.Forms.CheckBox
        Me.chkNoDocZro = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.btnFuente = New System.Windows.Forms.Button
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InicializarBDToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.TablaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InfoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InstanciasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.VerificarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.TicketToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AuditarToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.AuditarCertificadosToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MasOpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificarNombreDeSecciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TokenCashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IniciaFolioSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReservacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AsignarMesasAZonasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReservacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeReservaciones2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResoluciónDePantallaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MensajesEnOperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.fraModImp = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblSuc = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.fraPunPor = New System.Windows.Forms.GroupBox
        Me.grdPunPor = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.fraCatPor = New System.Windows.Forms.GroupBox
        Me.grdCatPor = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.fraPunImp = New System.Windows.Forms.GroupBox
        Me.grdPunImp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.DataGridTextBoxColumn6 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn7 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn8 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn3 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn4 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn5 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.ImpPI = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.PunPI = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.CvePI = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Porc = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Cve = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.PorPP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.PunPP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.CvePP = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.chkResEys = New System.Windows.Forms.CheckBox
        Me.cmsSuc.SuspendLayout()
        Me.cmsConTab.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConImp1.SuspendLayout()
        Me.cmsConImp2.SuspendLayout()
        CType(Me.nudMinImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nud2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupKio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.fraModImp.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.fraPunPor.SuspendLayout()
        CType(Me.grdPunPor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCatPor.SuspendLayout()
        CType(Me.grdCatPor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPunImp.SuspendLayout()
        CType(Me.grdPunImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsSuc
        '
        Me.cmsSuc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuConSuc, Me.cmnuAltSuc})
        Me.cmsSuc.Name = "cmsConTab"
        Me.cmsSuc.Size = New System.Drawing.Size(184, 48)
        '
        'cmnuConSuc
        '
        Me.cmnuConSuc.Name = "cmnuConSuc"
        Me.cmnuConSuc.Size = New System.Drawing.Size(183, 22)
        Me.cmnuConSuc.Text = "&Consultar Sucursales"
        '
        'cmnuAltSuc
        '
        Me.cmnuAltSuc.Name = "cmnuAltSuc"
        Me.cmnuAltSuc.Size = New System.Drawing.Size(183, 22)
        Me.cmnuAltSuc.Text = "&Alta de sucursales"
        '
        'chkEnvCta
        '
        Me.chkEnvCta.Location = New System.Drawing.Point(571, 634)
        Me.chkEnvCta.Name = "chkEnvCta"
        Me.chkEnvCta.Size = New System.Drawing.Size(18, 17)
        Me.chkEnvCta.TabIndex = 1
        Me.chkEnvCta.Text = "Utilizar número de envíos por cuenta (en comanda)"
        Me.ToolTip1.SetToolTip(Me.chkEnvCta, "Utilizar número de envíos por cuenta (en comanda)")
        Me.chkEnvCta.UseVisualStyleBackColor = True
        Me.chkEnvCta.Visible = False
        '
        'chkActVerPos
        '
        Me.chkActVerPos.Location = New System.Drawing.Point(595, 634)
        Me.chkActVerPos.Name = "chkActVerPos"
        Me.chkActVerPos.Size = New System.Drawing.Size(13, 17)
        Me.chkActVerPos.TabIndex = 151
        Me.chkActVerPos.Text = "Actualizar vesrión automáticamente en POS"
        Me.ToolTip1.SetToolTip(Me.chkActVerPos, "Actualizar version de software automáticamente en terminal POS")
        Me.chkActVerPos.UseVisualStyleBackColor = True
        Me.chkActVerPos.Visible = False
        '
        'chkNoEliCtaZro
        '
        Me.chkNoEliCtaZro.Location = New System.Drawing.Point(614, 635)
        Me.chkNoEliCtaZro.Name = "chkNoEliCtaZro"
        Me.chkNoEliCtaZro.Size = New System.Drawing.Size(17, 17)
        Me.chkNoEliCtaZro.TabIndex = 146
        Me.chkNoEliCtaZro.Text = "No eliminar cuenta en cero si tiene plus"
        Me.ToolTip1.SetToolTip(Me.chkNoEliCtaZro, "No eliminar cuentas con importe cero si tiene plus.")
        Me.chkNoEliCtaZro.UseVisualStyleBackColor = True
        Me.chkNoEliCtaZro.Visible = False
        '
        'chkIvaTab
        '
        Me.chkIvaTab.AutoSize = True
        Me.chkIvaTab.Location = New System.Drawing.Point(340, 636)
        Me.chkIvaTab.Name = "chkIvaTab"
        Me.chkIvaTab.Size = New System.Drawing.Size(212, 17)
        Me.chkIvaTab.TabIndex = 148
        Me.chkIvaTab.Text = "Calcular iva de acuerdo a tabla de PLU"
        Me.ToolTip1.SetToolTip(Me.chkIvaTab, "Calcular iva de acuerdo a tabla asignada de PLU")
        Me.chkIvaTab.UseVisualStyleBackColor = True
        Me.chkIvaTab.Visible = False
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
        'txtSvrOpe
        '
        Me.txtSvrOpe.Location = New System.Drawing.Point(238, 632)
        Me.txtSvrOpe.MaxLength = 80
        Me.txtSvrOpe.Name = "txtSvrOpe"
        Me.txtSvrOpe.Size = New System.Drawing.Size(10, 20)
        Me.txtSvrOpe.TabIndex = 15
        Me.txtSvrOpe.Text = "pdvserver.example,1433"
        Me.ToolTip1.SetToolTip(Me.txtSvrOpe, "Instancia de servidor de operación. Costos, compras e inventarios (IP,1433)")
        Me.txtSvrOpe.Visible = False
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Location = New System.Drawing.Point(221, 632)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(17, 21)
        Me.Label34.TabIndex = 91
        Me.Label34.Text = "Svr Operación"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Instancia de servidor de operación.  Costos, compras e inventarios.")
        Me.Label34.Visible = False
        '
        'txtSvrRfc
        '
        Me.txtSvrRfc.Location = New System.Drawing.Point(201, 632)
        Me.txtSvrRfc.MaxLength = 80
        Me.txtSvrRfc.Name = "txtSvrRfc"
        Me.txtSvrRfc.Size = New System.Drawing.Size(16, 20)
        Me.txtSvrRfc.TabIndex = 14
        Me.txtSvrRfc.Text = "pdvserver.example,1433"
        Me.ToolTip1.SetToolTip(Me.txtSvrRfc, "Instancia de servidor de facturación (IP,1433)")
        Me.txtSvrRfc.Visible = False
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(185, 632)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(16, 21)
        Me.Label32.TabIndex = 85
        Me.Label32.Text = "Svr Facturación"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Instancia de servidor de facturación")
        Me.Label32.Visible = False
        '
        'txtSvrRec
        '
        Me.txtSvrRec.Location = New System.Drawing.Point(167, 632)
        Me.txtSvrRec.MaxLength = 80
        Me.txtSvrRec.Name = "txtSvrRec"
        Me.txtSvrRec.Size = New System.Drawing.Size(16, 20)
        Me.txtSvrRec.TabIndex = 13
        Me.txtSvrRec.Text = "pdvserver.example,1433"
        Me.ToolTip1.SetToolTip(Me.txtSvrRec, "Instancia de servidor de recompensas (IP,1433)")
        Me.txtSvrRec.Visible = False
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(151, 632)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 21)
        Me.Label25.TabIndex = 76
        Me.Label25.Text = "Svr Recompensas"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Instancia de servidor de recompensas.")
        Me.Label25.Visible = False
        '
        'txtSvrCer
        '
        Me.txtSvrCer.Location = New System.Drawing.Point(132, 632)
        Me.txtSvrCer.MaxLength = 80
        Me.txtSvrCer.Name = "txtSvrCer"
        Me.txtSvrCer.Size = New System.Drawing.Size(16, 20)
        Me.txtSvrCer.TabIndex = 12
        Me.txtSvrCer.Text = "pdvserver.example,1433"
        Me.ToolTip1.SetToolTip(Me.txtSvrCer, "Instancia de servidor de certificados  (IP,1433)")
        Me.txtSvrCer.Visible = False
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(116, 632)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 21)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Svr Certificados"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Instancia de servidor de certificados")
        Me.Label24.Visible = False
        '
        'cmbProRep
        '
        Me.cmbProRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProRep.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmbProRep.FormattingEnabled = True
        Me.cmbProRep.Items.AddRange(New Object() {"PROMOTORES", "REPARTIDORES"})
        Me.cmbProRep.Location = New System.Drawing.Point(285, 636)
        Me.cmbProRep.Name = "cmbProRep"
        Me.cmbProRep.Size = New System.Drawing.Size(15, 21)
        Me.cmbProRep.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.cmbProRep, "Título para empleados con autorización 3")
        Me.cmbProRep.Visible = False
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(306, 640)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(28, 20)
        Me.Label33.TabIndex = 88
        Me.Label33.Text = "Empleados Aut 3"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label33.Visible = False
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(291, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(33, 16)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "3er"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label28, "Porcentaje de venta de plus sujetos a comisión para el 3er lugar")
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(258, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(33, 16)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "2do"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Porcentaje de venta de plus sujetos a comisión para el 2do lugar")
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(225, 11)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 16)
        Me.Label26.TabIndex = 71
        Me.Label26.Text = "1er"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Porcentaje de venta de plus sujetos a comisión para el 1er lugar")
        Me.Label26.Visible = False
        '
        'txtCms3
        '
        Me.txtCms3.Location = New System.Drawing.Point(291, 27)
        Me.txtCms3.MaxLength = 8
        Me.txtCms3.Name = "txtCms3"
        Me.txtCms3.Size = New System.Drawing.Size(33, 20)
        Me.txtCms3.TabIndex = 3
        Me.txtCms3.Text = "0.00"
        Me.txtCms3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms3, "Porcentaje de venta de plus sujetos a comisión para el 3er lugar")
        Me.txtCms3.Visible = False
        '
        'txtCms1
        '
        Me.txtCms1.Location = New System.Drawing.Point(225, 27)
        Me.txtCms1.MaxLength = 8
        Me.txtCms1.Name = "txtCms1"
        Me.txtCms1.Size = New System.Drawing.Size(33, 20)
        Me.txtCms1.TabIndex = 1
        Me.txtCms1.Text = "0.00"
        Me.txtCms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms1, "Porcentaje de venta de plus sujetos a comisión para el 1er lugar")
        Me.txtCms1.Visible = False
        '
        'txtCms2
        '
        Me.txtCms2.Location = New System.Drawing.Point(258, 27)
        Me.txtCms2.MaxLength = 8
        Me.txtCms2.Name = "txtCms2"
        Me.txtCms2.Size = New System.Drawing.Size(33, 20)
        Me.txtCms2.TabIndex = 2
        Me.txtCms2.Text = "0.00"
        Me.txtCms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms2, "Porcentaje de venta de plus sujetos a comisión para el 2do lugar")
        Me.txtCms2.Visible = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(5, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Formato de nota"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'txtForNot
        '
        Me.txtForNot.Location = New System.Drawing.Point(105, 32)
        Me.txtForNot.MaxLength = 3
        Me.txtForNot.Name = "txtForNot"
        Me.txtForNot.Size = New System.Drawing.Size(29, 20)
        Me.txtForNot.TabIndex = 2
        Me.txtForNot.Text = "000"
        Me.ToolTip1.SetToolTip(Me.txtForNot, "Formato de nota (venta y cobro) y comanda")
        Me.txtForNot.Visible = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(5, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Tablero de pagos"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'lblNomTab
        '
        Me.lblNomTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomTab.Location = New System.Drawing.Point(134, 11)
        Me.lblNomTab.Name = "lblNomTab"
        Me.lblNomTab.Size = New System.Drawing.Size(82, 21)
        Me.lblNomTab.TabIndex = 47
        Me.lblNomTab.Text = "PAGOS"
        Me.lblNomTab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNomTab.Visible = False
        '
        'txtTab
        '
        Me.txtTab.ContextMenuStrip = Me.cmsConTab
        Me.txtTab.Location = New System.Drawing.Point(105, 12)
        Me.txtTab.MaxLength = 3
        Me.txtTab.Name = "txtTab"
        Me.txtTab.Size = New System.Drawing.Size(29, 20)
        Me.txtTab.TabIndex = 1
        Me.txtTab.Text = "000"
        Me.ToolTip1.SetToolTip(Me.txtTab, "Tablero de pagos")
        Me.txtTab.Visible = False
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "REFRESH.ICO")
        Me.imlToolBar.Images.SetKeyName(5, "Provider.ico")
        Me.imlToolBar.Images.SetKeyName(6, "UPDATE.ICO")
        Me.imlToolBar.Images.SetKeyName(7, "NEW.BMP")
        Me.imlToolBar.Images.SetKeyName(8, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(9, "TokenCash0.jpg")
        Me.imlToolBar.Images.SetKeyName(10, "token.png")
        Me.imlToolBar.Images.SetKeyName(11, "ResolucionPantalla.ico")
        Me.imlToolBar.Images.SetKeyName(12, "GRAPH04.ICO")
        Me.imlToolBar.Images.SetKeyName(13, "GRAPH16.ICO")
        Me.imlToolBar.Images.SetKeyName(14, "SINEWAVE.ICO")
        Me.imlToolBar.Images.SetKeyName(15, "TABLE.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "BaseDeDatos.ico")
        Me.imlToolBar.Images.SetKeyName(17, "Shell_19.ico")
        Me.imlToolBar.Images.SetKeyName(18, "TIMER01.ICO")
        Me.imlToolBar.Images.SetKeyName(19, "TIMER.BMP")
        Me.imlToolBar.Images.SetKeyName(20, "Print.png")
        Me.imlToolBar.Images.SetKeyName(21, "PP8000mp.ico")
        Me.imlToolBar.Images.SetKeyName(22, "ATLConsumer.ico")
        Me.imlToolBar.Images.SetKeyName(23, "TarjetaDePuntos.png")
        Me.imlToolBar.Images.SetKeyName(24, "GRAPH07.ICO")
        Me.imlToolBar.Images.SetKeyName(25, "Ticket1.jpg")
        Me.imlToolBar.Images.SetKeyName(26, "Ticket2.jpg")
        Me.imlToolBar.Images.SetKeyName(27, "A5.ico")
        Me.imlToolBar.Images.SetKeyName(28, "Soporte.jpg")
        Me.imlToolBar.Images.SetKeyName(29, "GROUP.BMP")
        Me.imlToolBar.Images.SetKeyName(30, "SoporteHombre.jpg")
        Me.imlToolBar.Images.SetKeyName(31, "Soporte.png")
        Me.imlToolBar.Images.SetKeyName(32, "Audit1.jpg")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'cmbFuente
        '
        Me.cmbFuente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFuente.FormattingEnabled = True
        Me.cmbFuente.Location = New System.Drawing.Point(67, 72)
        Me.cmbFuente.Name = "cmbFuente"
        Me.cmbFuente.Size = New System.Drawing.Size(129, 21)
        Me.cmbFuente.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.cmbFuente, "Fuente de letra en botones")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(18, 72)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 21)
        Me.Label37.TabIndex = 91
        Me.Label37.Text = "Fuente"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label37, "Fuente de letra en botones")
        '
        'chkEyS
        '
        Me.chkEyS.AutoSize = True
        Me.chkEyS.Location = New System.Drawing.Point(5, 326)
        Me.chkEyS.Name = "chkEyS"
        Me.chkEyS.Size = New System.Drawing.Size(213, 17)
        Me.chkEyS.TabIndex = 7
        Me.chkEyS.Text = "Registrar Entradas y Salidas en el cierre"
        Me.ToolTip1.SetToolTip(Me.chkEyS, "Registrar Entradas y Salidas en el cierre")
        Me.chkEyS.UseVisualStyleBackColor = True
        '
        'chkExhSuc
        '
        Me.chkExhSuc.AutoSize = True
        Me.chkExhSuc.Location = New System.Drawing.Point(5, 358)
        Me.chkExhSuc.Name = "chkExhSuc"
        Me.chkExhSuc.Size = New System.Drawing.Size(208, 17)
        Me.chkExhSuc.TabIndex = 8
        Me.chkExhSuc.Text = "Exhibir nombre de sucursal en reportes"
        Me.ToolTip1.SetToolTip(Me.chkExhSuc, "Exhibir nombre de sucursal en reportes")
        Me.chkExhSuc.UseVisualStyleBackColor = True
        '
        'chkEnvRepAud
        '
        Me.chkEnvRepAud.AutoSize = True
        Me.chkEnvRepAud.Location = New System.Drawing.Point(5, 374)
        Me.chkEnvRepAud.Name = "chkEnvRepAud"
        Me.chkEnvRepAud.Size = New System.Drawing.Size(238, 17)
        Me.chkEnvRepAud.TabIndex = 9
        Me.chkEnvRepAud.Text = "Habilitar enviar reportes de ventas y auditoria"
        Me.ToolTip1.SetToolTip(Me.chkEnvRepAud, "Habilitar enviar reportes de ventas y auditoria")
        Me.chkEnvRepAud.UseVisualStyleBackColor = True
        '
        'chkAlert
        '
        Me.chkAlert.AutoSize = True
        Me.chkAlert.Location = New System.Drawing.Point(5, 486)
        Me.chkAlert.Name = "chkAlert"
        Me.chkAlert.Size = New System.Drawing.Size(299, 17)
        Me.chkAlert.TabIndex = 15
        Me.chkAlert.Text = "Activar alertas de cancelaciones , cortesías y descuentos"
        Me.ToolTip1.SetToolTip(Me.chkAlert, "Activar alertas de cancelaciones , cortesías y descuentos")
        Me.chkAlert.UseVisualStyleBackColor = True
        '
        'chkEnrAlt
        '
        Me.chkEnrAlt.AutoSize = True
        Me.chkEnrAlt.Location = New System.Drawing.Point(5, 198)
        Me.chkEnrAlt.Name = "chkEnrAlt"
        Me.chkEnrAlt.Size = New System.Drawing.Size(163, 17)
        Me.chkEnrAlt.TabIndex = 0
        Me.chkEnrAlt.Text = "Habilitar enrutamiento alterno"
        Me.ToolTip1.SetToolTip(Me.chkEnrAlt, "Habilitar enrutamiento alterno")
        Me.chkEnrAlt.UseVisualStyleBackColor = True
        '
        'chkNoExhNomAsigCmd
        '
        Me.chkNoExhNomAsigCmd.AutoSize = True
        Me.chkNoExhNomAsigCmd.Location = New System.Drawing.Point(5, 118)
        Me.chkNoExhNomAsigCmd.Name = "chkNoExhNomAsigCmd"
        Me.chkNoExhNomAsigCmd.Size = New System.Drawing.Size(264, 17)
        Me.chkNoExhNomAsigCmd.TabIndex = 8
        Me.chkNoExhNomAsigCmd.Text = "No exhibir nombre asignado a cuenta en comanda"
        Me.ToolTip1.SetToolTip(Me.chkNoExhNomAsigCmd, "No exhibir nombre asignado a cuenta en comanda")
        Me.chkNoExhNomAsigCmd.UseVisualStyleBackColor = True
        '
        'chkBKnoVta
        '
        Me.chkBKnoVta.AutoSize = True
        Me.chkBKnoVta.Location = New System.Drawing.Point(5, 86)
        Me.chkBKnoVta.Name = "chkBKnoVta"
        Me.chkBKnoVta.Size = New System.Drawing.Size(280, 17)
        Me.chkBKnoVta.TabIndex = 6
        Me.chkBKnoVta.Text = "Crear respaldo BK en el cierre aunque no exista venta"
        Me.ToolTip1.SetToolTip(Me.chkBKnoVta, "Crear respaldo BK en el cierre aunque no exista venta")
        Me.chkBKnoVta.UseVisualStyleBackColor = True
        '
        'chkIniEnrAlt
        '
        Me.chkIniEnrAlt.AutoSize = True
        Me.chkIniEnrAlt.ForeColor = System.Drawing.Color.Black
        Me.chkIniEnrAlt.Location = New System.Drawing.Point(5, 214)
        Me.chkIniEnrAlt.Name = "chkIniEnrAlt"
        Me.chkIniEnrAlt.Size = New System.Drawing.Size(228, 17)
        Me.chkIniEnrAlt.TabIndex = 1
        Me.chkIniEnrAlt.Text = "No inicializar enrutamiento alterno en cierre"
        Me.ToolTip1.SetToolTip(Me.chkIniEnrAlt, "No inicializar enrutamiento alterno en cierre")
        Me.chkIniEnrAlt.UseVisualStyleBackColor = True
        '
        'chkImpAdi
        '
        Me.chkImpAdi.AutoSize = True
        Me.chkImpAdi.Location = New System.Drawing.Point(5, 470)
        Me.chkImpAdi.Name = "chkImpAdi"
        Me.chkImpAdi.Size = New System.Drawing.Size(252, 17)
        Me.chkImpAdi.TabIndex = 14
        Me.chkImpAdi.Text = "Habilitar impresoras adicionales en enrutamiento"
        Me.ToolTip1.SetToolTip(Me.chkImpAdi, "Habilitar impresoras adicionales en enrutamiento")
        Me.chkImpAdi.UseVisualStyleBackColor = True
        '
        'chkBonCms
        '
        Me.chkBonCms.AutoSize = True
        Me.chkBonCms.Location = New System.Drawing.Point(5, 70)
        Me.chkBonCms.Name = "chkBonCms"
        Me.chkBonCms.Size = New System.Drawing.Size(207, 17)
        Me.chkBonCms.TabIndex = 5
        Me.chkBonCms.Text = "Pagar bono en lugar de % de comisión"
        Me.ToolTip1.SetToolTip(Me.chkBonCms, "Pagar bono en lugar de % de comisión")
        Me.chkBonCms.UseVisualStyleBackColor = True
        '
        'chkNoExhTipEnNot
        '
        Me.chkNoExhTipEnNot.AutoSize = True
        Me.chkNoExhTipEnNot.Location = New System.Drawing.Point(5, 134)
        Me.chkNoExhTipEnNot.Name = "chkNoExhTipEnNot"
        Me.chkNoExhTipEnNot.Size = New System.Drawing.Size(177, 17)
        Me.chkNoExhTipEnNot.TabIndex = 9
        Me.chkNoExhTipEnNot.Text = "No exhibir tipo de venta en nota"
        Me.ToolTip1.SetToolTip(Me.chkNoExhTipEnNot, "No exhibir tipo de venta en nota")
        Me.chkNoExhTipEnNot.UseVisualStyleBackColor = True
        '
        'chkAgrCmb
        '
        Me.chkAgrCmb.AutoSize = True
        Me.chkAgrCmb.ForeColor = System.Drawing.Color.Black
        Me.chkAgrCmb.Location = New System.Drawing.Point(5, 246)
        Me.chkAgrCmb.Name = "chkAgrCmb"
        Me.chkAgrCmb.Size = New System.Drawing.Size(282, 17)
        Me.chkAgrCmb.TabIndex = 2
        Me.chkAgrCmb.Text = "Agregar descripción de combo o paquete a comandas"
        Me.ToolTip1.SetToolTip(Me.chkAgrCmb, "Agregar descripción de combo o paquete y macro combo a comandas")
        Me.chkAgrCmb.UseVisualStyleBackColor = True
        '
        'chkIvaNo
        '
        Me.chkIvaNo.AutoSize = True
        Me.chkIvaNo.Location = New System.Drawing.Point(5, 262)
        Me.chkIvaNo.Name = "chkIvaNo"
        Me.chkIvaNo.Size = New System.Drawing.Size(153, 17)
        Me.chkIvaNo.TabIndex = 3
        Me.chkIvaNo.Text = "Iva no incluido en el precio"
        Me.ToolTip1.SetToolTip(Me.chkIvaNo, "Iva no incluido en el precio")
        Me.chkIvaNo.UseVisualStyleBackColor = True
        '
        'chkRepCmd
        '
        Me.chkRepCmd.AutoSize = True
        Me.chkRepCmd.Location = New System.Drawing.Point(5, 454)
        Me.chkRepCmd.Name = "chkRepCmd"
        Me.chkRepCmd.Size = New System.Drawing.Size(166, 17)
        Me.chkRepCmd.TabIndex = 13
        Me.chkRepCmd.Text = "Habilitar reproducir comandas"
        Me.ToolTip1.SetToolTip(Me.chkRepCmd, "Habilitar reproducir comandas")
        Me.chkRepCmd.UseVisualStyleBackColor = True
        '
        'chkNoExhTipEnCmd
        '
        Me.chkNoExhTipEnCmd.AutoSize = True
        Me.chkNoExhTipEnCmd.Location = New System.Drawing.Point(5, 150)
        Me.chkNoExhTipEnCmd.Name = "chkNoExhTipEnCmd"
        Me.chkNoExhTipEnCmd.Size = New System.Drawing.Size(200, 17)
        Me.chkNoExhTipEnCmd.TabIndex = 10
        Me.chkNoExhTipEnCmd.Text = "No exhibir tipo de venta en comanda"
        Me.ToolTip1.SetToolTip(Me.chkNoExhTipEnCmd, "No exhibir tipo de venta en comanda")
        Me.chkNoExhTipEnCmd.UseVisualStyleBackColor = True
        '
        'chkNoCms
        '
        Me.chkNoCms.AutoSize = True
        Me.chkNoCms.Location = New System.Drawing.Point(5, 54)
        Me.chkNoCms.Name = "chkNoCms"
        Me.chkNoCms.Size = New System.Drawing.Size(282, 17)
        Me.chkNoCms.TabIndex = 4
        Me.chkNoCms.Text = "No pagar comisión ni bono si la cuenta tiene cortesías"
        Me.ToolTip1.SetToolTip(Me.chkNoCms, "No pagar comisión ni bono si la cuenta tiene cortesías")
        Me.chkNoCms.UseVisualStyleBackColor = True
        '
        'chkNoSal
        '
        Me.chkNoSal.AutoSize = True
        Me.chkNoSal.Location = New System.Drawing.Point(5, 310)
        Me.chkNoSal.Name = "chkNoSal"
        Me.chkNoSal.Size = New System.Drawing.Size(285, 17)
        Me.chkNoSal.TabIndex = 13
        Me.chkNoSal.Text = "Inhabilita botón SALIR al ordenar si hay plus sin enviar."
        Me.ToolTip1.SetToolTip(Me.chkNoSal, "Inhabilita botón SALIR al ordenar si hay plus sin enviar.")
        Me.chkNoSal.UseVisualStyleBackColor = True
        '
        'chkNoCmdCons
        '
        Me.chkNoCmdCons.AutoSize = True
        Me.chkNoCmdCons.Location = New System.Drawing.Point(5, 182)
        Me.chkNoCmdCons.Name = "chkNoCmdCons"
        Me.chkNoCmdCons.Size = New System.Drawing.Size(187, 17)
        Me.chkNoCmdCons.TabIndex = 12
        Me.chkNoCmdCons.Text = "No imprimir comanda consolidada."
        Me.ToolTip1.SetToolTip(Me.chkNoCmdCons, "No imprimir comanda consolidada.")
        Me.chkNoCmdCons.UseVisualStyleBackColor = True
        '
        'chkCmdSepNot
        '
        Me.chkCmdSepNot.AutoSize = True
        Me.chkCmdSepNot.Location = New System.Drawing.Point(5, 438)
        Me.chkCmdSepNot.Name = "chkCmdSepNot"
        Me.chkCmdSepNot.Size = New System.Drawing.Size(193, 17)
        Me.chkCmdSepNot.TabIndex = 12
        Me.chkCmdSepNot.Text = "Exhibir comanda separada por nota"
        Me.ToolTip1.SetToolTip(Me.chkCmdSepNot, "Exhibir comanda separada por nota")
        Me.chkCmdSepNot.UseVisualStyleBackColor = True
        '
        'chkPlat
        '
        Me.chkPlat.AutoSize = True
        Me.chkPlat.Location = New System.Drawing.Point(5, 278)
        Me.chkPlat.Name = "chkPlat"
        Me.chkPlat.Size = New System.Drawing.Size(194, 17)
        Me.chkPlat.TabIndex = 14
        Me.chkPlat.Text = "Autorizar plataforma en alta de plus."
        Me.ToolTip1.SetToolTip(Me.chkPlat, "Autorizar plataforma en alta de plus.")
        Me.chkPlat.UseVisualStyleBackColor = True
        '
        'chkTodSuc
        '
        Me.chkTodSuc.AutoSize = True
        Me.chkTodSuc.Location = New System.Drawing.Point(5, 294)
        Me.chkTodSuc.Name = "chkTodSuc"
        Me.chkTodSuc.Size = New System.Drawing.Size(224, 17)
        Me.chkTodSuc.TabIndex = 154
        Me.chkTodSuc.Text = "Actualizar siempre en todas las sucursales"
        Me.ToolTip1.SetToolTip(Me.chkTodSuc, "Actualizar siempre en todas las sucursales")
        Me.chkTodSuc.UseVisualStyleBackColor = True
        '
        'chkNoExhNomAsig
        '
        Me.chkNoExhNomAsig.AutoSize = True
        Me.chkNoExhNomAsig.Location = New System.Drawing.Point(5, 102)
        Me.chkNoExhNomAsig.Name = "chkNoExhNomAsig"
        Me.chkNoExhNomAsig.Size = New System.Drawing.Size(241, 17)
        Me.chkNoExhNomAsig.TabIndex = 7
        Me.chkNoExhNomAsig.Text = "No exhibir nombre asignado a cuenta en nota"
        Me.ToolTip1.SetToolTip(Me.chkNoExhNomAsig, "No exhibir nombre asignado a cuenta en nota")
        Me.chkNoExhNomAsig.UseVisualStyleBackColor = True
        '
        'chkNoValRfc
        '
        Me.chkNoValRfc.AutoSize = True
        Me.chkNoValRfc.Location = New System.Drawing.Point(5, 230)
        Me.chkNoValRfc.Name = "chkNoValRfc"
        Me.chkNoValRfc.Size = New System.Drawing.Size(187, 17)
        Me.chkNoValRfc.TabIndex = 162
        Me.chkNoValRfc.Text = "No validar alta de clientes en RFC"
        Me.ToolTip1.SetToolTip(Me.chkNoValRfc, "No validar alta de clientes en RFC")
        Me.chkNoValRfc.UseVisualStyleBackColor = True
        '
        'chkSvrCmd
        '
        Me.chkSvrCmd.AutoSize = True
        Me.chkSvrCmd.Location = New System.Drawing.Point(5, 406)
        Me.chkSvrCmd.Name = "chkSvrCmd"
        Me.chkSvrCmd.Size = New System.Drawing.Size(290, 17)
        Me.chkSvrCmd.TabIndex = 11
        Me.chkSvrCmd.Text = "Enviar a servidor de comandas en lugar de a impresoras"
        Me.ToolTip1.SetToolTip(Me.chkSvrCmd, "Enviar a servidor de comandas en lugar de a impresoras")
        Me.chkSvrCmd.UseVisualStyleBackColor = True
        '
        'chkNoDatGrl
        '
        Me.chkNoDatGrl.AutoSize = True
        Me.chkNoDatGrl.Location = New System.Drawing.Point(5, 38)
        Me.chkNoDatGrl.Name = "chkNoDatGrl"
        Me.chkNoDatGrl.Size = New System.Drawing.Size(263, 17)
        Me.chkNoDatGrl.TabIndex = 3
        Me.chkNoDatGrl.Text = "No exhibir datos generales del cliente en créditos. "
        Me.ToolTip1.SetToolTip(Me.chkNoDatGrl, "No exhibir datos generales del cliente en créditos (  Nota de debe, Nota de cobro" & _
                " y comanda)")
        Me.chkNoDatGrl.UseVisualStyleBackColor = True
        '
        'chkNoExhDatEnCmd
        '
        Me.chkNoExhDatEnCmd.AutoSize = True
        Me.chkNoExhDatEnCmd.Location = New System.Drawing.Point(5, 166)
        Me.chkNoExhDatEnCmd.Name = "chkNoExhDatEnCmd"
        Me.chkNoExhDatEnCmd.Size = New System.Drawing.Size(314, 17)
        Me.chkNoExhDatEnCmd.TabIndex = 163
        Me.chkNoExhDatEnCmd.Text = "No exhibir datos generales del cliente o teléfono en comanda"
        Me.ToolTip1.SetToolTip(Me.chkNoExhDatEnCmd, "No exhibir datos generales del cliente o teléfono en comanda")
        Me.chkNoExhDatEnCmd.UseVisualStyleBackColor = True
        '
        'chkNomCE
        '
        Me.chkNomCE.AutoSize = True
        Me.chkNomCE.Location = New System.Drawing.Point(5, 422)
        Me.chkNomCE.Name = "chkNomCE"
        Me.chkNomCE.Size = New System.Drawing.Size(267, 17)
        Me.chkNomCE.TabIndex = 161
        Me.chkNomCE.Text = "Exhibir nombre de mesero en comanda electrónica."
        Me.ToolTip1.SetToolTip(Me.chkNomCE, "Exhibir nombre de mesero en comanda electrónica en lugar de POS.")
        Me.chkNomCE.UseVisualStyleBackColor = True
        '
        'chkNoActImg
        '
        Me.chkNoActImg.AutoSize = True
        Me.chkNoActImg.Location = New System.Drawing.Point(5, 22)
        Me.chkNoActImg.Name = "chkNoActImg"
        Me.chkNoActImg.Size = New System.Drawing.Size(265, 17)
        Me.chkNoActImg.TabIndex = 2
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
