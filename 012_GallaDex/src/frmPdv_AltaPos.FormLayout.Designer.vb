Partial Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaPos))
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbPos = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.nud1 = New System.Windows.Forms.NumericUpDown
        Me.txtDup = New System.Windows.Forms.TextBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtLimCta = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbBascula = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.nudSec = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudBascula = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudPanPre = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.txtForNot = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTabPag = New System.Windows.Forms.Label
        Me.txtTabPag = New System.Windows.Forms.TextBox
        Me.cmsTabPag = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNomCom = New ControlTextBoxString.clase_TextBoxString
        Me.lblLoc = New System.Windows.Forms.Label
        Me.txtLoc = New System.Windows.Forms.TextBox
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTabIni = New System.Windows.Forms.Label
        Me.txtTabIni = New System.Windows.Forms.TextBox
        Me.cmnsTabIni = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablerosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.chkAct = New System.Windows.Forms.CheckBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkHabMsgPorPos = New System.Windows.Forms.CheckBox
        Me.chkHabNomComPorPos = New System.Windows.Forms.CheckBox
        Me.chkHabTabPagPorPos = New System.Windows.Forms.CheckBox
        Me.chkSolTarEnt = New System.Windows.Forms.CheckBox
        Me.chkHabTotCla = New System.Windows.Forms.CheckBox
        Me.chkHabProInc = New System.Windows.Forms.CheckBox
        Me.chkProSugDeb = New System.Windows.Forms.CheckBox
        Me.chkImpCodBar = New System.Windows.Forms.CheckBox
        Me.chkFirma = New System.Windows.Forms.CheckBox
        Me.chkExhMod = New System.Windows.Forms.CheckBox
        Me.chkExhRep = New System.Windows.Forms.CheckBox
        Me.chkForNot = New System.Windows.Forms.CheckBox
        Me.chkTip = New System.Windows.Forms.CheckBox
        Me.chkSex = New System.Windows.Forms.CheckBox
        Me.chkImpCons = New System.Windows.Forms.CheckBox
        Me.chkNoDlls = New System.Windows.Forms.CheckBox
        Me.chkAdmMes = New System.Windows.Forms.CheckBox
        Me.chkTipCam = New System.Windows.Forms.CheckBox
        Me.chkNoImpBon = New System.Windows.Forms.CheckBox
        Me.chkCodSeg = New System.Windows.Forms.CheckBox
        Me.chkTknCash = New System.Windows.Forms.CheckBox
        Me.chkTknImg = New System.Windows.Forms.CheckBox
        Me.chkHueReq = New System.Windows.Forms.CheckBox
        Me.chkExhIva = New System.Windows.Forms.CheckBox
        Me.chkCmdEle = New System.Windows.Forms.CheckBox
        Me.chkNoExhAsigCta = New System.Windows.Forms.CheckBox
        Me.chkAsiNomCli = New System.Windows.Forms.CheckBox
        Me.chkCtaAlf = New System.Windows.Forms.CheckBox
        Me.chkPreAsiTip = New System.Windows.Forms.CheckBox
        Me.chkExhCtaAbi = New System.Windows.Forms.CheckBox
        Me.chkProSugCob = New System.Windows.Forms.CheckBox
        Me.chkHabImpUnaNota = New System.Windows.Forms.CheckBox
        Me.chkNoSal = New System.Windows.Forms.CheckBox
        Me.chkExhProTot = New System.Windows.Forms.CheckBox
        Me.chkImpPag = New System.Windows.Forms.CheckBox
        Me.chkBtnTab = New System.Windows.Forms.CheckBox
        Me.chkBtnRep = New System.Windows.Forms.CheckBox
        Me.chkVtaTel = New System.Windows.Forms.CheckBox
        Me.lblAut = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkNoTab1 = New System.Windows.Forms.CheckBox
        Me.chkEnrTip = New System.Windows.Forms.CheckBox
        Me.chkExhRepCtaAbi = New System.Windows.Forms.CheckBox
        Me.chkLeeCta = New System.Windows.Forms.CheckBox
        Me.chkBtnBasPer = New System.Windows.Forms.CheckBox
        Me.chkSepIva = New System.Windows.Forms.CheckBox
        Me.chkMail = New System.Windows.Forms.CheckBox
        Me.chkColCta = New System.Windows.Forms.CheckBox
        Me.chkExhNumImp = New System.Windows.Forms.CheckBox
        Me.chkUsa = New System.Windows.Forms.CheckBox
        Me.chkNotPer = New System.Windows.Forms.CheckBox
        Me.chkAsiNotAntOrd = New System.Windows.Forms.CheckBox
        Me.chkBtnLle = New System.Windows.Forms.CheckBox
        Me.chkExhImp = New System.Windows.Forms.CheckBox
        Me.chkImpCmdLoc = New System.Windows.Forms.CheckBox
        Me.lblTab = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.chkRepExiGpo = New System.Windows.Forms.CheckBox
        Me.chkQrCode = New System.Windows.Forms.CheckBox
        Me.chkNoExh887 = New System.Windows.Forms.CheckBox
        Me.chkNoUni = New System.Windows.Forms.CheckBox
        Me.chkNoUno = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.chkImp2V = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblReg3 = New System.Windows.Forms.Label
        Me.lblCel = New System.Windows.Forms.Label
        Me.chkPreTipEnCtaAut = New System.Windows.Forms.CheckBox
        Me.chkExhImpSinEnv = New System.Windows.Forms.CheckBox
        Me.chkExhTec = New System.Windows.Forms.CheckBox
        Me.chkPosMant = New System.Windows.Forms.CheckBox
        Me.chkAsiNom = New System.Windows.Forms.CheckBox
        Me.chkNoSumPluCmb = New System.Windows.Forms.CheckBox
        Me.chkImpQRc = New System.Windows.Forms.CheckBox
        Me.chkForCov = New System.Windows.Forms.CheckBox
        Me.chkNoImp = New System.Windows.Forms.CheckBox
        Me.txtPropInc = New System.Windows.Forms.TextBox
        Me.chkPropInc = New System.Windows.Forms.CheckBox
        Me.chkNumSku = New System.Windows.Forms.CheckBox
        Me.chkPer0 = New System.Windows.Forms.CheckBox
        Me.chkImpSvrImp = New System.Windows.Forms.CheckBox
        Me.chkBakSvr = New System.Windows.Forms.CheckBox
        Me.chkInfoAm = New System.Windows.Forms.CheckBox
        Me.chkRetro = New System.Windows.Forms.CheckBox
        Me.chkLogo = New System.Windows.Forms.CheckBox
        Me.chkSolExiTrf = New System.Windows.Forms.CheckBox
        Me.chkQrcta = New System.Windows.Forms.CheckBox
        Me.chkCbCta = New System.Windows.Forms.CheckBox
        Me.chkExhLin = New System.Windows.Forms.CheckBox
        Me.chkPlat = New System.Windows.Forms.CheckBox
        Me.chkExhPlat = New System.Windows.Forms.CheckBox
        Me.chkCustDisp = New System.Windows.Forms.CheckBox
        Me.chkMinusc = New System.Windows.Forms.CheckBox
        Me.chkModPre = New System.Windows.Forms.CheckBox
        Me.ChkNoZro = New System.Windows.Forms.CheckBox
        Me.chkNoDoc = New System.Windows.Forms.CheckBox
        Me.chkCmbCubCan = New System.Windows.Forms.CheckBox
        Me.chkRayita = New System.Windows.Forms.CheckBox
        Me.chkNoPluDup = New System.Windows.Forms.CheckBox
        Me.chkTktTot = New System.Windows.Forms.CheckBox
        Me.chkMul929 = New System.Windows.Forms.CheckBox
        Me.chkEntSal = New System.Windows.Forms.CheckBox
        Me.chkMin = New System.Windows.Forms.CheckBox
        Me.chkPreCre = New System.Windows.Forms.CheckBox
        Me.chkNoPlusCob = New System.Windows.Forms.CheckBox
        Me.chkAdi = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtProp = New ControlTextBoxString.clase_TextBoxString
        Me.cmbTpo = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.fraDupTv = New System.Windows.Forms.GroupBox
        Me.chkTv9 = New System.Windows.Forms.CheckBox
        Me.chkTv8 = New System.Windows.Forms.CheckBox
        Me.chkTv7 = New System.Windows.Forms.CheckBox
        Me.chkTv6 = New System.Windows.Forms.CheckBox
        Me.chkTv5 = New System.Windows.Forms.CheckBox
        Me.chkTv4 = New System.Windows.Forms.CheckBox
        Me.chkTv3 = New System.Windows.Forms.CheckBox
        Me.chkTv2 = New System.Windows.Forms.CheckBox
        Me.chkTv1 = New System.Windows.Forms.CheckBox
        Me.chkDupTv = New System.Windows.Forms.CheckBox
        Me.chkEnvPun = New System.Windows.Forms.CheckBox
        Me.chkEnvCer = New System.Windows.Forms.CheckBox
        Me.chkEnvCre = New System.Windows.Forms.CheckBox
        Me.lblPlu = New System.Windows.Forms.Label
        Me.cmsPlu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.chkNoFle = New System.Windows.Forms.CheckBox
        Me.lblEmp = New System.Windows.Forms.Label
        Me.cmsEmp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.chkKio = New System.Windows.Forms.CheckBox
        Me.chkLibCon = New System.Windows.Forms.CheckBox
        Me.chkArqCaj = New System.Windows.Forms.CheckBox
        Me.fraAut = New System.Windows.Forms.GroupBox
        Me.chk8 = New System.Windows.Forms.CheckBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chkOefe = New System.Windows.Forms.CheckBox
        Me.chkOtot = New System.Windows.Forms.CheckBox
        Me.chkOmasOpc = New System.Windows.Forms.CheckBox
        Me.chkOimp = New System.Windows.Forms.CheckBox
        Me.chkOreo = New System.Windows.Forms.CheckBox
        Me.chkOenv = New System.Windows.Forms.CheckBox
        Me.chkBdupNot = New System.Windows.Forms.CheckBox
        Me.chkBingInv = New System.Windows.Forms.CheckBox
        Me.chkBpluAgo = New System.Windows.Forms.CheckBox
        Me.chkBcre = New System.Windows.Forms.CheckBox
        Me.chkBtraCta = New System.Windows.Forms.CheckBox
        Me.chkBmasOpc = New System.Windows.Forms.CheckBox
        Me.chkBesEfe = New System.Windows.Forms.CheckBox
        Me.chkBadmMes = New System.Windows.Forms.CheckBox
        Me.chkBvtaTel = New System.Windows.Forms.CheckBox
        Me.chkBctaAut = New System.Windows.Forms.CheckBox
        Me.chkBctaAbi = New System.Windows.Forms.CheckBox
        Me.chkBrep = New System.Windows.Forms.CheckBox
        Me.fraSec = New System.Windows.Forms.GroupBox
        Me.chkS5 = New System.Windows.Forms.CheckBox
        Me.chkS4 = New System.Windows.Forms.CheckBox
        Me.chkS3 = New System.Windows.Forms.CheckBox
        Me.chkS2 = New System.Windows.Forms.CheckBox
        Me.chkS1 = New System.Windows.Forms.CheckBox
        Me.chkAutoEnr = New System.Windows.Forms.CheckBox
        Me.chkCliCre = New System.Windows.Forms.CheckBox
        Me.chkCorteVta = New System.Windows.Forms.CheckBox
        Me.chkOrdNom = New System.Windows.Forms.CheckBox
        Me.chkRedPropInc = New System.Windows.Forms.CheckBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdPos = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PicDup = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblPluX = New System.Windows.Forms.Label
        Me.fraChkBox3 = New System.Windows.Forms.Panel
        Me.fraChkBox2 = New System.Windows.Forms.Panel
        Me.fraChkBox = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.GrupoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.TipPos = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DecPos = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Tablero = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DesTab = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.TabPag = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Tipo = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.chkExhPropEfe = New System.Windows.Forms.CheckBox
        Me.cmsPos.SuspendLayout()
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBascula, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPanPre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTabPag.SuspendLayout()
        Me.cmsConLoc.SuspendLayout()
        Me.cmnsTabIni.SuspendLayout()
        Me.fraDupTv.SuspendLayout()
        Me.cmsPlu.SuspendLayout()
        Me.cmsEmp.SuspendLayout()
        Me.fraAut.SuspendLayout()
        Me.fraSec.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.fraChkBox3.SuspendLayout()
        Me.fraChkBox2.SuspendLayout()
        Me.fraChkBox.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsPos
        Me.txtCve.Location = New System.Drawing.Point(109, 5)
        Me.txtCve.MaxLength = 2
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(20, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "05"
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
        'cmbPos
        '
        Me.cmbPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPos.FormattingEnabled = True
        Me.cmbPos.Items.AddRange(New Object() {"Pos", "Tableta", "Celular"})
        Me.cmbPos.Location = New System.Drawing.Point(278, 4)
        Me.cmbPos.Name = "cmbPos"
        Me.cmbPos.Size = New System.Drawing.Size(64, 21)
        Me.cmbPos.TabIndex = 89
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(254, 250)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 21)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "Minutos"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label21, "Minutos después de imprimir nota para cambiar de color")
        '
        'nud1
        '
        Me.nud1.Location = New System.Drawing.Point(299, 250)
        Me.nud1.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nud1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud1.Name = "nud1"
        Me.nud1.Size = New System.Drawing.Size(43, 20)
        Me.nud1.TabIndex = 13
        Me.nud1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nud1, "Minutos después de imprimir nota para cambiar de color")
        Me.nud1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'txtDup
        '
        Me.txtDup.Location = New System.Drawing.Point(240, 5)
        Me.txtDup.MaxLength = 2
        Me.txtDup.Name = "txtDup"
        Me.txtDup.Size = New System.Drawing.Size(20, 20)
        Me.txtDup.TabIndex = 85
        Me.txtDup.Text = "05"
        Me.ToolTip1.SetToolTip(Me.txtDup, "Terminal POS a duplicar.")
        Me.txtDup.Visible = False
        '
        'chkDup
        '
        Me.chkDup.AutoSize = True
        Me.chkDup.ForeColor = System.Drawing.Color.Red
        Me.chkDup.Location = New System.Drawing.Point(145, 8)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(65, 17)
        Me.chkDup.TabIndex = 84
        Me.chkDup.Text = "Duplicar"
        Me.ToolTip1.SetToolTip(Me.chkDup, "Duplicar")
        Me.chkDup.UseVisualStyleBackColor = True
        Me.chkDup.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(180, 254)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 13)
        Me.Label18.TabIndex = 83
        Me.Label18.Text = "0 = Sin límite"
        '
        'txtLimCta
        '
        Me.txtLimCta.Location = New System.Drawing.Point(109, 250)
        Me.txtLimCta.MaxLength = 9
        Me.txtLimCta.Name = "txtLimCta"
        Me.txtLimCta.Size = New System.Drawing.Size(65, 20)
        Me.txtLimCta.TabIndex = 12
        Me.txtLimCta.Text = "99,999.99"
        Me.txtLimCta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimCta, "Límite máximo en importe por cuenta")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 250)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(103, 21)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "Límite por cuenta"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBascula
        '
        Me.cmbBascula.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBascula.FormattingEnabled = True
        Me.cmbBascula.Items.AddRange(New Object() {"Avery Berkel 6720 15Kg", "Cas Sw rs232 5Kg", "Torrey PLP-3000 3Ton"})
        Me.cmbBascula.Location = New System.Drawing.Point(109, 187)
        Me.cmbBascula.Name = "cmbBascula"
        Me.cmbBascula.Size = New System.Drawing.Size(142, 21)
        Me.cmbBascula.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(155, 231)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(118, 13)
        Me.Label16.TabIndex = 80
        Me.Label16.Text = "Administrador de mesas"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 187)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(103, 21)
        Me.Label15.TabIndex = 79
        Me.Label15.Text = "Modelo de báscula"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudSec
        '
        Me.nudSec.Location = New System.Drawing.Point(109, 229)
        Me.nudSec.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudSec.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSec.Name = "nudSec"
        Me.nudSec.Size = New System.Drawing.Size(41, 20)
        Me.nudSec.TabIndex = 11
        Me.nudSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudSec, "Sección inicial que exhibe el administrador de mesas")
        Me.nudSec.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 229)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 21)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "Sección"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(142, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(168, 13)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Nota de venta, cobro y comandas"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(155, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(151, 13)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Puerto COM.  0 = Sin Báscula."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(155, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Puerto COM.  0 = Sin  pantalla"
        '
        'nudBascula
        '
        Me.nudBascula.Location = New System.Drawing.Point(109, 209)
        Me.nudBascula.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudBascula.Name = "nudBascula"
        Me.nudBascula.Size = New System.Drawing.Size(41, 20)
        Me.nudBascula.TabIndex = 10
        Me.nudBascula.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudBascula, "Puerto COM de Báscula.  0 = Sin báscula conectada.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 21)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "Puerto de báscula"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPanPre
        '
        Me.nudPanPre.Location = New System.Drawing.Point(109, 167)
        Me.nudPanPre.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudPanPre.Name = "nudPanPre"
        Me.nudPanPre.Size = New System.Drawing.Size(41, 20)
        Me.nudPanPre.TabIndex = 8
        Me.nudPanPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudPanPre, "Puerto COM de pantalla de precios.  0 = Sin pantalla de precios conectado.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 166)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 21)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Pantalla de precios"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 20)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "Formato de nota"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(285, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 12)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "23c"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(109, 146)
        Me.txtUrl.MaxLength = 80
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(233, 20)
        Me.txtUrl.TabIndex = 7
        Me.txtUrl.Text = "\\pos-printer.example\PP8000"
        Me.ToolTip1.SetToolTip(Me.txtUrl, "Ruta de la impresora de notas. \\NombrePc\Impresor")
        '
        'txtForNot
        '
        Me.txtForNot.Location = New System.Drawing.Point(109, 85)
        Me.txtForNot.MaxLength = 3
        Me.txtForNot.Name = "txtForNot"
        Me.txtForNot.Size = New System.Drawing.Size(29, 20)
        Me.txtForNot.TabIndex = 4
        Me.txtForNot.Text = "000"
        Me.ToolTip1.SetToolTip(Me.txtForNot, "Formato de nota (venta y cobro), comanda y comprobante.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 21)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Ruta de notas"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Ruta de la impresora de notas")
        '
        'lblTabPag
        '
        Me.lblTabPag.Location = New System.Drawing.Point(138, 65)
        Me.lblTabPag.Name = "lblTabPag"
        Me.lblTabPag.Size = New System.Drawing.Size(204, 20)
        Me.lblTabPag.TabIndex = 65
        Me.lblTabPag.Text = "PAGOS"
        Me.lblTabPag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTabPag, "Nombre del tablero de pagos")
        '
        'txtTabPag
        '
        Me.txtTabPag.ContextMenuStrip = Me.cmsTabPag
        Me.txtTabPag.Location = New System.Drawing.Point(109, 65)
        Me.txtTabPag.MaxLength = 3
        Me.txtTabPag.Name = "txtTabPag"
        Me.txtTabPag.Size = New System.Drawing.Size(29, 20)
        Me.txtTabPag.TabIndex = 3
        Me.txtTabPag.Text = "100"
        Me.ToolTip1.SetToolTip(Me.txtTabPag, "Tablero inicial que exhibe al ordenar en la terminal pos.  Clic derecho para cons" & _
                "ultar.")
        '
        'cmsTabPag
        '
        Me.cmsTabPag.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsTabPag.Name = "cmnuTab"
        Me.cmsTabPag.Size = New System.Drawing.Size(171, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar tableros"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 20)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Tablero de pagos"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 20)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "Nombre Comercial"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomCom
        '
        Me.txtNomCom.Location = New System.Drawing.Point(109, 125)
        Me.txtNomCom.MaxLength = 23
        Me.txtNomCom.Name = "txtNomCom"
        Me.txtNomCom.Size = New System.Drawing.Size(172, 20)
        Me.txtNomCom.TabIndex = 6
        Me.txtNomCom.Text = "CUMBRE GRILL"
        Me.ToolTip1.SetToolTip(Me.txtNomCom, "Nombre comercial")
        '
        'lblLoc
        '
        Me.lblLoc.Location = New System.Drawing.Point(124, 105)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(218, 20)
        Me.lblLoc.TabIndex = 50
        Me.lblLoc.Text = "COMEDOR"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLoc
        '
        Me.txtLoc.AcceptsReturn = True
        Me.txtLoc.ContextMenuStrip = Me.cmsConLoc
        Me.txtLoc.Location = New System.Drawing.Point(109, 105)
        Me.txtLoc.MaxLength = 1
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(15, 20)
        Me.txtLoc.TabIndex = 5
        Me.txtLoc.Text = "5"
        Me.ToolTip1.SetToolTip(Me.txtLoc, "Localización.  Clic derecho para consultar.")
        '
        'cmsConLoc
        '
        Me.cmsConLoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarLocalizacionesToolStripMenuItem})
        Me.cmsConLoc.Name = "cmsConLoc"
        Me.cmsConLoc.Size = New System.Drawing.Size(202, 26)
        '
        'ConsultarLocalizacionesToolStripMenuItem
        '
        Me.ConsultarLocalizacionesToolStripMenuItem.Name = "ConsultarLocalizacionesToolStripMenuItem"
        Me.ConsultarLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ConsultarLocalizacionesToolStripMenuItem.Text = "&Consultar localizaciones"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 20)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Localización"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTabIni
        '
        Me.lblTabIni.Location = New System.Drawing.Point(138, 45)
        Me.lblTabIni.Name = "lblTabIni"
        Me.lblTabIni.Size = New System.Drawing.Size(204, 20)
        Me.lblTabIni.TabIndex = 47
        Me.lblTabIni.Text = "BEBIDAS"
        Me.lblTabIni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTabIni, "Nombre de tablero inicial")
        '
        'txtTabIni
        '
        Me.txtTabIni.ContextMenuStrip = Me.cmnsTabIni
        Me.txtTabIni.Location = New System.Drawing.Point(109, 45)
        Me.txtTabIni.MaxLength = 3
        Me.txtTabIni.Name = "txtTabIni"
        Me.txtTabIni.Size = New System.Drawing.Size(29, 20)
        Me.txtTabIni.TabIndex = 2
        Me.txtTabIni.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtTabIni, "Tablero inicial que exhibe al ordenar en la terminal pos.  Clic derecho para cons" & _
                "ultar.")
        '
        'cmnsTabIni
        '
        Me.cmnsTabIni.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablerosToolStripMenuItem})
        Me.cmnsTabIni.Name = "cmnuTab"
        Me.cmnsTabIni.Size = New System.Drawing.Size(171, 26)
        '
        'ConsultarTablerosToolStripMenuItem
        '
        Me.ConsultarTablerosToolStripMenuItem.Name = "ConsultarTablerosToolStripMenuItem"
        Me.ConsultarTablerosToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ConsultarTablerosToolStripMenuItem.Text = "&Consultar tableros"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 20)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Tablero inicial"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(109, 25)
        Me.txtDes.MaxLength = 40
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(233, 20)
        Me.txtDes.TabIndex = 1
        Me.txtDes.Text = "CAJA"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción o Ubicación")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNegBco
        '
        Me.lblNegBco.Location = New System.Drawing.Point(6, 5)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(103, 20)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Terminal POS"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAct
        '
        Me.chkAct.Location = New System.Drawing.Point(163, 648)
        Me.chkAct.Name = "chkAct"
        Me.chkAct.Size = New System.Drawing.Size(15, 17)
        Me.chkAct.TabIndex = 51
        Me.chkAct.Text = "Status"
        Me.ToolTip1.SetToolTip(Me.chkAct, "Status Activo / Inactivo")
        Me.chkAct.UseVisualStyleBackColor = True
        Me.chkAct.Visible = False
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
        'chkHabMsgPorPos
        '
        Me.chkHabMsgPorPos.AutoSize = True
        Me.chkHabMsgPorPos.Location = New System.Drawing.Point(6, 5)
        Me.chkHabMsgPorPos.Name = "chkHabMsgPorPos"
        Me.chkHabMsgPorPos.Size = New System.Drawing.Size(271, 17)
        Me.chkHabMsgPorPos.TabIndex = 0
        Me.chkHabMsgPorPos.Text = "Habilitar mensaje por terminal Pos, en nota de venta"
        Me.ToolTip1.SetToolTip(Me.chkHabMsgPorPos, "Habilitar mensaje por terminal Pos, en nota de venta")
        Me.chkHabMsgPorPos.UseVisualStyleBackColor = True
        '
        'chkHabNomComPorPos
        '
        Me.chkHabNomComPorPos.AutoSize = True
        Me.chkHabNomComPorPos.Location = New System.Drawing.Point(6, 21)
        Me.chkHabNomComPorPos.Name = "chkHabNomComPorPos"
        Me.chkHabNomComPorPos.Size = New System.Drawing.Size(270, 17)
        Me.chkHabNomComPorPos.TabIndex = 1
        Me.chkHabNomComPorPos.Text = "Habilitar nombre comercial por terminal Pos, en nota"
        Me.ToolTip1.SetToolTip(Me.chkHabNomComPorPos, "Habilitar nombre comercial por terminal Pos, en nota")
        Me.chkHabNomComPorPos.UseVisualStyleBackColor = True
        '
        'chkHabTabPagPorPos
        '
        Me.chkHabTabPagPorPos.Checked = True
        Me.chkHabTabPagPorPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHabTabPagPorPos.Location = New System.Drawing.Point(115, 648)
        Me.chkHabTabPagPorPos.Name = "chkHabTabPagPorPos"
        Me.chkHabTabPagPorPos.Size = New System.Drawing.Size(24, 17)
        Me.chkHabTabPagPorPos.TabIndex = 2
        Me.chkHabTabPagPorPos.Text = "Tablero de pagos por Pos ( ignorar general )"
        Me.ToolTip1.SetToolTip(Me.chkHabTabPagPorPos, "Habilitar tablero de pagos por terminal Pos")
        Me.chkHabTabPagPorPos.UseVisualStyleBackColor = True
        Me.chkHabTabPagPorPos.Visible = False
        '
        'chkSolTarEnt
        '
        Me.chkSolTarEnt.AutoSize = True
        Me.chkSolTarEnt.Location = New System.Drawing.Point(6, 37)
        Me.chkSolTarEnt.Name = "chkSolTarEnt"
        Me.chkSolTarEnt.Size = New System.Drawing.Size(188, 17)
        Me.chkSolTarEnt.TabIndex = 3
        Me.chkSolTarEnt.Text = "Habilitar solicitar tarjeta para entrar"
        Me.ToolTip1.SetToolTip(Me.chkSolTarEnt, "Habilitar solicitar tarjeta para entrar")
        Me.chkSolTarEnt.UseVisualStyleBackColor = True
        '
        'chkHabTotCla
        '
        Me.chkHabTotCla.AutoSize = True
        Me.chkHabTotCla.Location = New System.Drawing.Point(6, 149)
        Me.chkHabTotCla.Name = "chkHabTotCla"
        Me.chkHabTotCla.Size = New System.Drawing.Size(254, 17)
        Me.chkHabTotCla.TabIndex = 4
        Me.chkHabTotCla.Text = "Exhibir totales por clasificación en nota de cobro"
        Me.ToolTip1.SetToolTip(Me.chkHabTotCla, "Exhibir totales por clasificación en nota de cobro")
        Me.chkHabTotCla.UseVisualStyleBackColor = True
        '
        'chkHabProInc
        '
        Me.chkHabProInc.AutoSize = True
        Me.chkHabProInc.Location = New System.Drawing.Point(6, 165)
        Me.chkHabProInc.Name = "chkHabProInc"
        Me.chkHabProInc.Size = New System.Drawing.Size(260, 17)
        Me.chkHabProInc.TabIndex = 5
        Me.chkHabProInc.Text = "Exhibir mensaje propina incluida en nota de cobro"
        Me.ToolTip1.SetToolTip(Me.chkHabProInc, "Habilitar imprimir mensaje de propina incluida en nota de cobro")
        Me.chkHabProInc.UseVisualStyleBackColor = True
        '
        'chkProSugDeb
        '
        Me.chkProSugDeb.AutoSize = True
        Me.chkProSugDeb.Location = New System.Drawing.Point(6, 181)
        Me.chkProSugDeb.Name = "chkProSugDeb"
        Me.chkProSugDeb.Size = New System.Drawing.Size(219, 17)
        Me.chkProSugDeb.TabIndex = 6
        Me.chkProSugDeb.Text = "Exhibir propina sugerida en nota de debe"
        Me.ToolTip1.SetToolTip(Me.chkProSugDeb, "Exhibir propina sugerida en nota de debe")
        Me.chkProSugDeb.UseVisualStyleBackColor = True
        '
        'chkImpCodBar
        '
        Me.chkImpCodBar.AutoSize = True
        Me.chkImpCodBar.Location = New System.Drawing.Point(6, 229)
        Me.chkImpCodBar.Name = "chkImpCodBar"
        Me.chkImpCodBar.Size = New System.Drawing.Size(227, 17)
        Me.chkImpCodBar.TabIndex = 7
        Me.chkImpCodBar.Text = "Imprimir código de barras en nota de cobro"
        Me.ToolTip1.SetToolTip(Me.chkImpCodBar, "Habilitar imprimir código de barras en nota de cobro")
        Me.chkImpCodBar.UseVisualStyleBackColor = True
        '
        'chkFirma
        '
        Me.chkFirma.AutoSize = True
        Me.chkFirma.Location = New System.Drawing.Point(6, 69)
        Me.chkFirma.Name = "chkFirma"
        Me.chkFirma.Size = New System.Drawing.Size(169, 17)
        Me.chkFirma.TabIndex = 8
        Me.chkFirma.Text = "Exhibir Firma en nota de venta"
        Me.ToolTip1.SetToolTip(Me.chkFirma, "Habilitar exhibir firma en nota de venta")
        Me.chkFirma.UseVisualStyleBackColor = True
        '
        'chkExhMod
        '
        Me.chkExhMod.AutoSize = True
        Me.chkExhMod.Location = New System.Drawing.Point(6, 85)
        Me.chkExhMod.Name = "chkExhMod"
        Me.chkExhMod.Size = New System.Drawing.Size(249, 17)
        Me.chkExhMod.TabIndex = 9
        Me.chkExhMod.Text = "Exhibir modificadores en ticket de debe y cobro"
        Me.ToolTip1.SetToolTip(Me.chkExhMod, "Exhibir modificadores en ticket de debe y cobro")
        Me.chkExhMod.UseVisualStyleBackColor = True
        '
        'chkExhRep
        '
        Me.chkExhRep.AutoSize = True
        Me.chkExhRep.Location = New System.Drawing.Point(6, 101)
        Me.chkExhRep.Name = "chkExhRep"
        Me.chkExhRep.Size = New System.Drawing.Size(199, 17)
        Me.chkExhRep.TabIndex = 10
        Me.chkExhRep.Text = "Exhibir reportes pos antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhRep, "Exhibir reportes pos antes de imprimir")
        Me.chkExhRep.UseVisualStyleBackColor = True
        '
        'chkForNot
        '
        Me.chkForNot.Checked = True
        Me.chkForNot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkForNot.Location = New System.Drawing.Point(182, 648)
        Me.chkForNot.Name = "chkForNot"
        Me.chkForNot.Size = New System.Drawing.Size(24, 17)
        Me.chkForNot.TabIndex = 11
        Me.chkForNot.Text = "Formato de Nota por Pos ( Ignorar general )"
        Me.ToolTip1.SetToolTip(Me.chkForNot, "Habilitar tablero de pagos por terminal Pos")
        Me.chkForNot.UseVisualStyleBackColor = True
        Me.chkForNot.Visible = False
        '
        'chkTip
        '
        Me.chkTip.AutoSize = True
        Me.chkTip.Location = New System.Drawing.Point(6, 117)
        Me.chkTip.Name = "chkTip"
        Me.chkTip.Size = New System.Drawing.Size(242, 17)
        Me.chkTip.TabIndex = 11
        Me.chkTip.Text = "Preguntar por tipo ( comedor, para llevar, etc )"
        Me.ToolTip1.SetToolTip(Me.chkTip, "Preguntar por tipo (comedor, para llevar, A domicilio, En auto, Otros)")
        Me.chkTip.UseVisualStyleBackColor = True
        '
        'chkSex
        '
        Me.chkSex.AutoSize = True
        Me.chkSex.Location = New System.Drawing.Point(6, 133)
        Me.chkSex.Name = "chkSex"
        Me.chkSex.Size = New System.Drawing.Size(215, 17)
        Me.chkSex.TabIndex = 12
        Me.chkSex.Text = "Preguntar por sexo ( hombres, mujeres ) "
        Me.ToolTip1.SetToolTip(Me.chkSex, "Preguntar por sexo ( hombres, mujeres ) ")
        Me.chkSex.UseVisualStyleBackColor = True
        '
        'chkImpCons
        '
        Me.chkImpCons.AutoSize = True
        Me.chkImpCons.Location = New System.Drawing.Point(6, 245)
        Me.chkImpCons.Name = "chkImpCons"
        Me.chkImpCons.Size = New System.Drawing.Size(151, 17)
        Me.chkImpCons.TabIndex = 13
        Me.chkImpCons.Text = "Imprimir nota consolidada. "
        Me.ToolTip1.SetToolTip(Me.chkImpCons, "Habilitar imprimir nota en formato consolidado.  Esta opción no permite notas sep" & _
                "aradas.")
        Me.chkImpCons.UseVisualStyleBackColor = True
        '
        'chkNoDlls
        '
        Me.chkNoDlls.AutoSize = True
        Me.chkNoDlls.Location = New System.Drawing.Point(6, 277)
        Me.chkNoDlls.Name = "chkNoDlls"
        Me.chkNoDlls.Size = New System.Drawing.Size(221, 17)
        Me.chkNoDlls.TabIndex = 14
        Me.chkNoDlls.Text = "No exhibir información de dólares en nota"
        Me.ToolTip1.SetToolTip(Me.chkNoDlls, "No exhibir información de dólares en nota")
        Me.chkNoDlls.UseVisualStyleBackColor = True
        '
        'chkAdmMes
        '
        Me.chkAdmMes.AutoSize = True
        Me.chkAdmMes.Location = New System.Drawing.Point(6, 293)
        Me.chkAdmMes.Name = "chkAdmMes"
        Me.chkAdmMes.Size = New System.Drawing.Size(177, 17)
        Me.chkAdmMes.TabIndex = 15
        Me.chkAdmMes.Text = "Habilitar administrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkAdmMes, "Habilitar administrador de mesas")
        Me.chkAdmMes.UseVisualStyleBackColor = True
        '
        'chkTipCam
        '
        Me.chkTipCam.AutoSize = True
        Me.chkTipCam.Location = New System.Drawing.Point(6, 5)
        Me.chkTipCam.Name = "chkTipCam"
        Me.chkTipCam.Size = New System.Drawing.Size(168, 17)
        Me.chkTipCam.TabIndex = 16
        Me.chkTipCam.Text = "Exhibir tipo de cambio en nota"
        Me.ToolTip1.SetToolTip(Me.chkTipCam, "Habilitar exhibir tipo de cambio en nota")
        Me.chkTipCam.UseVisualStyleBackColor = True
        '
        'chkNoImpBon
        '
        Me.chkNoImpBon.AutoSize = True
        Me.chkNoImpBon.Location = New System.Drawing.Point(6, 37)
        Me.chkNoImpBon.Name = "chkNoImpBon"
        Me.chkNoImpBon.Size = New System.Drawing.Size(184, 17)
        Me.chkNoImpBon.TabIndex = 17
        Me.chkNoImpBon.Text = "No imprimir comprobante de bono"
        Me.ToolTip1.SetToolTip(Me.chkNoImpBon, "No imprimir comprobante de bono")
        Me.chkNoImpBon.UseVisualStyleBackColor = True
        '
        'chkCodSeg
        '
        Me.chkCodSeg.AutoSize = True
        Me.chkCodSeg.Location = New System.Drawing.Point(6, 53)
        Me.chkCodSeg.Name = "chkCodSeg"
        Me.chkCodSeg.Size = New System.Drawing.Size(278, 17)
        Me.chkCodSeg.TabIndex = 18
        Me.chkCodSeg.Text = "Validar código de seguridad en tarjetas de empleados"
        Me.ToolTip1.SetToolTip(Me.chkCodSeg, "Validar código de seguridad en tarjetas de empleados")
        Me.chkCodSeg.UseVisualStyleBackColor = True
        '
        'chkTknCash
        '
        Me.chkTknCash.AutoSize = True
        Me.chkTknCash.Location = New System.Drawing.Point(6, 69)
        Me.chkTknCash.Name = "chkTknCash"
        Me.chkTknCash.Size = New System.Drawing.Size(171, 17)
        Me.chkTknCash.TabIndex = 19
        Me.chkTknCash.Text = "Habilitar tokens al imprimir nota"
        Me.ToolTip1.SetToolTip(Me.chkTknCash, "Habilitar tokens al imprimir nota")
        Me.chkTknCash.UseVisualStyleBackColor = True
        '
        'chkTknImg
        '
        Me.chkTknImg.AutoSize = True
        Me.chkTknImg.Location = New System.Drawing.Point(6, 85)
        Me.chkTknImg.Name = "chkTknImg"
        Me.chkTknImg.Size = New System.Drawing.Size(221, 17)
        Me.chkTknImg.TabIndex = 20
        Me.chkTknImg.Text = "Imprimir imagen QrCode de token en nota"
        Me.ToolTip1.SetToolTip(Me.chkTknImg, "Imprimir imagen QrCode de token en nota")
        Me.chkTknImg.UseVisualStyleBackColor = True
        '
        'chkHueReq
        '
        Me.chkHueReq.AutoSize = True
        Me.chkHueReq.Location = New System.Drawing.Point(6, 53)
        Me.chkHueReq.Name = "chkHueReq"
        Me.chkHueReq.Size = New System.Drawing.Size(217, 17)
        Me.chkHueReq.TabIndex = 16
        Me.chkHueReq.Text = "Habilitar solicitar huella digital para entrar"
        Me.ToolTip1.SetToolTip(Me.chkHueReq, "Habilitar solicitar huella digital para entrar")
        Me.chkHueReq.UseVisualStyleBackColor = True
        '
        'chkExhIva
        '
        Me.chkExhIva.AutoSize = True
        Me.chkExhIva.Location = New System.Drawing.Point(6, 101)
        Me.chkExhIva.Name = "chkExhIva"
        Me.chkExhIva.Size = New System.Drawing.Size(229, 17)
        Me.chkExhIva.TabIndex = 21
        Me.chkExhIva.Text = "Exhibir status de gravado en nota de cobro"
        Me.ToolTip1.SetToolTip(Me.chkExhIva, "Exhibir status de gravado en nota de cobro")
        Me.chkExhIva.UseVisualStyleBackColor = True
        '
        'chkCmdEle
        '
        Me.chkCmdEle.AutoSize = True
        Me.chkCmdEle.Location = New System.Drawing.Point(6, 325)
        Me.chkCmdEle.Name = "chkCmdEle"
        Me.chkCmdEle.Size = New System.Drawing.Size(231, 17)
        Me.chkCmdEle.TabIndex = 17
        Me.chkCmdEle.Text = "Enviar nombre largo a comanda electrónica"
        Me.ToolTip1.SetToolTip(Me.chkCmdEle, "Enviar nombre largo a comanda electrónica")
        Me.chkCmdEle.UseVisualStyleBackColor = True
        '
        'chkNoExhAsigCta
        '
        Me.chkNoExhAsigCta.AutoSize = True
        Me.chkNoExhAsigCta.Location = New System.Drawing.Point(6, 117)
        Me.chkNoExhAsigCta.Name = "chkNoExhAsigCta"
        Me.chkNoExhAsigCta.Size = New System.Drawing.Size(293, 17)
        Me.chkNoExhAsigCta.TabIndex = 22
        Me.chkNoExhAsigCta.Text = "No exhibir botón de asignar nombre a cuentas al ordenar"
        Me.ToolTip1.SetToolTip(Me.chkNoExhAsigCta, "No exhibir botón de asignar nombre a cuentas al ordenar")
        Me.chkNoExhAsigCta.UseVisualStyleBackColor = True
        '
        'chkAsiNomCli
        '
        Me.chkAsiNomCli.AutoSize = True
        Me.chkAsiNomCli.Location = New System.Drawing.Point(6, 133)
        Me.chkAsiNomCli.Name = "chkAsiNomCli"
        Me.chkAsiNomCli.Size = New System.Drawing.Size(293, 17)
        Me.chkAsiNomCli.TabIndex = 23
        Me.chkAsiNomCli.Text = "Asignar nombre del cliente a cuenta en vta x tel y crédito"
        Me.ToolTip1.SetToolTip(Me.chkAsiNomCli, "Asignar nombre del cliente a cuenta en ventas por teléfono y crédito")
        Me.chkAsiNomCli.UseVisualStyleBackColor = True
        '
        'chkCtaAlf
        '
        Me.chkCtaAlf.AutoSize = True
        Me.chkCtaAlf.Location = New System.Drawing.Point(6, 149)
        Me.chkCtaAlf.Name = "chkCtaAlf"
        Me.chkCtaAlf.Size = New System.Drawing.Size(173, 17)
        Me.chkCtaAlf.TabIndex = 24
        Me.chkCtaAlf.Text = "Habilitar cuentas alfanuméricas"
        Me.ToolTip1.SetToolTip(Me.chkCtaAlf, "Habilitar número de cuentas alfanuméricas")
        Me.chkCtaAlf.UseVisualStyleBackColor = True
        '
        'chkPreAsiTip
        '
        Me.chkPreAsiTip.AutoSize = True
        Me.chkPreAsiTip.ForeColor = System.Drawing.Color.Red
        Me.chkPreAsiTip.Location = New System.Drawing.Point(6, 467)
        Me.chkPreAsiTip.Name = "chkPreAsiTip"
        Me.chkPreAsiTip.Size = New System.Drawing.Size(212, 17)
        Me.chkPreAsiTip.TabIndex = 26
        Me.chkPreAsiTip.Text = "Utilizar tabla de precios asignada al tipo"
        Me.ToolTip1.SetToolTip(Me.chkPreAsiTip, "Utilizar tabla de precios asignada al tipo (Comedor, para llevar, etc)")
        Me.chkPreAsiTip.UseVisualStyleBackColor = True
        '
        'chkExhCtaAbi
        '
        Me.chkExhCtaAbi.AutoSize = True
        Me.chkExhCtaAbi.Location = New System.Drawing.Point(6, 165)
        Me.chkExhCtaAbi.Name = "chkExhCtaAbi"
        Me.chkExhCtaAbi.Size = New System.Drawing.Size(308, 17)
        Me.chkExhCtaAbi.TabIndex = 27
        Me.chkExhCtaAbi.Text = "Exhibir ctas abi, plus no enrut y reservas en pantalla acceso"
        Me.ToolTip1.SetToolTip(Me.chkExhCtaAbi, "Exhibir cuentas abiertas, plus no enrutados y reservaciones en pantalla de acceso" & _
                "")
        Me.chkExhCtaAbi.UseVisualStyleBackColor = True
        '
        'chkProSugCob
        '
        Me.chkProSugCob.AutoSize = True
        Me.chkProSugCob.Location = New System.Drawing.Point(6, 197)
        Me.chkProSugCob.Name = "chkProSugCob"
        Me.chkProSugCob.Size = New System.Drawing.Size(222, 17)
        Me.chkProSugCob.TabIndex = 17
        Me.chkProSugCob.Text = "Exhibir propina sugerida en nota de cobro"
        Me.ToolTip1.SetToolTip(Me.chkProSugCob, "Exhibir propina sugerida en nota de cobro")
        Me.chkProSugCob.UseVisualStyleBackColor = True
        '
        'chkHabImpUnaNota
        '
        Me.chkHabImpUnaNota.AutoSize = True
        Me.chkHabImpUnaNota.Location = New System.Drawing.Point(6, 181)
        Me.chkHabImpUnaNota.Name = "chkHabImpUnaNota"
        Me.chkHabImpUnaNota.Size = New System.Drawing.Size(289, 17)
        Me.chkHabImpUnaNota.TabIndex = 28
        Me.chkHabImpUnaNota.Text = "Habilitar imprimir y cobrar en una nota (notas separadas)"
        Me.ToolTip1.SetToolTip(Me.chkHabImpUnaNota, "Habilitar imprimir y cobrar en una nota (notas separadas)")
        Me.chkHabImpUnaNota.UseVisualStyleBackColor = True
        '
        'chkNoSal
        '
        Me.chkNoSal.AutoSize = True
        Me.chkNoSal.ForeColor = System.Drawing.Color.Red
        Me.chkNoSal.Location = New System.Drawing.Point(6, 481)
        Me.chkNoSal.Name = "chkNoSal"
        Me.chkNoSal.Size = New System.Drawing.Size(233, 17)
        Me.chkNoSal.TabIndex = 29
        Me.chkNoSal.Text = "Inhabilitar botón salir al registrar nuevos plus"
        Me.ToolTip1.SetToolTip(Me.chkNoSal, "Inhabilitar botón salir al registrar nuevos plus")
        Me.chkNoSal.UseVisualStyleBackColor = True
        '
        'chkExhProTot
        '
        Me.chkExhProTot.AutoSize = True
        Me.chkExhProTot.Location = New System.Drawing.Point(6, 213)
        Me.chkExhProTot.Name = "chkExhProTot"
        Me.chkExhProTot.Size = New System.Drawing.Size(247, 17)
        Me.chkExhProTot.TabIndex = 18
        Me.chkExhProTot.Text = "Calcular propina sugerida sobre el total a pagar"
        Me.ToolTip1.SetToolTip(Me.chkExhProTot, "Calcular propina sugerida calculada sobre el total a pagar en lugar del subtotal")
        Me.chkExhProTot.UseVisualStyleBackColor = True
        '
        'chkImpPag
        '
        Me.chkImpPag.AutoSize = True
        Me.chkImpPag.Location = New System.Drawing.Point(6, 197)
        Me.chkImpPag.Name = "chkImpPag"
        Me.chkImpPag.Size = New System.Drawing.Size(261, 17)
        Me.chkImpPag.TabIndex = 30
        Me.chkImpPag.Text = "Preguntar por importe a pagar al enviar a domicilio"
        Me.ToolTip1.SetToolTip(Me.chkImpPag, "Preguntar por importe a pagar al enviar a domicilio")
        Me.chkImpPag.UseVisualStyleBackColor = True
        '
        'chkBtnTab
        '
        Me.chkBtnTab.AutoSize = True
        Me.chkBtnTab.ForeColor = System.Drawing.Color.Red
        Me.chkBtnTab.Location = New System.Drawing.Point(6, 451)
        Me.chkBtnTab.Name = "chkBtnTab"
        Me.chkBtnTab.Size = New System.Drawing.Size(234, 17)
        Me.chkBtnTab.TabIndex = 25
        Me.chkBtnTab.Text = "Exhibir botón para modificar tabla de precios"
        Me.ToolTip1.SetToolTip(Me.chkBtnTab, "Exhibir botón para modificar tabla de precios")
        Me.chkBtnTab.UseVisualStyleBackColor = True
        '
        'chkBtnRep
        '
        Me.chkBtnRep.AutoSize = True
        Me.chkBtnRep.ForeColor = System.Drawing.Color.Black
        Me.chkBtnRep.Location = New System.Drawing.Point(6, 213)
        Me.chkBtnRep.Name = "chkBtnRep"
        Me.chkBtnRep.Size = New System.Drawing.Size(245, 17)
        Me.chkBtnRep.TabIndex = 31
        Me.chkBtnRep.Text = "Exhibir botón para asignar repartidor al ordenar"
        Me.ToolTip1.SetToolTip(Me.chkBtnRep, "Exhibir botón para asignar repartidor al ordenar")
        Me.chkBtnRep.UseVisualStyleBackColor = True
        '
        'chkVtaTel
        '
        Me.chkVtaTel.AutoSize = True
        Me.chkVtaTel.ForeColor = System.Drawing.Color.Black
        Me.chkVtaTel.Location = New System.Drawing.Point(6, 229)
        Me.chkVtaTel.Name = "chkVtaTel"
        Me.chkVtaTel.Size = New System.Drawing.Size(179, 17)
        Me.chkVtaTel.TabIndex = 112
        Me.chkVtaTel.Text = "Definir como ventas por teléfono"
        Me.ToolTip1.SetToolTip(Me.chkVtaTel, "Definir como ventas por teléfono")
        Me.chkVtaTel.UseVisualStyleBackColor = True
        '
        'lblAut
        '
        Me.lblAut.AutoSize = True
        Me.lblAut.ForeColor = System.Drawing.Color.Red
        Me.lblAut.Location = New System.Drawing.Point(68, 7)
        Me.lblAut.Name = "lblAut"
        Me.lblAut.Size = New System.Drawing.Size(13, 13)
        Me.lblAut.TabIndex = 112
        Me.lblAut.Text = "3"
        Me.lblAut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAut, " Pos autorizadas")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(86, 5)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(31, 16)
        Me.lblReg.TabIndex = 113
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Pos registradas")
        '
        'chkNoTab1
        '
        Me.chkNoTab1.AutoSize = True
        Me.chkNoTab1.ForeColor = System.Drawing.Color.Black
        Me.chkNoTab1.Location = New System.Drawing.Point(6, 245)
        Me.chkNoTab1.Name = "chkNoTab1"
        Me.chkNoTab1.Size = New System.Drawing.Size(198, 17)
        Me.chkNoTab1.TabIndex = 113
        Me.chkNoTab1.Text = "No utilizar tabla 1 si el precio es cero"
        Me.ToolTip1.SetToolTip(Me.chkNoTab1, "No utilizar tabla 1 si el precio es cero")
        Me.chkNoTab1.UseVisualStyleBackColor = True
        '
        'chkEnrTip
        '
        Me.chkEnrTip.AutoSize = True
        Me.chkEnrTip.ForeColor = System.Drawing.Color.Black
        Me.chkEnrTip.Location = New System.Drawing.Point(6, 261)
        Me.chkEnrTip.Name = "chkEnrTip"
        Me.chkEnrTip.Size = New System.Drawing.Size(192, 17)
        Me.chkEnrTip.TabIndex = 114
        Me.chkEnrTip.Text = "Enrutar a impresora asignada a tipo"
        Me.ToolTip1.SetToolTip(Me.chkEnrTip, "Enrutar a impresora asignada a tipo de venta.  Sólo tipos asignados.")
        Me.chkEnrTip.UseVisualStyleBackColor = True
        '
        'chkExhRepCtaAbi
        '
        Me.chkExhRepCtaAbi.AutoSize = True
        Me.chkExhRepCtaAbi.ForeColor = System.Drawing.Color.Black
        Me.chkExhRepCtaAbi.Location = New System.Drawing.Point(6, 277)
        Me.chkExhRepCtaAbi.Name = "chkExhRepCtaAbi"
        Me.chkExhRepCtaAbi.Size = New System.Drawing.Size(200, 17)
        Me.chkExhRepCtaAbi.TabIndex = 115
        Me.chkExhRepCtaAbi.Text = "Exhibir repartidor en cuentas abiertas"
        Me.ToolTip1.SetToolTip(Me.chkExhRepCtaAbi, "Exhibir repartidor en reporte de cuentas abiertas")
        Me.chkExhRepCtaAbi.UseVisualStyleBackColor = True
        '
        'chkLeeCta
        '
        Me.chkLeeCta.ForeColor = System.Drawing.Color.Red
        Me.chkLeeCta.Location = New System.Drawing.Point(95, 648)
        Me.chkLeeCta.Name = "chkLeeCta"
        Me.chkLeeCta.Size = New System.Drawing.Size(18, 17)
        Me.chkLeeCta.TabIndex = 116
        Me.chkLeeCta.Text = "Leer notas antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkLeeCta, "Re-leer notas antes de imprimir")
        Me.chkLeeCta.UseVisualStyleBackColor = True
        Me.chkLeeCta.Visible = False
        '
        'chkBtnBasPer
        '
        Me.chkBtnBasPer.AutoSize = True
        Me.chkBtnBasPer.ForeColor = System.Drawing.Color.Black
        Me.chkBtnBasPer.Location = New System.Drawing.Point(6, 293)
        Me.chkBtnBasPer.Name = "chkBtnBasPer"
        Me.chkBtnBasPer.Size = New System.Drawing.Size(197, 17)
        Me.chkBtnBasPer.TabIndex = 117
        Me.chkBtnBasPer.Text = "Exhibir botones base personalizados"
        Me.ToolTip1.SetToolTip(Me.chkBtnBasPer, "Exhibir botones base personalizados")
        Me.chkBtnBasPer.UseVisualStyleBackColor = True
        '
        'chkSepIva
        '
        Me.chkSepIva.AutoSize = True
        Me.chkSepIva.ForeColor = System.Drawing.Color.Black
        Me.chkSepIva.Location = New System.Drawing.Point(6, 310)
        Me.chkSepIva.Name = "chkSepIva"
        Me.chkSepIva.Size = New System.Drawing.Size(119, 17)
        Me.chkSepIva.TabIndex = 118
        Me.chkSepIva.Text = "Separar iva en nota"
        Me.ToolTip1.SetToolTip(Me.chkSepIva, "Separar iva en nota")
        Me.chkSepIva.UseVisualStyleBackColor = True
        '
        'chkMail
        '
        Me.chkMail.AutoSize = True
        Me.chkMail.ForeColor = System.Drawing.Color.Black
        Me.chkMail.Location = New System.Drawing.Point(6, 325)
        Me.chkMail.Name = "chkMail"
        Me.chkMail.Size = New System.Drawing.Size(235, 17)
        Me.chkMail.TabIndex = 119
        Me.chkMail.Text = "Enviar ticket por correo electrónico al cobrar"
        Me.ToolTip1.SetToolTip(Me.chkMail, "Enviar ticket por correo electrónico al cobrar. ")
        Me.chkMail.UseVisualStyleBackColor = True
        '
        'chkColCta
        '
        Me.chkColCta.AutoSize = True
        Me.chkColCta.ForeColor = System.Drawing.Color.Black
        Me.chkColCta.Location = New System.Drawing.Point(6, 341)
        Me.chkColCta.Name = "chkColCta"
        Me.chkColCta.Size = New System.Drawing.Size(253, 17)
        Me.chkColCta.TabIndex = 120
        Me.chkColCta.Text = "Exhibir color en cuenta después de imprimir nota"
        Me.ToolTip1.SetToolTip(Me.chkColCta, "Exhibir color en cuenta después de imprimir la primera vez la nota")
        Me.chkColCta.UseVisualStyleBackColor = True
        '
        'chkExhNumImp
        '
        Me.chkExhNumImp.AutoSize = True
        Me.chkExhNumImp.ForeColor = System.Drawing.Color.Black
        Me.chkExhNumImp.Location = New System.Drawing.Point(6, 357)
        Me.chkExhNumImp.Name = "chkExhNumImp"
        Me.chkExhNumImp.Size = New System.Drawing.Size(249, 17)
        Me.chkExhNumImp.TabIndex = 121
        Me.chkExhNumImp.Text = "Exhibir número de impresiones en nota de debe"
        Me.ToolTip1.SetToolTip(Me.chkExhNumImp, "Exhibir número de veces que se ha impreso la nota de debe")
        Me.chkExhNumImp.UseVisualStyleBackColor = True
        '
        'chkUsa
        '
        Me.chkUsa.AutoSize = True
        Me.chkUsa.Location = New System.Drawing.Point(6, 309)
        Me.chkUsa.Name = "chkUsa"
        Me.chkUsa.Size = New System.Drawing.Size(160, 17)
        Me.chkUsa.TabIndex = 19
        Me.chkUsa.Text = "Mensajes de ticket en inglés"
        Me.ToolTip1.SetToolTip(Me.chkUsa, "Mensajes de ticket en inglés")
        Me.chkUsa.UseVisualStyleBackColor = True
        '
        'chkNotPer
        '
        Me.chkNotPer.AutoSize = True
        Me.chkNotPer.ForeColor = System.Drawing.Color.Black
        Me.chkNotPer.Location = New System.Drawing.Point(6, 373)
        Me.chkNotPer.Name = "chkNotPer"
        Me.chkNotPer.Size = New System.Drawing.Size(191, 17)
        Me.chkNotPer.TabIndex = 122
        Me.chkNotPer.Text = "Asignar nota separada por persona"
        Me.ToolTip1.SetToolTip(Me.chkNotPer, "Asignar nota separada por persona")
        Me.chkNotPer.UseVisualStyleBackColor = True
        '
        'chkAsiNotAntOrd
        '
        Me.chkAsiNotAntOrd.AutoSize = True
        Me.chkAsiNotAntOrd.ForeColor = System.Drawing.Color.Black
        Me.chkAsiNotAntOrd.Location = New System.Drawing.Point(6, 405)
        Me.chkAsiNotAntOrd.Name = "chkAsiNotAntOrd"
        Me.chkAsiNotAntOrd.Size = New System.Drawing.Size(286, 17)
        Me.chkAsiNotAntOrd.TabIndex = 123
        Me.chkAsiNotAntOrd.Text = "Asignar nota antes de ordenar plus en notas separadas"
        Me.ToolTip1.SetToolTip(Me.chkAsiNotAntOrd, "Asignar nota antes de ordenar plus en notas separadas")
        Me.chkAsiNotAntOrd.UseVisualStyleBackColor = True
        '
        'chkBtnLle
        '
        Me.chkBtnLle.AutoSize = True
        Me.chkBtnLle.ForeColor = System.Drawing.Color.Black
        Me.chkBtnLle.Location = New System.Drawing.Point(6, 421)
        Me.chkBtnLle.Name = "chkBtnLle"
        Me.chkBtnLle.Size = New System.Drawing.Size(267, 17)
        Me.chkBtnLle.TabIndex = 124
        Me.chkBtnLle.Text = "Exhibir botón para llevar en administrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkBtnLle, "Exhibir botón para llevar en administrador de mesas")
        Me.chkBtnLle.UseVisualStyleBackColor = True
        '
        'chkExhImp
        '
        Me.chkExhImp.AutoSize = True
        Me.chkExhImp.ForeColor = System.Drawing.Color.Black
        Me.chkExhImp.Location = New System.Drawing.Point(6, 437)
        Me.chkExhImp.Name = "chkExhImp"
        Me.chkExhImp.Size = New System.Drawing.Size(190, 17)
        Me.chkExhImp.TabIndex = 125
        Me.chkExhImp.Text = "Exhibir importe en pantalla cuentas"
        Me.ToolTip1.SetToolTip(Me.chkExhImp, "Exhibir importe en pantalla cuentas")
        Me.chkExhImp.UseVisualStyleBackColor = True
        '
        'chkImpCmdLoc
        '
        Me.chkImpCmdLoc.AutoSize = True
        Me.chkImpCmdLoc.ForeColor = System.Drawing.Color.Black
        Me.chkImpCmdLoc.Location = New System.Drawing.Point(6, 453)
        Me.chkImpCmdLoc.Name = "chkImpCmdLoc"
        Me.chkImpCmdLoc.Size = New System.Drawing.Size(231, 17)
        Me.chkImpCmdLoc.TabIndex = 126
        Me.chkImpCmdLoc.Text = "Pos remota. Impresoras de comandas local."
        Me.ToolTip1.SetToolTip(Me.chkImpCmdLoc, "Pos remota. Impresoras de comandas local.")
        Me.chkImpCmdLoc.UseVisualStyleBackColor = True
        '
        'lblTab
        '
        Me.lblTab.AutoSize = True
        Me.lblTab.ForeColor = System.Drawing.Color.Red
        Me.lblTab.Location = New System.Drawing.Point(154, 7)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Size = New System.Drawing.Size(13, 13)
        Me.lblTab.TabIndex = 117
        Me.lblTab.Text = "2"
        Me.lblTab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTab, "Tabletas autorizadas")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(8, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(23, 13)
        Me.Label24.TabIndex = 118
        Me.Label24.Text = "Aut"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label24, "Licencias autorizadas")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.Location = New System.Drawing.Point(172, 5)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(31, 16)
        Me.lblReg2.TabIndex = 119
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Tabletas registradas")
        '
        'chkRepExiGpo
        '
        Me.chkRepExiGpo.AutoSize = True
        Me.chkRepExiGpo.ForeColor = System.Drawing.Color.Black
        Me.chkRepExiGpo.Location = New System.Drawing.Point(6, 467)
        Me.chkRepExiGpo.Name = "chkRepExiGpo"
        Me.chkRepExiGpo.Size = New System.Drawing.Size(182, 17)
        Me.chkRepExiGpo.TabIndex = 127
        Me.chkRepExiGpo.Text = "Reporte de existencias por grupo"
        Me.ToolTip1.SetToolTip(Me.chkRepExiGpo, "Reporte de existencias por grupo.  0=selección  1=grupo")
        Me.chkRepExiGpo.UseVisualStyleBackColor = True
        '
        'chkQrCode
        '
        Me.chkQrCode.AutoSize = True
        Me.chkQrCode.Location = New System.Drawing.Point(6, 453)
        Me.chkQrCode.Name = "chkQrCode"
        Me.chkQrCode.Size = New System.Drawing.Size(194, 17)
        Me.chkQrCode.TabIndex = 119
        Me.chkQrCode.Text = "Imprimir QRCode en ticket de cobro"
        Me.ToolTip1.SetToolTip(Me.chkQrCode, "Imprimir QRCode en ticket de cobro")
        Me.chkQrCode.UseVisualStyleBackColor = True
        '
        'chkNoExh887
        '
        Me.chkNoExh887.AutoSize = True
        Me.chkNoExh887.ForeColor = System.Drawing.Color.Black
        Me.chkNoExh887.Location = New System.Drawing.Point(5, 5)
        Me.chkNoExh887.Name = "chkNoExh887"
        Me.chkNoExh887.Size = New System.Drawing.Size(282, 17)
        Me.chkNoExh887.TabIndex = 129
        Me.chkNoExh887.Text = "No exhibir plu de tiempo 887 en nota de venta y cobro"
        Me.ToolTip1.SetToolTip(Me.chkNoExh887, "No exhibir plu de tiempo 887 en nota de venta y cobro")
        Me.chkNoExh887.UseVisualStyleBackColor = True
        '
        'chkNoUni
        '
        Me.chkNoUni.AutoSize = True
        Me.chkNoUni.ForeColor = System.Drawing.Color.Black
        Me.chkNoUni.Location = New System.Drawing.Point(6, 21)
        Me.chkNoUni.Name = "chkNoUni"
        Me.chkNoUni.Size = New System.Drawing.Size(189, 17)
        Me.chkNoUni.TabIndex = 130
        Me.chkNoUni.Text = "Formato de nota sin exhibir unitario"
        Me.ToolTip1.SetToolTip(Me.chkNoUni, "Formato de nota sin exhibir unitario. cyrNotaDu000.")
        Me.chkNoUni.UseVisualStyleBackColor = True
        '
        'chkNoUno
        '
        Me.chkNoUno.AutoSize = True
        Me.chkNoUno.ForeColor = System.Drawing.Color.Black
        Me.chkNoUno.Location = New System.Drawing.Point(6, 37)
        Me.chkNoUno.Name = "chkNoUno"
        Me.chkNoUno.Size = New System.Drawing.Size(248, 17)
        Me.chkNoUno.TabIndex = 131
        Me.chkNoUno.Text = "No exhibir cantidad 1 en nota de venta y cobro"
        Me.ToolTip1.SetToolTip(Me.chkNoUno, "No exhibir cantidad 1 en nota de venta y cobro")
        Me.chkNoUno.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(41, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(25, 13)
        Me.Label23.TabIndex = 121
        Me.Label23.Text = "Pos"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label23, "Terminales POS")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(125, 7)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(26, 13)
        Me.Label25.TabIndex = 122
        Me.Label25.Text = "Tab"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label25, "Tabletas")
        '
        'chkImp2V
        '
        Me.chkImp2V.AutoSize = True
        Me.chkImp2V.ForeColor = System.Drawing.Color.Black
        Me.chkImp2V.Location = New System.Drawing.Point(6, 53)
        Me.chkImp2V.Name = "chkImp2V"
        Me.chkImp2V.Size = New System.Drawing.Size(129, 17)
        Me.chkImp2V.TabIndex = 132
        Me.chkImp2V.Text = "Imprimir nota  2 veces"
        Me.ToolTip1.SetToolTip(Me.chkImp2V, "Imprimir nota 2 veces")
        Me.chkImp2V.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(213, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(22, 13)
        Me.Label26.TabIndex = 123
        Me.Label26.Text = "Cel"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label26, "Celulares")
        '
        'lblReg3
        '
        Me.lblReg3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg3.Location = New System.Drawing.Point(254, 5)
        Me.lblReg3.Name = "lblReg3"
        Me.lblReg3.Size = New System.Drawing.Size(31, 16)
        Me.lblReg3.TabIndex = 124
        Me.lblReg3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg3, "Celulares registradas")
        '
        'lblCel
        '
        Me.lblCel.AutoSize = True
        Me.lblCel.ForeColor = System.Drawing.Color.Red
        Me.lblCel.Location = New System.Drawing.Point(236, 7)
        Me.lblCel.Name = "lblCel"
        Me.lblCel.Size = New System.Drawing.Size(13, 13)
        Me.lblCel.TabIndex = 125
        Me.lblCel.Text = "2"
        Me.lblCel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCel, "Celulares autorizadas")
        '
        'chkPreTipEnCtaAut
        '
        Me.chkPreTipEnCtaAut.AutoSize = True
        Me.chkPreTipEnCtaAut.ForeColor = System.Drawing.Color.Black
        Me.chkPreTipEnCtaAut.Location = New System.Drawing.Point(6, 85)
        Me.chkPreTipEnCtaAut.Name = "chkPreTipEnCtaAut"
        Me.chkPreTipEnCtaAut.Size = New System.Drawing.Size(216, 17)
        Me.chkPreTipEnCtaAut.TabIndex = 133
        Me.chkPreTipEnCtaAut.Text = "Preguntar por tipo en cuenta automática"
        Me.ToolTip1.SetToolTip(Me.chkPreTipEnCtaAut, "Preguntar por tipo en cuenta automática")
        Me.chkPreTipEnCtaAut.UseVisualStyleBackColor = True
        '
        'chkExhImpSinEnv
        '
        Me.chkExhImpSinEnv.AutoSize = True
        Me.chkExhImpSinEnv.ForeColor = System.Drawing.Color.Black
        Me.chkExhImpSinEnv.Location = New System.Drawing.Point(6, 101)
        Me.chkExhImpSinEnv.Name = "chkExhImpSinEnv"
        Me.chkExhImpSinEnv.Size = New System.Drawing.Size(179, 17)
        Me.chkExhImpSinEnv.TabIndex = 134
        Me.chkExhImpSinEnv.Text = "Exhibir importe de plus sin enviar"
        Me.ToolTip1.SetToolTip(Me.chkExhImpSinEnv, "Exhibir importe de plus sin enviar en la POS")
        Me.chkExhImpSinEnv.UseVisualStyleBackColor = True
        '
        'chkExhTec
        '
        Me.chkExhTec.AutoSize = True
        Me.chkExhTec.ForeColor = System.Drawing.Color.Black
        Me.chkExhTec.Location = New System.Drawing.Point(6, 117)
        Me.chkExhTec.Name = "chkExhTec"
        Me.chkExhTec.Size = New System.Drawing.Size(268, 17)
        Me.chkExhTec.TabIndex = 124
        Me.chkExhTec.Text = "Exhibir teclado alfabético en cuentas alfanuméricas"
        Me.ToolTip1.SetToolTip(Me.chkExhTec, "Exhibir teclado alfabético en cuentas alfanuméricas")
        Me.chkExhTec.UseVisualStyleBackColor = True
        '
        'chkPosMant
        '
        Me.chkPosMant.AutoSize = True
        Me.chkPosMant.ForeColor = System.Drawing.Color.Red
        Me.chkPosMant.Location = New System.Drawing.Point(6, 513)
        Me.chkPosMant.Name = "chkPosMant"
        Me.chkPosMant.Size = New System.Drawing.Size(252, 17)
        Me.chkPosMant.TabIndex = 135
        Me.chkPosMant.Text = "Terminal para revisar menú (sólo mantenimiento)"
        Me.ToolTip1.SetToolTip(Me.chkPosMant, "Terminal para revisar menú")
        Me.chkPosMant.UseVisualStyleBackColor = True
        '
        'chkAsiNom
        '
        Me.chkAsiNom.AutoSize = True
        Me.chkAsiNom.ForeColor = System.Drawing.Color.Black
        Me.chkAsiNom.Location = New System.Drawing.Point(6, 133)
        Me.chkAsiNom.Name = "chkAsiNom"
        Me.chkAsiNom.Size = New System.Drawing.Size(205, 17)
        Me.chkAsiNom.TabIndex = 136
        Me.chkAsiNom.Text = "Asignar nombre en cuenta automática"
        Me.ToolTip1.SetToolTip(Me.chkAsiNom, "Asignar nombre en cuenta automática")
        Me.chkAsiNom.UseVisualStyleBackColor = True
        '
        'chkNoSumPluCmb
        '
        Me.chkNoSumPluCmb.AutoSize = True
        Me.chkNoSumPluCmb.ForeColor = System.Drawing.Color.Black
        Me.chkNoSumPluCmb.Location = New System.Drawing.Point(6, 149)
        Me.chkNoSumPluCmb.Name = "chkNoSumPluCmb"
        Me.chkNoSumPluCmb.Size = New System.Drawing.Size(210, 17)
        Me.chkNoSumPluCmb.TabIndex = 137
        Me.chkNoSumPluCmb.Text = "No sumar PLUs de combos en el ticket"
        Me.ToolTip1.SetToolTip(Me.chkNoSumPluCmb, "No sumar PLUs de combos en el ticket")
        Me.chkNoSumPluCmb.UseVisualStyleBackColor = True
        '
        'chkImpQRc
        '
        Me.chkImpQRc.AutoSize = True
        Me.chkImpQRc.ForeColor = System.Drawing.Color.Black
        Me.chkImpQRc.Location = New System.Drawing.Point(6, 165)
        Me.chkImpQRc.Name = "chkImpQRc"
        Me.chkImpQRc.Size = New System.Drawing.Size(113, 17)
        Me.chkImpQRc.TabIndex = 138
        Me.chkImpQRc.Text = "Imprimir   QR Certif"
        Me.ToolTip1.SetToolTip(Me.chkImpQRc, "Imprimir QRCode en ticket para pago con certificado.")
        Me.chkImpQRc.UseVisualStyleBackColor = True
        '
        'chkForCov
        '
        Me.chkForCov.AutoSize = True
        Me.chkForCov.ForeColor = System.Drawing.Color.Black
        Me.chkForCov.Location = New System.Drawing.Point(6, 213)
        Me.chkForCov.Name = "chkForCov"
        Me.chkForCov.Size = New System.Drawing.Size(205, 17)
        Me.chkForCov.TabIndex = 139
        Me.chkForCov.Text = "Usar formato cover en ticket de cobro"
        Me.ToolTip1.SetToolTip(Me.chkForCov, "Usar formato cover en ticket de cobro")
        Me.chkForCov.UseVisualStyleBackColor = True
        '
        'chkNoImp
        '
        Me.chkNoImp.AutoSize = True
        Me.chkNoImp.ForeColor = System.Drawing.Color.Black
        Me.chkNoImp.Location = New System.Drawing.Point(6, 261)
        Me.chkNoImp.Name = "chkNoImp"
        Me.chkNoImp.Size = New System.Drawing.Size(151, 17)
        Me.chkNoImp.TabIndex = 140
        Me.chkNoImp.Text = "No imprimir ticket de cobro"
        Me.ToolTip1.SetToolTip(Me.chkNoImp, "No imprimir ticket de cobro")
        Me.chkNoImp.UseVisualStyleBackColor = True
        '
        'txtPropInc
        '
        Me.txtPropInc.Location = New System.Drawing.Point(276, 243)
        Me.txtPropInc.MaxLength = 5
        Me.txtPropInc.Name = "txtPropInc"
        Me.txtPropInc.Size = New System.Drawing.Size(39, 20)
        Me.txtPropInc.TabIndex = 90
        Me.txtPropInc.Text = "92915"
        Me.ToolTip1.SetToolTip(Me.txtPropInc, "PLU de propina incluida")
        Me.txtPropInc.Visible = False
        '
        'chkPropInc
        '
        Me.chkPropInc.AutoSize = True
        Me.chkPropInc.ForeColor = System.Drawing.Color.Black
        Me.chkPropInc.Location = New System.Drawing.Point(6, 245)
        Me.chkPropInc.Name = "chkPropInc"
        Me.chkPropInc.Size = New System.Drawing.Size(266, 17)
        Me.chkPropInc.TabIndex = 141
        Me.chkPropInc.Text = "Asignar automáticamente propina incluida al cobrar"
        Me.ToolTip1.SetToolTip(Me.chkPropInc, "Asignar automáticamente propina incluida al cobrar")
        Me.chkPropInc.UseVisualStyleBackColor = True
        '
        'chkNumSku
        '
        Me.chkNumSku.AutoSize = True
        Me.chkNumSku.ForeColor = System.Drawing.Color.Black
        Me.chkNumSku.Location = New System.Drawing.Point(6, 277)
        Me.chkNumSku.Name = "chkNumSku"
        Me.chkNumSku.Size = New System.Drawing.Size(192, 17)
        Me.chkNumSku.TabIndex = 142
        Me.chkNumSku.Text = "Agregar número SKU a descripción"
        Me.ToolTip1.SetToolTip(Me.chkNumSku, "Agregar número SKU a descripción")
        Me.chkNumSku.UseVisualStyleBackColor = True
        '
        'chkPer0
        '
        Me.chkPer0.AutoSize = True
        Me.chkPer0.ForeColor = System.Drawing.Color.Black
        Me.chkPer0.Location = New System.Drawing.Point(6, 293)
        Me.chkPer0.Name = "chkPer0"
        Me.chkPer0.Size = New System.Drawing.Size(206, 17)
        Me.chkPer0.TabIndex = 140
        Me.chkPer0.Text = "Permitir ingresar 0 personas en cuenta"
        Me.ToolTip1.SetToolTip(Me.chkPer0, "Permitir ingresar 0 personas en cuenta")
        Me.chkPer0.UseVisualStyleBackColor = True
        '
        'chkImpSvrImp
        '
        Me.chkImpSvrImp.AutoSize = True
        Me.chkImpSvrImp.ForeColor = System.Drawing.Color.Black
        Me.chkImpSvrImp.Location = New System.Drawing.Point(6, 483)
        Me.chkImpSvrImp.Name = "chkImpSvrImp"
        Me.chkImpSvrImp.Size = New System.Drawing.Size(253, 17)
        Me.chkImpSvrImp.TabIndex = 128
        Me.chkImpSvrImp.Text = "Al imprimir ticket enviar a servidor de impresores."
        Me.ToolTip1.SetToolTip(Me.chkImpSvrImp, "Al imprimir ticket enviar a servidor de impresores.")
        Me.chkImpSvrImp.UseVisualStyleBackColor = True
        '
        'chkBakSvr
        '
        Me.chkBakSvr.AutoSize = True
        Me.chkBakSvr.ForeColor = System.Drawing.Color.Red
        Me.chkBakSvr.Location = New System.Drawing.Point(6, 497)
        Me.chkBakSvr.Name = "chkBakSvr"
        Me.chkBakSvr.Size = New System.Drawing.Size(256, 17)
        Me.chkBakSvr.TabIndex = 121
        Me.chkBakSvr.Text = "Asignar como servidor Espejo. Requiere licencia."
        Me.ToolTip1.SetToolTip(Me.chkBakSvr, "Asignar como servidor Espejo. Requiere licencia.")
        Me.chkBakSvr.UseVisualStyleBackColor = True
        '
        'chkInfoAm
        '
        Me.chkInfoAm.AutoSize = True
        Me.chkInfoAm.Location = New System.Drawing.Point(6, 499)
        Me.chkInfoAm.Name = "chkInfoAm"
        Me.chkInfoAm.Size = New System.Drawing.Size(242, 17)
        Me.chkInfoAm.TabIndex = 121
        Me.chkInfoAm.Text = "Exhibir información en administrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkInfoAm, "Exhibir información en administrador de mesas")
        Me.chkInfoAm.UseVisualStyleBackColor = True
        '
        'chkRetro
        '
        Me.chkRetro.AutoSize = True
        Me.chkRetro.Location = New System.Drawing.Point(6, 405)
        Me.chkRetro.Name = "chkRetro"
        Me.chkRetro.Size = New System.Drawing.Size(141, 17)
        Me.chkRetro.TabIndex = 89
        Me.chkRetro.Text = "Pantalla de acceso retro"
        Me.ToolTip1.SetToolTip(Me.chkRetro, "Pantalla de acceso retro")
        Me.chkRetro.UseVisualStyleBackColor = True
        '
        'chkLogo
        '
        Me.chkLogo.AutoSize = True
        Me.chkLogo.Location = New System.Drawing.Point(180, 405)
        Me.chkLogo.Name = "chkLogo"
        Me.chkLogo.Size = New System.Drawing.Size(74, 17)
        Me.chkLogo.TabIndex = 90
        Me.chkLogo.Text = "Logo retro"
        Me.ToolTip1.SetToolTip(Me.chkLogo, "Logo retro")
        Me.chkLogo.UseVisualStyleBackColor = True
        '
        'chkSolExiTrf
        '
        Me.chkSolExiTrf.AutoSize = True
        Me.chkSolExiTrf.ForeColor = System.Drawing.Color.Black
        Me.chkSolExiTrf.Location = New System.Drawing.Point(6, 498)
        Me.chkSolExiTrf.Name = "chkSolExiTrf"
        Me.chkSolExiTrf.Size = New System.Drawing.Size(265, 17)
        Me.chkSolExiTrf.TabIndex = 129
        Me.chkSolExiTrf.Text = "Sólo cuentas existentes en AM para transferencias"
        Me.ToolTip1.SetToolTip(Me.chkSolExiTrf, "Sólo permitir cuentas existentes en adminsitrador de mesas para transferencias")
        Me.chkSolExiTrf.UseVisualStyleBackColor = True
        '
        'chkQrcta
        '
        Me.chkQrcta.AutoSize = True
        Me.chkQrcta.ForeColor = System.Drawing.Color.Black
        Me.chkQrcta.Location = New System.Drawing.Point(6, 181)
        Me.chkQrcta.Name = "chkQrcta"
        Me.chkQrcta.Size = New System.Drawing.Size(295, 17)
        Me.chkQrcta.TabIndex = 143
        Me.chkQrcta.Text = "Imprimir QRCode cuenta para pago con escaner en caja."
        Me.ToolTip1.SetToolTip(Me.chkQrcta, "Imprimir QRCode cuenta para pago con escaner en caja.")
        Me.chkQrcta.UseVisualStyleBackColor = True
        '
        'chkCbCta
        '
        Me.chkCbCta.AutoSize = True
        Me.chkCbCta.ForeColor = System.Drawing.Color.Black
        Me.chkCbCta.Location = New System.Drawing.Point(6, 197)
        Me.chkCbCta.Name = "chkCbCta"
        Me.chkCbCta.Size = New System.Drawing.Size(295, 17)
        Me.chkCbCta.TabIndex = 144
        Me.chkCbCta.Text = "Imprimir BarCode cuenta para pago con escaner en caja."
        Me.ToolTip1.SetToolTip(Me.chkCbCta, "Imprimir código de barras cuenta para pago con escaner en caja.")
        Me.chkCbCta.UseVisualStyleBackColor = True
        '
        'chkExhLin
        '
        Me.chkExhLin.AutoSize = True
        Me.chkExhLin.ForeColor = System.Drawing.Color.Black
        Me.chkExhLin.Location = New System.Drawing.Point(6, 357)
        Me.chkExhLin.Name = "chkExhLin"
        Me.chkExhLin.Size = New System.Drawing.Size(207, 17)
        Me.chkExhLin.TabIndex = 145
        Me.chkExhLin.Text = "Exhibir líneas en grid ordenar y cuenta"
        Me.ToolTip1.SetToolTip(Me.chkExhLin, "Exhibir líneas en grid ordenar y cuenta")
        Me.chkExhLin.UseVisualStyleBackColor = True
        '
        'chkPlat
        '
        Me.chkPlat.Location = New System.Drawing.Point(144, 649)
        Me.chkPlat.Name = "chkPlat"
        Me.chkPlat.Size = New System.Drawing.Size(17, 14)
        Me.chkPlat.TabIndex = 146
        Me.chkPlat.Text = "Plataforma"
        Me.ToolTip1.SetToolTip(Me.chkPlat, "Habilitar plus por plataforma (ventas por tipo )")
        Me.chkPlat.UseVisualStyleBackColor = True
        Me.chkPlat.Visible = False
        '
        'chkExhPlat
        '
        Me.chkExhPlat.Location = New System.Drawing.Point(77, 647)
        Me.chkExhPlat.Name = "chkExhPlat"
        Me.chkExhPlat.Size = New System.Drawing.Size(16, 16)
        Me.chkExhPlat.TabIndex = 147
        Me.chkExhPlat.Text = "E"
        Me.ToolTip1.SetToolTip(Me.chkExhPlat, "Exhibir plus no autorizados en tableros")
        Me.chkExhPlat.UseVisualStyleBackColor = True
        Me.chkExhPlat.Visible = False
        '
        'chkCustDisp
        '
        Me.chkCustDisp.AutoSize = True
        Me.chkCustDisp.Location = New System.Drawing.Point(6, 341)
        Me.chkCustDisp.Name = "chkCustDisp"
        Me.chkCustDisp.Size = New System.Drawing.Size(150, 17)
        Me.chkCustDisp.TabIndex = 120
        Me.chkCustDisp.Text = "Activar pantalla del cliente"
        Me.ToolTip1.SetToolTip(Me.chkCustDisp, "Activar pantalla del cliente")
        Me.chkCustDisp.UseVisualStyleBackColor = True
        '
        'chkMinusc
        '
        Me.chkMinusc.AutoSize = True
        Me.chkMinusc.Location = New System.Drawing.Point(6, 373)
        Me.chkMinusc.Name = "chkMinusc"
        Me.chkMinusc.Size = New System.Drawing.Size(209, 17)
        Me.chkMinusc.TabIndex = 133
        Me.chkMinusc.Text = "Sólo minúsculas en modificador abierto"
        Me.ToolTip1.SetToolTip(Me.chkMinusc, "Sólo minúsculas en modificador abierto")
        Me.chkMinusc.UseVisualStyleBackColor = True
        '
        'chkModPre
        '
        Me.chkModPre.AutoSize = True
        Me.chkModPre.Location = New System.Drawing.Point(6, 405)
        Me.chkModPre.Name = "chkModPre"
        Me.chkModPre.Size = New System.Drawing.Size(217, 17)
        Me.chkModPre.TabIndex = 146
        Me.chkModPre.Text = "No sumar modificador con precio a PLU."
        Me.ToolTip1.SetToolTip(Me.chkModPre, "No sumar modificador con precio a PLU.")
        Me.chkModPre.UseVisualStyleBackColor = True
        '
        'ChkNoZro
        '
        Me.ChkNoZro.AutoSize = True
        Me.ChkNoZro.Location = New System.Drawing.Point(6, 421)
        Me.ChkNoZro.Name = "ChkNoZro"
        Me.ChkNoZro.Size = New System.Drawing.Size(261, 17)
        Me.ChkNoZro.TabIndex = 147
        Me.ChkNoZro.Text = "No exhibir en ticket de cobro plus con precio cero"
        Me.ToolTip1.SetToolTip(Me.ChkNoZro, "No exhibir en ticket de cobro plus con precio cero")
        Me.ChkNoZro.UseVisualStyleBackColor = True
        '
        'chkNoDoc
        '
        Me.chkNoDoc.AutoSize = True
        Me.chkNoDoc.Location = New System.Drawing.Point(6, 514)
        Me.chkNoDoc.Name = "chkNoDoc"
        Me.chkNoDoc.Size = New System.Drawing.Size(92, 17)
        Me.chkNoDoc.TabIndex = 148
        Me.chkNoDoc.Text = "Arqueo cajero"
        Me.ToolTip1.SetToolTip(Me.chkNoDoc, "Inhabilitar documentos en arqueo de cajeros")
        Me.chkNoDoc.UseVisualStyleBackColor = True
        '
        'chkCmbCubCan
        '
        Me.chkCmbCubCan.AutoSize = True
        Me.chkCmbCubCan.Location = New System.Drawing.Point(6, 437)
        Me.chkCmbCubCan.Name = "chkCmbCubCan"
        Me.chkCmbCubCan.Size = New System.Drawing.Size(287, 17)
        Me.chkCmbCubCan.TabIndex = 149
        Me.chkCmbCubCan.Text = "No exhibir cantidad en plus  de combo cubeta cantidad"
        Me.ToolTip1.SetToolTip(Me.chkCmbCubCan, "No exhibir cantidad en plus  de combo cubeta cantidad")
        Me.chkCmbCubCan.UseVisualStyleBackColor = True
        '
        'chkRayita
        '
        Me.chkRayita.AutoSize = True
        Me.chkRayita.Location = New System.Drawing.Point(6, 468)
        Me.chkRayita.Name = "chkRayita"
        Me.chkRayita.Size = New System.Drawing.Size(253, 17)
        Me.chkRayita.TabIndex = 150
        Me.chkRayita.Text = "Agregar rayita al terminar combo macro cantidad"
        Me.ToolTip1.SetToolTip(Me.chkRayita, "Agregar rayita automáticamente al terminar combo macro cantidad")
        Me.chkRayita.UseVisualStyleBackColor = True
        '
        'chkNoPluDup
        '
        Me.chkNoPluDup.AutoSize = True
        Me.chkNoPluDup.Location = New System.Drawing.Point(6, 483)
        Me.chkNoPluDup.Name = "chkNoPluDup"
        Me.chkNoPluDup.Size = New System.Drawing.Size(288, 17)
        Me.chkNoPluDup.TabIndex = 151
        Me.chkNoPluDup.Text = "No exhibir plus de venta en duplicado de nota de pago."
        Me.ToolTip1.SetToolTip(Me.chkNoPluDup, "No exhibir plus de venta en duplicado de nota de pago.")
        Me.chkNoPluDup.UseVisualStyleBackColor = True
        '
        'chkTktTot
        '
        Me.chkTktTot.AutoSize = True
        Me.chkTktTot.ForeColor = System.Drawing.Color.Black
        Me.chkTktTot.Location = New System.Drawing.Point(6, 389)
        Me.chkTktTot.Name = "chkTktTot"
        Me.chkTktTot.Size = New System.Drawing.Size(271, 17)
        Me.chkTktTot.TabIndex = 134
        Me.chkTktTot.Text = "Exhibir detalle de tickets al totalizar notas separadas"
        Me.ToolTip1.SetToolTip(Me.chkTktTot, "Exhibir detalle de tickets al totalizar notas separadas")
        Me.chkTktTot.UseVisualStyleBackColor = True
        '
        'chkMul929
        '
        Me.chkMul929.AutoSize = True
        Me.chkMul929.Location = New System.Drawing.Point(6, 389)
        Me.chkMul929.Name = "chkMul929"
        Me.chkMul929.Size = New System.Drawing.Size(277, 17)
        Me.chkMul929.TabIndex = 152
        Me.chkMul929.Text = "Permitir registrar mas de 1 plu 929xx (propina incluida)"
        Me.ToolTip1.SetToolTip(Me.chkMul929, "Permitir registrar mas de 1 plu 929xx (propina incluida)")
        Me.chkMul929.UseVisualStyleBackColor = True
        '
        'chkEntSal
        '
        Me.chkEntSal.AutoSize = True
        Me.chkEntSal.ForeColor = System.Drawing.Color.Black
        Me.chkEntSal.Location = New System.Drawing.Point(6, 229)
        Me.chkEntSal.Name = "chkEntSal"
        Me.chkEntSal.Size = New System.Drawing.Size(138, 17)
        Me.chkEntSal.TabIndex = 145
        Me.chkEntSal.Text = "formato ent/sal efectivo"
        Me.ToolTip1.SetToolTip(Me.chkEntSal, "Usar formato corto para entradas y salidas")
        Me.chkEntSal.UseVisualStyleBackColor = True
        '
        'chkMin
        '
        Me.chkMin.AutoSize = True
        Me.chkMin.Location = New System.Drawing.Point(6, 21)
        Me.chkMin.Name = "chkMin"
        Me.chkMin.Size = New System.Drawing.Size(132, 17)
        Me.chkMin.TabIndex = 135
        Me.chkMin.Text = "Exhibir botón minimizar"
        Me.chkMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.chkMin, "Exhibir botón minimizar")
        Me.chkMin.UseVisualStyleBackColor = True
        '
        'chkPreCre
        '
        Me.chkPreCre.AutoSize = True
        Me.chkPreCre.Location = New System.Drawing.Point(6, 357)
        Me.chkPreCre.Name = "chkPreCre"
        Me.chkPreCre.Size = New System.Drawing.Size(216, 17)
        Me.chkPreCre.TabIndex = 136
        Me.chkPreCre.Text = "Preguntar por crédito al abrir una cuenta"
        Me.ToolTip1.SetToolTip(Me.chkPreCre, "Preguntar por crédito al abrir una cuenta")
        Me.chkPreCre.UseVisualStyleBackColor = True
        '
        'chkNoPlusCob
        '
        Me.chkNoPlusCob.AutoSize = True
        Me.chkNoPlusCob.Location = New System.Drawing.Point(6, 261)
        Me.chkNoPlusCob.Name = "chkNoPlusCob"
        Me.chkNoPlusCob.Size = New System.Drawing.Size(184, 17)
        Me.chkNoPlusCob.TabIndex = 153
        Me.chkNoPlusCob.Text = "No exhibir plus en ticket de cobro"
        Me.ToolTip1.SetToolTip(Me.chkNoPlusCob, "No exhibir plus en ticket de cobro")
        Me.chkNoPlusCob.UseVisualStyleBackColor = True
        '
        'chkAdi
        '
        Me.chkAdi.AutoSize = True
        Me.chkAdi.Location = New System.Drawing.Point(6, 69)
        Me.chkAdi.Name = "chkAdi"
        Me.chkAdi.Size = New System.Drawing.Size(195, 17)
        Me.chkAdi.TabIndex = 148
        Me.chkAdi.Text = "Habilitar precios adicionales por tipo"
        Me.ToolTip1.SetToolTip(Me.chkAdi, "Habilitar precios adicionales por tipo")
        Me.chkAdi.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(214, 271)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(49, 20)
        Me.Label28.TabIndex = 153
        Me.Label28.Text = "Propina"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label28, "Propina")
        '
        'txtProp
        '
        Me.txtProp.Location = New System.Drawing.Point(266, 272)
        Me.txtProp.MaxLength = 10
        Me.txtProp.Name = "txtProp"
        Me.txtProp.Size = New System.Drawing.Size(76, 20)
        Me.txtProp.TabIndex = 150
        Me.ToolTip1.SetToolTip(Me.txtProp, "Opción modificar nombre Propina en ticket")
        '
        'cmbTpo
        '
        Me.cmbTpo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTpo.FormattingEnabled = True
        Me.cmbTpo.Location = New System.Drawing.Point(109, 271)
        Me.cmbTpo.Name = "cmbTpo"
        Me.cmbTpo.Size = New System.Drawing.Size(76, 21)
        Me.cmbTpo.TabIndex = 151
        Me.ToolTip1.SetToolTip(Me.cmbTpo, "Tipo de venta asignado")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 271)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 20)
        Me.Label22.TabIndex = 152
        Me.Label22.Text = "Tipo asignado"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label22, "Tipo de venta asignado")
        '
        'fraDupTv
        '
        Me.fraDupTv.Controls.Add(Me.chkTv9)
        Me.fraDupTv.Controls.Add(Me.chkTv8)
        Me.fraDupTv.Controls.Add(Me.chkTv7)
        Me.fraDupTv.Controls.Add(Me.chkTv6)
        Me.fraDupTv.Controls.Add(Me.chkTv5)
        Me.fraDupTv.Controls.Add(Me.chkTv4)
        Me.fraDupTv.Controls.Add(Me.chkTv3)
        Me.fraDupTv.Controls.Add(Me.chkTv2)
        Me.fraDupTv.Controls.Add(Me.chkTv1)
        Me.fraDupTv.Enabled = False
        Me.fraDupTv.Location = New System.Drawing.Point(380, 338)
        Me.fraDupTv.Name = "fraDupTv"
        Me.fraDupTv.Size = New System.Drawing.Size(138, 52)
        Me.fraDupTv.TabIndex = 154
        Me.fraDupTv.TabStop = False
        Me.fraDupTv.Text = "Tipos de venta"
        Me.ToolTip1.SetToolTip(Me.fraDupTv, "Tipos de venta")
        '
        'chkTv9
        '
        Me.chkTv9.AutoSize = True
        Me.chkTv9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv9.Location = New System.Drawing.Point(120, 16)
        Me.chkTv9.Name = "chkTv9"
        Me.chkTv9.Size = New System.Drawing.Size(17, 31)
        Me.chkTv9.TabIndex = 9
        Me.chkTv9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.chkTv9, "Supercategoria 8")
        Me.chkTv9.UseVisualStyleBackColor = True
        '
        'chkTv8
        '
        Me.chkTv8.AutoSize = True
        Me.chkTv8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv8.Location = New System.Drawing.Point(106, 16)
        Me.chkTv8.Name = "chkTv8"
        Me.chkTv8.Size = New System.Drawing.Size(17, 31)
        Me.chkTv8.TabIndex = 8
        Me.chkTv8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.chkTv8, "Supercategoria 8")
        Me.chkTv8.UseVisualStyleBackColor = True
        '
        'chkTv7
        '
        Me.chkTv7.AutoSize = True
        Me.chkTv7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv7.Location = New System.Drawing.Point(92, 16)
        Me.chkTv7.Name = "chkTv7"
        Me.chkTv7.Size = New System.Drawing.Size(17, 31)
        Me.chkTv7.TabIndex = 7
        Me.chkTv7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.chkTv7, "Supercategoria 7")
        Me.chkTv7.UseVisualStyleBackColor = True
        '
        'chkTv6
        '
        Me.chkTv6.AutoSize = True
        Me.chkTv6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv6.Location = New System.Drawing.Point(78, 16)
        Me.chkTv6.Name = "chkTv6"
        Me.chkTv6.Size = New System.Drawing.Size(17, 31)
        Me.chkTv6.TabIndex = 6
        Me.chkTv6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.chkTv6, "Supercategoria 6")
        Me.chkTv6.UseVisualStyleBackColor = True
        '
        'chkTv5
        '
        Me.chkTv5.AutoSize = True
        Me.chkTv5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv5.Location = New System.Drawing.Point(63, 16)
        Me.chkTv5.Name = "chkTv5"
        Me.chkTv5.Size = New System.Drawing.Size(18, 31)
        Me.chkTv5.TabIndex = 5
        Me.chkTv5.Text = "A"
        Me.ToolTip1.SetToolTip(Me.chkTv5, "Auto")
        Me.chkTv5.UseVisualStyleBackColor = True
        '
        'chkTv4
        '
        Me.chkTv4.AutoSize = True
        Me.chkTv4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv4.Location = New System.Drawing.Point(47, 16)
        Me.chkTv4.Name = "chkTv4"
        Me.chkTv4.Size = New System.Drawing.Size(20, 31)
        Me.chkTv4.TabIndex = 4
        Me.chkTv4.Text = "M"
        Me.ToolTip1.SetToolTip(Me.chkTv4, "Mostrador")
        Me.chkTv4.UseVisualStyleBackColor = True
        '
        'chkTv3
        '
        Me.chkTv3.AutoSize = True
        Me.chkTv3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv3.Location = New System.Drawing.Point(32, 16)
        Me.chkTv3.Name = "chkTv3"
        Me.chkTv3.Size = New System.Drawing.Size(19, 31)
        Me.chkTv3.TabIndex = 3
        Me.chkTv3.Text = "D"
        Me.ToolTip1.SetToolTip(Me.chkTv3, "A domicilio3")
        Me.chkTv3.UseVisualStyleBackColor = True
        '
        'chkTv2
        '
        Me.chkTv2.AutoSize = True
        Me.chkTv2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv2.Location = New System.Drawing.Point(18, 16)
        Me.chkTv2.Name = "chkTv2"
        Me.chkTv2.Size = New System.Drawing.Size(17, 31)
        Me.chkTv2.TabIndex = 2
        Me.chkTv2.Text = "L"
        Me.ToolTip1.SetToolTip(Me.chkTv2, "Para llevar")
        Me.chkTv2.UseVisualStyleBackColor = True
        '
        'chkTv1
        '
        Me.chkTv1.AutoSize = True
        Me.chkTv1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkTv1.Location = New System.Drawing.Point(3, 16)
        Me.chkTv1.Name = "chkTv1"
        Me.chkTv1.Size = New System.Drawing.Size(18, 31)
        Me.chkTv1.TabIndex = 0
        Me.chkTv1.Text = "C"
        Me.chkTv1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkTv1, "Comedor")
        Me.chkTv1.UseVisualStyleBackColor = True
        '
        'chkDupTv
        '
        Me.chkDupTv.AutoSize = True
        Me.chkDupTv.Location = New System.Drawing.Point(380, 321)
        Me.chkDupTv.Name = "chkDupTv"
        Me.chkDupTv.Size = New System.Drawing.Size(268, 17)
        Me.chkDupTv.TabIndex = 155
        Me.chkDupTv.Text = "Duplicar comanda en tipos de venta seleccionados"
        Me.ToolTip1.SetToolTip(Me.chkDupTv, "Duplicar comanda en tipos de venta seleccionados")
        Me.chkDupTv.UseVisualStyleBackColor = True
        '
        'chkEnvPun
        '
        Me.chkEnvPun.AutoSize = True
        Me.chkEnvPun.ForeColor = System.Drawing.Color.Black
        Me.chkEnvPun.Location = New System.Drawing.Point(6, 309)
        Me.chkEnvPun.Name = "chkEnvPun"
        Me.chkEnvPun.Size = New System.Drawing.Size(309, 17)
        Me.chkEnvPun.TabIndex = 130
        Me.chkEnvPun.Text = "Enviar correo al cliente al cobrar acumular o canjear puntos."
        Me.ToolTip1.SetToolTip(Me.chkEnvPun, "Enviar correo al cliente al cobrar acumular o canjear puntos. Incluye ticket.")
        Me.chkEnvPun.UseVisualStyleBackColor = True
        '
        'chkEnvCer
        '
        Me.chkEnvCer.AutoSize = True
        Me.chkEnvCer.ForeColor = System.Drawing.Color.Black
        Me.chkEnvCer.Location = New System.Drawing.Point(6, 325)
        Me.chkEnvCer.Name = "chkEnvCer"
        Me.chkEnvCer.Size = New System.Drawing.Size(281, 17)
        Me.chkEnvCer.TabIndex = 131
        Me.chkEnvCer.Text = "Enviar correo al cliente al cobrar al utilizar certificados."
        Me.ToolTip1.SetToolTip(Me.chkEnvCer, "Enviar correo al cliente al cobrar al utilizar certificados. Incluye ticket.")
        Me.chkEnvCer.UseVisualStyleBackColor = True
        '
        'chkEnvCre
        '
        Me.chkEnvCre.AutoSize = True
        Me.chkEnvCre.ForeColor = System.Drawing.Color.Black
        Me.chkEnvCre.Location = New System.Drawing.Point(6, 341)
        Me.chkEnvCre.Name = "chkEnvCre"
        Me.chkEnvCre.Size = New System.Drawing.Size(259, 17)
        Me.chkEnvCre.TabIndex = 133
        Me.chkEnvCre.Text = "Enviar correo al cliente al cobrar al utilizar crédito."
        Me.ToolTip1.SetToolTip(Me.chkEnvCre, "Enviar correo al cliente al cobrar al utilizar crédito. Incluye ticket.")
        Me.chkEnvCre.UseVisualStyleBackColor = True
        '
        'lblPlu
        '
        Me.lblPlu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlu.ContextMenuStrip = Me.cmsPlu
        Me.lblPlu.Location = New System.Drawing.Point(236, 218)
        Me.lblPlu.Name = "lblPlu"
        Me.lblPlu.Size = New System.Drawing.Size(48, 16)
        Me.lblPlu.TabIndex = 94
        Me.lblPlu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPlu, "Plu de tarjeta de crédito asigado a kiosco. Clic derecho consultar. Doble clic bo" & _
                "rrar.")
        '
        'cmsPlu
        '
        Me.cmsPlu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmsPlu.Name = "cmsPos"
        Me.cmsPlu.Size = New System.Drawing.Size(261, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar plus 92 tarjeta de crédito "
        '
        'chkNoFle
        '
        Me.chkNoFle.AutoSize = True
        Me.chkNoFle.Location = New System.Drawing.Point(169, 121)
        Me.chkNoFle.Name = "chkNoFle"
        Me.chkNoFle.Size = New System.Drawing.Size(126, 17)
        Me.chkNoFle.TabIndex = 93
        Me.chkNoFle.Text = "No flechas en kiosco"
        Me.ToolTip1.SetToolTip(Me.chkNoFle, "No exhibir flechas siguiente y anterior al ordenar en kiosco")
        Me.chkNoFle.UseVisualStyleBackColor = True
        '
        'lblEmp
        '
        Me.lblEmp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmp.ContextMenuStrip = Me.cmsEmp
        Me.lblEmp.Location = New System.Drawing.Point(198, 218)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(36, 16)
        Me.lblEmp.TabIndex = 92
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Empleado asigado a kiosco. Clic derecho consultar. Doble clic borrar.")
        '
        'cmsEmp
        '
        Me.cmsEmp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsEmp.Name = "cmsPos"
        Me.cmsEmp.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar empleados"
        '
        'chkKio
        '
        Me.chkKio.AutoSize = True
        Me.chkKio.Location = New System.Drawing.Point(133, 217)
        Me.chkKio.Name = "chkKio"
        Me.chkKio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkKio.Size = New System.Drawing.Size(58, 17)
        Me.chkKio.TabIndex = 91
        Me.chkKio.Text = "Kiosco"
        Me.ToolTip1.SetToolTip(Me.chkKio, "Terminal kiosco. Kiosco. Drive thru y autopago")
        Me.chkKio.UseVisualStyleBackColor = True
        '
        'chkLibCon
        '
        Me.chkLibCon.AutoSize = True
        Me.chkLibCon.Location = New System.Drawing.Point(6, 216)
        Me.chkLibCon.Name = "chkLibCon"
        Me.chkLibCon.Size = New System.Drawing.Size(123, 17)
        Me.chkLibCon.TabIndex = 88
        Me.chkLibCon.Text = "Liberar concurrencia"
        Me.ToolTip1.SetToolTip(Me.chkLibCon, "Liberar concurrencia")
        Me.chkLibCon.UseVisualStyleBackColor = True
        '
        'chkArqCaj
        '
        Me.chkArqCaj.AutoSize = True
        Me.chkArqCaj.Location = New System.Drawing.Point(169, 137)
        Me.chkArqCaj.Name = "chkArqCaj"
        Me.chkArqCaj.Size = New System.Drawing.Size(107, 17)
        Me.chkArqCaj.TabIndex = 87
        Me.chkArqCaj.Text = "Arqueo de cajero"
        Me.ToolTip1.SetToolTip(Me.chkArqCaj, "No autorizar botón arqueo de cajeros")
        Me.chkArqCaj.UseVisualStyleBackColor = True
        '
        'fraAut
        '
        Me.fraAut.Controls.Add(Me.chk8)
        Me.fraAut.Controls.Add(Me.chk7)
        Me.fraAut.Controls.Add(Me.chk6)
        Me.fraAut.Controls.Add(Me.chk5)
        Me.fraAut.Controls.Add(Me.chk4)
        Me.fraAut.Controls.Add(Me.chk3)
        Me.fraAut.Controls.Add(Me.chk2)
        Me.fraAut.Controls.Add(Me.chk1)
        Me.fraAut.Enabled = False
        Me.fraAut.Location = New System.Drawing.Point(380, 426)
        Me.fraAut.Name = "fraAut"
        Me.fraAut.Size = New System.Drawing.Size(132, 52)
        Me.fraAut.TabIndex = 86
        Me.fraAut.TabStop = False
        Me.fraAut.Text = "Autoenrutar SuperCat"
        Me.ToolTip1.SetToolTip(Me.fraAut, "Autoenrutar supercategoria")
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk8.Location = New System.Drawing.Point(109, 17)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(17, 31)
        Me.chk8.TabIndex = 8
        Me.chk8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.chk8, "Supercategoria 8")
        Me.chk8.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk7.Location = New System.Drawing.Point(94, 17)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(17, 31)
        Me.chk7.TabIndex = 7
        Me.chk7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.chk7, "Supercategoria 7")
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk6.Location = New System.Drawing.Point(78, 17)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(17, 31)
        Me.chk6.TabIndex = 6
        Me.chk6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.chk6, "Supercategoria 6")
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk5.Location = New System.Drawing.Point(63, 17)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(17, 31)
        Me.chk5.TabIndex = 5
        Me.chk5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.chk5, "Supercategoria 5")
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk4.Location = New System.Drawing.Point(48, 17)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(17, 31)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.chk4, "Supercategoria 4")
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk3.Location = New System.Drawing.Point(33, 17)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(17, 31)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.chk3, "Supercategoria 3")
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk2.Location = New System.Drawing.Point(18, 17)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(17, 31)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.chk2, "Supercategoria 2")
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chk1.Location = New System.Drawing.Point(3, 17)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(17, 31)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "1"
        Me.chk1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chk1, "Supercategoria 1")
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chkOefe
        '
        Me.chkOefe.AutoSize = True
        Me.chkOefe.Location = New System.Drawing.Point(169, 105)
        Me.chkOefe.Name = "chkOefe"
        Me.chkOefe.Size = New System.Drawing.Size(65, 17)
        Me.chkOefe.TabIndex = 59
        Me.chkOefe.Text = "Efectivo"
        Me.ToolTip1.SetToolTip(Me.chkOefe, "Efectivo")
        Me.chkOefe.UseVisualStyleBackColor = True
        '
        'chkOtot
        '
        Me.chkOtot.AutoSize = True
        Me.chkOtot.Location = New System.Drawing.Point(169, 90)
        Me.chkOtot.Name = "chkOtot"
        Me.chkOtot.Size = New System.Drawing.Size(50, 17)
        Me.chkOtot.TabIndex = 58
        Me.chkOtot.Text = "Total"
        Me.ToolTip1.SetToolTip(Me.chkOtot, "Total")
        Me.chkOtot.UseVisualStyleBackColor = True
        '
        'chkOmasOpc
        '
        Me.chkOmasOpc.AutoSize = True
        Me.chkOmasOpc.Location = New System.Drawing.Point(169, 74)
        Me.chkOmasOpc.Name = "chkOmasOpc"
        Me.chkOmasOpc.Size = New System.Drawing.Size(92, 17)
        Me.chkOmasOpc.TabIndex = 57
        Me.chkOmasOpc.Text = "Más opciones"
        Me.ToolTip1.SetToolTip(Me.chkOmasOpc, "Más opciones")
        Me.chkOmasOpc.UseVisualStyleBackColor = True
        '
        'chkOimp
        '
        Me.chkOimp.AutoSize = True
        Me.chkOimp.Location = New System.Drawing.Point(169, 58)
        Me.chkOimp.Name = "chkOimp"
        Me.chkOimp.Size = New System.Drawing.Size(61, 17)
        Me.chkOimp.TabIndex = 56
        Me.chkOimp.Text = "Imprimir"
        Me.ToolTip1.SetToolTip(Me.chkOimp, "Imprimir")
        Me.chkOimp.UseVisualStyleBackColor = True
        '
        'chkOreo
        '
        Me.chkOreo.AutoSize = True
        Me.chkOreo.Location = New System.Drawing.Point(169, 42)
        Me.chkOreo.Name = "chkOreo"
        Me.chkOreo.Size = New System.Drawing.Size(76, 17)
        Me.chkOreo.TabIndex = 55
        Me.chkOreo.Text = "Reordenar"
        Me.ToolTip1.SetToolTip(Me.chkOreo, "Reordenar")
        Me.chkOreo.UseVisualStyleBackColor = True
        '
        'chkOenv
        '
        Me.chkOenv.AutoSize = True
        Me.chkOenv.Location = New System.Drawing.Point(169, 27)
        Me.chkOenv.Name = "chkOenv"
        Me.chkOenv.Size = New System.Drawing.Size(56, 17)
        Me.chkOenv.TabIndex = 29
        Me.chkOenv.Text = "Enviar"
        Me.ToolTip1.SetToolTip(Me.chkOenv, "Enviar")
        Me.chkOenv.UseVisualStyleBackColor = True
        '
        'chkBdupNot
        '
        Me.chkBdupNot.AutoSize = True
        Me.chkBdupNot.Location = New System.Drawing.Point(6, 201)
        Me.chkBdupNot.Name = "chkBdupNot"
        Me.chkBdupNot.Size = New System.Drawing.Size(113, 17)
        Me.chkBdupNot.TabIndex = 28
        Me.chkBdupNot.Text = "Duplicado de nota"
        Me.ToolTip1.SetToolTip(Me.chkBdupNot, "Duplicado de nota")
        Me.chkBdupNot.UseVisualStyleBackColor = True
        '
        'chkBingInv
        '
        Me.chkBingInv.AutoSize = True
        Me.chkBingInv.Location = New System.Drawing.Point(6, 169)
        Me.chkBingInv.Name = "chkBingInv"
        Me.chkBingInv.Size = New System.Drawing.Size(113, 17)
        Me.chkBingInv.TabIndex = 27
        Me.chkBingInv.Text = "Ingresar inventario"
        Me.ToolTip1.SetToolTip(Me.chkBingInv, "Ingresar inventario")
        Me.chkBingInv.UseVisualStyleBackColor = True
        '
        'chkBpluAgo
        '
        Me.chkBpluAgo.AutoSize = True
        Me.chkBpluAgo.Location = New System.Drawing.Point(6, 185)
        Me.chkBpluAgo.Name = "chkBpluAgo"
        Me.chkBpluAgo.Size = New System.Drawing.Size(83, 17)
        Me.chkBpluAgo.TabIndex = 26
        Me.chkBpluAgo.Text = "Plu agotado"
        Me.ToolTip1.SetToolTip(Me.chkBpluAgo, "Plu agotado")
        Me.chkBpluAgo.UseVisualStyleBackColor = True
        '
        'chkBcre
        '
        Me.chkBcre.AutoSize = True
        Me.chkBcre.Location = New System.Drawing.Point(6, 153)
        Me.chkBcre.Name = "chkBcre"
        Me.chkBcre.Size = New System.Drawing.Size(59, 17)
        Me.chkBcre.TabIndex = 25
        Me.chkBcre.Text = "Crédito"
        Me.ToolTip1.SetToolTip(Me.chkBcre, "Crédito")
        Me.chkBcre.UseVisualStyleBackColor = True
        '
        'chkBtraCta
        '
        Me.chkBtraCta.AutoSize = True
        Me.chkBtraCta.Location = New System.Drawing.Point(6, 137)
        Me.chkBtraCta.Name = "chkBtraCta"
        Me.chkBtraCta.Size = New System.Drawing.Size(147, 17)
        Me.chkBtraCta.TabIndex = 24
        Me.chkBtraCta.Text = "Transferencia de cuentas"
        Me.ToolTip1.SetToolTip(Me.chkBtraCta, "Transferencia de cuentas")
        Me.chkBtraCta.UseVisualStyleBackColor = True
        '
        'chkBmasOpc
        '
        Me.chkBmasOpc.AutoSize = True
        Me.chkBmasOpc.Location = New System.Drawing.Point(6, 121)
        Me.chkBmasOpc.Name = "chkBmasOpc"
        Me.chkBmasOpc.Size = New System.Drawing.Size(92, 17)
        Me.chkBmasOpc.TabIndex = 23
        Me.chkBmasOpc.Text = "Más opciones"
        Me.ToolTip1.SetToolTip(Me.chkBmasOpc, "Más opciones")
        Me.chkBmasOpc.UseVisualStyleBackColor = True
        '
        'chkBesEfe
        '
        Me.chkBesEfe.AutoSize = True
        Me.chkBesEfe.Location = New System.Drawing.Point(6, 105)
        Me.chkBesEfe.Name = "chkBesEfe"
        Me.chkBesEfe.Size = New System.Drawing.Size(101, 17)
        Me.chkBesEfe.TabIndex = 22
        Me.chkBesEfe.Text = "E/S de efectivo"
        Me.ToolTip1.SetToolTip(Me.chkBesEfe, "E/S de efectivo")
        Me.chkBesEfe.UseVisualStyleBackColor = True
        '
        'chkBadmMes
        '
        Me.chkBadmMes.AutoSize = True
        Me.chkBadmMes.Location = New System.Drawing.Point(6, 90)
        Me.chkBadmMes.Name = "chkBadmMes"
        Me.chkBadmMes.Size = New System.Drawing.Size(137, 17)
        Me.chkBadmMes.TabIndex = 21
        Me.chkBadmMes.Text = "Administrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkBadmMes, "Administrador de mesas")
        Me.chkBadmMes.UseVisualStyleBackColor = True
        '
        'chkBvtaTel
        '
        Me.chkBvtaTel.AutoSize = True
        Me.chkBvtaTel.Location = New System.Drawing.Point(6, 74)
        Me.chkBvtaTel.Name = "chkBvtaTel"
        Me.chkBvtaTel.Size = New System.Drawing.Size(118, 17)
        Me.chkBvtaTel.TabIndex = 20
        Me.chkBvtaTel.Text = "Ventas por teléfono"
        Me.ToolTip1.SetToolTip(Me.chkBvtaTel, "Ventas por teléfono")
        Me.chkBvtaTel.UseVisualStyleBackColor = True
        '
        'chkBctaAut
        '
        Me.chkBctaAut.AutoSize = True
        Me.chkBctaAut.Location = New System.Drawing.Point(6, 58)
        Me.chkBctaAut.Name = "chkBctaAut"
        Me.chkBctaAut.Size = New System.Drawing.Size(115, 17)
        Me.chkBctaAut.TabIndex = 19
        Me.chkBctaAut.Text = "Cuenta automática"
        Me.ToolTip1.SetToolTip(Me.chkBctaAut, "Cuenta automática")
        Me.chkBctaAut.UseVisualStyleBackColor = True
        '
        'chkBctaAbi
        '
        Me.chkBctaAbi.AutoSize = True
        Me.chkBctaAbi.Location = New System.Drawing.Point(6, 42)
        Me.chkBctaAbi.Name = "chkBctaAbi"
        Me.chkBctaAbi.Size = New System.Drawing.Size(105, 17)
        Me.chkBctaAbi.TabIndex = 17
        Me.chkBctaAbi.Text = "Cuentas abiertas"
        Me.ToolTip1.SetToolTip(Me.chkBctaAbi, "Cuentas abiertas")
        Me.chkBctaAbi.UseVisualStyleBackColor = True
        '
        'chkBrep
        '
        Me.chkBrep.AutoSize = True
        Me.chkBrep.Location = New System.Drawing.Point(6, 27)
        Me.chkBrep.Name = "chkBrep"
        Me.chkBrep.Size = New System.Drawing.Size(69, 17)
        Me.chkBrep.TabIndex = 16
        Me.chkBrep.Text = "Reportes"
        Me.ToolTip1.SetToolTip(Me.chkBrep, "Reportes")
        Me.chkBrep.UseVisualStyleBackColor = True
        '
        'fraSec
        '
        Me.fraSec.Controls.Add(Me.chkS5)
        Me.fraSec.Controls.Add(Me.chkS4)
        Me.fraSec.Controls.Add(Me.chkS3)
        Me.fraSec.Controls.Add(Me.chkS2)
        Me.fraSec.Controls.Add(Me.chkS1)
        Me.fraSec.Location = New System.Drawing.Point(185, 159)
        Me.fraSec.Name = "fraSec"
        Me.fraSec.Size = New System.Drawing.Size(81, 52)
        Me.fraSec.TabIndex = 158
        Me.fraSec.TabStop = False
        Me.fraSec.Text = "No sección"
        Me.ToolTip1.SetToolTip(Me.fraSec, "No exhibir sección en administrador de mesas.")
        '
        'chkS5
        '
        Me.chkS5.AutoSize = True
        Me.chkS5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkS5.Location = New System.Drawing.Point(59, 14)
        Me.chkS5.Name = "chkS5"
        Me.chkS5.Size = New System.Drawing.Size(17, 31)
        Me.chkS5.TabIndex = 5
        Me.chkS5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.chkS5, "Sección 5")
        Me.chkS5.UseVisualStyleBackColor = True
        '
        'chkS4
        '
        Me.chkS4.AutoSize = True
        Me.chkS4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkS4.Location = New System.Drawing.Point(45, 14)
        Me.chkS4.Name = "chkS4"
        Me.chkS4.Size = New System.Drawing.Size(17, 31)
        Me.chkS4.TabIndex = 4
        Me.chkS4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.chkS4, "Sección 4")
        Me.chkS4.UseVisualStyleBackColor = True
        '
        'chkS3
        '
        Me.chkS3.AutoSize = True
        Me.chkS3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkS3.Location = New System.Drawing.Point(31, 14)
        Me.chkS3.Name = "chkS3"
        Me.chkS3.Size = New System.Drawing.Size(17, 31)
        Me.chkS3.TabIndex = 3
        Me.chkS3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.chkS3, "Sección 3")
        Me.chkS3.UseVisualStyleBackColor = True
        '
        'chkS2
        '
        Me.chkS2.AutoSize = True
        Me.chkS2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkS2.Location = New System.Drawing.Point(17, 14)
        Me.chkS2.Name = "chkS2"
        Me.chkS2.Size = New System.Drawing.Size(17, 31)
        Me.chkS2.TabIndex = 2
        Me.chkS2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.chkS2, "Sección 2")
        Me.chkS2.UseVisualStyleBackColor = True
        '
        'chkS1
        '
        Me.chkS1.AutoSize = True
        Me.chkS1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkS1.Location = New System.Drawing.Point(3, 14)
        Me.chkS1.Name = "chkS1"
        Me.chkS1.Size = New System.Drawing.Size(17, 31)
        Me.chkS1.TabIndex = 0
        Me.chkS1.Text = "1"
        Me.chkS1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkS1, "Sección 1")
        Me.chkS1.UseVisualStyleBackColor = True
        '
        'chkAutoEnr
        '
        Me.chkAutoEnr.AutoSize = True
        Me.chkAutoEnr.ForeColor = System.Drawing.Color.Black
        Me.chkAutoEnr.Location = New System.Drawing.Point(380, 405)
        Me.chkAutoEnr.Name = "chkAutoEnr"
        Me.chkAutoEnr.Size = New System.Drawing.Size(191, 17)
        Me.chkAutoEnr.TabIndex = 159
        Me.chkAutoEnr.Text = "Autoenrutamiento a impresora local"
        Me.ToolTip1.SetToolTip(Me.chkAutoEnr, "Autoenrutamiento a impresora local")
        Me.chkAutoEnr.UseVisualStyleBackColor = True
        '
        'chkCliCre
        '
        Me.chkCliCre.AutoSize = True
        Me.chkCliCre.Location = New System.Drawing.Point(6, 373)
        Me.chkCliCre.Name = "chkCliCre"
        Me.chkCliCre.Size = New System.Drawing.Size(228, 17)
        Me.chkCliCre.TabIndex = 149
        Me.chkCliCre.Text = "Obligar a ingresar cliente en pago a crédito"
        Me.ToolTip1.SetToolTip(Me.chkCliCre, "Obligar a ingresar número de cliente en pago a crédito")
        Me.chkCliCre.UseVisualStyleBackColor = True
        '
        'chkCorteVta
        '
        Me.chkCorteVta.AutoSize = True
        Me.chkCorteVta.Location = New System.Drawing.Point(6, 389)
        Me.chkCorteVta.Name = "chkCorteVta"
        Me.chkCorteVta.Size = New System.Drawing.Size(260, 17)
        Me.chkCorteVta.TabIndex = 150
        Me.chkCorteVta.Text = "Exhibir a gerentes botón corte de ventas al cierre "
        Me.ToolTip1.SetToolTip(Me.chkCorteVta, "Exhibir a gerentes botón corte de ventas al cierre ")
        Me.chkCorteVta.UseVisualStyleBackColor = True
        '
        'chkOrdNom
        '
        Me.chkOrdNom.AutoSize = True
        Me.chkOrdNom.ForeColor = System.Drawing.Color.Black
        Me.chkOrdNom.Location = New System.Drawing.Point(6, 513)
        Me.chkOrdNom.Name = "chkOrdNom"
        Me.chkOrdNom.Size = New System.Drawing.Size(201, 17)
        Me.chkOrdNom.TabIndex = 136
        Me.chkOrdNom.Text = "Ordenar cuentas abiertas por nombre"
        Me.ToolTip1.SetToolTip(Me.chkOrdNom, "Ordenar cuentas abiertas por nombre")
        Me.chkOrdNom.UseVisualStyleBackColor = True
        '
        'chkRedPropInc
        '
        Me.chkRedPropInc.AutoSize = True
        Me.chkRedPropInc.Location = New System.Drawing.Point(6, 421)
        Me.chkRedPropInc.Name = "chkRedPropInc"
        Me.chkRedPropInc.Size = New System.Drawing.Size(198, 17)
        Me.chkRedPropInc.TabIndex = 151
        Me.chkRedPropInc.Text = "Redondear a entero propina incluida"
        Me.ToolTip1.SetToolTip(Me.chkRedPropInc, "Redondear a entero propina incluida")
        Me.chkRedPropInc.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdPos
        '
        Me.grdPos.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPos.CaptionForeColor = System.Drawing.Color.White
        Me.grdPos.CaptionVisible = False
        Me.grdPos.DataMember = ""
        Me.grdPos.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPos.Location = New System.Drawing.Point(4, 5)
        Me.grdPos.Name = "grdPos"
        Me.grdPos.ReadOnly = True
        Me.grdPos.Size = New System.Drawing.Size(599, 287)
        Me.grdPos.TabIndex = 57
        Me.grdPos.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPos
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.TipPos, Me.DecPos, Me.Tablero, Me.DesTab, Me.TabPag, Me.Tipo})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPos"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbPos)
        Me.Panel2.Controls.Add(Me.lblNegBco)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.txtCve)
        Me.Panel2.Controls.Add(Me.nud1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PicDup)
        Me.Panel2.Controls.Add(Me.txtProp)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.txtDes)
        Me.Panel2.Controls.Add(Me.txtDup)
        Me.Panel2.Controls.Add(Me.cmbTpo)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.chkDup)
        Me.Panel2.Controls.Add(Me.txtTabIni)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.lblTabIni)
        Me.Panel2.Controls.Add(Me.txtLimCta)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtLoc)
        Me.Panel2.Controls.Add(Me.cmbBascula)
        Me.Panel2.Controls.Add(Me.lblLoc)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.txtNomCom)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.nudSec)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.txtTabPag)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.lblTabPag)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.txtForNot)
        Me.Panel2.Controls.Add(Me.nudBascula)
        Me.Panel2.Controls.Add(Me.txtUrl)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.nudPanPre)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Location = New System.Drawing.Point(6, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(365, 304)
        Me.Panel2.TabIndex = 148
        '
        'PicDup
        '
        Me.PicDup.Image = CType(resources.GetObject("PicDup.Image"), System.Drawing.Image)
        Me.PicDup.Location = New System.Drawing.Point(210, 9)
        Me.PicDup.Name = "PicDup"
        Me.PicDup.Size = New System.Drawing.Size(24, 12)
        Me.PicDup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicDup.TabIndex = 86
        Me.PicDup.TabStop = False
        Me.PicDup.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(5, 47)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(995, 598)
        Me.TabControl1.TabIndex = 149
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.chkAutoEnr)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.fraDupTv)
        Me.TabPage1.Controls.Add(Me.chkDupTv)
        Me.TabPage1.Controls.Add(Me.fraAut)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(987, 572)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Altas"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblReg3)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.lblCel)
        Me.Panel3.Controls.Add(Me.lblReg)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.lblAut)
        Me.Panel3.Controls.Add(Me.lblReg2)
        Me.Panel3.Controls.Add(Me.lblTab)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Location = New System.Drawing.Point(678, 315)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(297, 26)
        Me.Panel3.TabIndex = 149
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.grdPos)
        Me.Panel4.Location = New System.Drawing.Point(375, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(606, 304)
        Me.Panel4.TabIndex = 150
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPlu)
        Me.GroupBox3.Controls.Add(Me.chkNoFle)
        Me.GroupBox3.Controls.Add(Me.fraSec)
        Me.GroupBox3.Controls.Add(Me.lblEmp)
        Me.GroupBox3.Controls.Add(Me.chkKio)
        Me.GroupBox3.Controls.Add(Me.chkLibCon)
        Me.GroupBox3.Controls.Add(Me.chkArqCaj)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.chkOefe)
        Me.GroupBox3.Controls.Add(Me.chkOtot)
        Me.GroupBox3.Controls.Add(Me.chkOmasOpc)
        Me.GroupBox3.Controls.Add(Me.chkOimp)
        Me.GroupBox3.Controls.Add(Me.chkOreo)
        Me.GroupBox3.Controls.Add(Me.chkOenv)
        Me.GroupBox3.Controls.Add(Me.chkBdupNot)
        Me.GroupBox3.Controls.Add(Me.chkBingInv)
        Me.GroupBox3.Controls.Add(Me.chkBpluAgo)
        Me.GroupBox3.Controls.Add(Me.chkBcre)
        Me.GroupBox3.Controls.Add(Me.chkBtraCta)
        Me.GroupBox3.Controls.Add(Me.chkBmasOpc)
        Me.GroupBox3.Controls.Add(Me.chkBesEfe)
        Me.GroupBox3.Controls.Add(Me.chkBadmMes)
        Me.GroupBox3.Controls.Add(Me.chkBvtaTel)
        Me.GroupBox3.Controls.Add(Me.chkBctaAut)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.chkBctaAbi)
        Me.GroupBox3.Controls.Add(Me.chkBrep)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 315)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(365, 247)
        Me.GroupBox3.TabIndex = 157
        Me.GroupBox3.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(166, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(123, 13)
        Me.Label20.TabIndex = 60
        Me.Label20.Text = "No exhibir botón ordenar"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(5, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "No exhibir botón cuenta"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.lblPluX)
        Me.TabPage2.Controls.Add(Me.fraChkBox3)
        Me.TabPage2.Controls.Add(Me.fraChkBox2)
        Me.TabPage2.Controls.Add(Me.fraChkBox)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(987, 572)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'lblPluX
        '
        Me.lblPluX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluX.ForeColor = System.Drawing.Color.Blue
        Me.lblPluX.Location = New System.Drawing.Point(135, 551)
        Me.lblPluX.Name = "lblPluX"
        Me.lblPluX.Size = New System.Drawing.Size(672, 18)
        Me.lblPluX.TabIndex = 160
        Me.lblPluX.Text = "Label71"
        Me.lblPluX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraChkBox3
        '
        Me.fraChkBox3.Controls.Add(Me.chkExhPropEfe)
        Me.fraChkBox3.Controls.Add(Me.chkLogo)
        Me.fraChkBox3.Controls.Add(Me.chkRedPropInc)
        Me.fraChkBox3.Controls.Add(Me.chkRetro)
        Me.fraChkBox3.Controls.Add(Me.chkCorteVta)
        Me.fraChkBox3.Controls.Add(Me.chkCliCre)
        Me.fraChkBox3.Controls.Add(Me.chkPreCre)
        Me.fraChkBox3.Controls.Add(Me.chkEnvCre)
        Me.fraChkBox3.Controls.Add(Me.chkNoSal)
        Me.fraChkBox3.Controls.Add(Me.chkBtnTab)
        Me.fraChkBox3.Controls.Add(Me.chkPer0)
        Me.fraChkBox3.Controls.Add(Me.chkPreAsiTip)
        Me.fraChkBox3.Controls.Add(Me.chkEntSal)
        Me.fraChkBox3.Controls.Add(Me.chkEnvCer)
        Me.fraChkBox3.Controls.Add(Me.chkCbCta)
        Me.fraChkBox3.Controls.Add(Me.chkNoExh887)
        Me.fraChkBox3.Controls.Add(Me.chkEnvPun)
        Me.fraChkBox3.Controls.Add(Me.chkQrcta)
        Me.fraChkBox3.Controls.Add(Me.chkNoUni)
        Me.fraChkBox3.Controls.Add(Me.chkBakSvr)
        Me.fraChkBox3.Controls.Add(Me.chkNoUno)
        Me.fraChkBox3.Controls.Add(Me.chkPosMant)
        Me.fraChkBox3.Controls.Add(Me.chkNumSku)
        Me.fraChkBox3.Controls.Add(Me.chkImp2V)
        Me.fraChkBox3.Controls.Add(Me.chkAdi)
        Me.fraChkBox3.Controls.Add(Me.chkPreTipEnCtaAut)
        Me.fraChkBox3.Controls.Add(Me.txtPropInc)
        Me.fraChkBox3.Controls.Add(Me.chkExhImpSinEnv)
        Me.fraChkBox3.Controls.Add(Me.chkPropInc)
        Me.fraChkBox3.Controls.Add(Me.chkExhTec)
        Me.fraChkBox3.Controls.Add(Me.chkNoImp)
        Me.fraChkBox3.Controls.Add(Me.chkAsiNom)
        Me.fraChkBox3.Controls.Add(Me.chkForCov)
        Me.fraChkBox3.Controls.Add(Me.chkNoSumPluCmb)
        Me.fraChkBox3.Controls.Add(Me.chkImpQRc)
        Me.fraChkBox3.Location = New System.Drawing.Point(650, 9)
        Me.fraChkBox3.Name = "fraChkBox3"
        Me.fraChkBox3.Size = New System.Drawing.Size(323, 533)
        Me.fraChkBox3.TabIndex = 2
        '
        'fraChkBox2
        '
        Me.fraChkBox2.Controls.Add(Me.chkOrdNom)
        Me.fraChkBox2.Controls.Add(Me.chkTktTot)
        Me.fraChkBox2.Controls.Add(Me.chkTipCam)
        Me.fraChkBox2.Controls.Add(Me.chkMin)
        Me.fraChkBox2.Controls.Add(Me.chkNoImpBon)
        Me.fraChkBox2.Controls.Add(Me.chkCodSeg)
        Me.fraChkBox2.Controls.Add(Me.chkSolExiTrf)
        Me.fraChkBox2.Controls.Add(Me.chkTknCash)
        Me.fraChkBox2.Controls.Add(Me.chkRepExiGpo)
        Me.fraChkBox2.Controls.Add(Me.chkImpSvrImp)
        Me.fraChkBox2.Controls.Add(Me.chkExhImp)
        Me.fraChkBox2.Controls.Add(Me.chkImpCmdLoc)
        Me.fraChkBox2.Controls.Add(Me.chkBtnLle)
        Me.fraChkBox2.Controls.Add(Me.chkAsiNotAntOrd)
        Me.fraChkBox2.Controls.Add(Me.chkTknImg)
        Me.fraChkBox2.Controls.Add(Me.chkExhIva)
        Me.fraChkBox2.Controls.Add(Me.chkNoExhAsigCta)
        Me.fraChkBox2.Controls.Add(Me.chkNotPer)
        Me.fraChkBox2.Controls.Add(Me.chkAsiNomCli)
        Me.fraChkBox2.Controls.Add(Me.chkExhNumImp)
        Me.fraChkBox2.Controls.Add(Me.chkCtaAlf)
        Me.fraChkBox2.Controls.Add(Me.chkColCta)
        Me.fraChkBox2.Controls.Add(Me.chkExhCtaAbi)
        Me.fraChkBox2.Controls.Add(Me.chkMail)
        Me.fraChkBox2.Controls.Add(Me.chkHabImpUnaNota)
        Me.fraChkBox2.Controls.Add(Me.chkImpPag)
        Me.fraChkBox2.Controls.Add(Me.chkBtnRep)
        Me.fraChkBox2.Controls.Add(Me.chkVtaTel)
        Me.fraChkBox2.Controls.Add(Me.chkNoTab1)
        Me.fraChkBox2.Controls.Add(Me.chkSepIva)
        Me.fraChkBox2.Controls.Add(Me.chkEnrTip)
        Me.fraChkBox2.Controls.Add(Me.chkBtnBasPer)
        Me.fraChkBox2.Controls.Add(Me.chkExhRepCtaAbi)
        Me.fraChkBox2.Location = New System.Drawing.Point(328, 9)
        Me.fraChkBox2.Name = "fraChkBox2"
        Me.fraChkBox2.Size = New System.Drawing.Size(316, 533)
        Me.fraChkBox2.TabIndex = 1
        '
        'fraChkBox
        '
        Me.fraChkBox.Controls.Add(Me.chkNoDoc)
        Me.fraChkBox.Controls.Add(Me.chkNoPluDup)
        Me.fraChkBox.Controls.Add(Me.chkMul929)
        Me.fraChkBox.Controls.Add(Me.chkRayita)
        Me.fraChkBox.Controls.Add(Me.chkInfoAm)
        Me.fraChkBox.Controls.Add(Me.chkNoPlusCob)
        Me.fraChkBox.Controls.Add(Me.chkCmbCubCan)
        Me.fraChkBox.Controls.Add(Me.chkHabMsgPorPos)
        Me.fraChkBox.Controls.Add(Me.chkHabNomComPorPos)
        Me.fraChkBox.Controls.Add(Me.chkQrCode)
        Me.fraChkBox.Controls.Add(Me.ChkNoZro)
        Me.fraChkBox.Controls.Add(Me.chkSolTarEnt)
        Me.fraChkBox.Controls.Add(Me.chkModPre)
        Me.fraChkBox.Controls.Add(Me.chkHueReq)
        Me.fraChkBox.Controls.Add(Me.chkFirma)
        Me.fraChkBox.Controls.Add(Me.chkExhMod)
        Me.fraChkBox.Controls.Add(Me.chkMinusc)
        Me.fraChkBox.Controls.Add(Me.chkExhRep)
        Me.fraChkBox.Controls.Add(Me.chkExhLin)
        Me.fraChkBox.Controls.Add(Me.chkCustDisp)
        Me.fraChkBox.Controls.Add(Me.chkTip)
        Me.fraChkBox.Controls.Add(Me.chkSex)
        Me.fraChkBox.Controls.Add(Me.chkHabTotCla)
        Me.fraChkBox.Controls.Add(Me.chkHabProInc)
        Me.fraChkBox.Controls.Add(Me.chkProSugDeb)
        Me.fraChkBox.Controls.Add(Me.chkProSugCob)
        Me.fraChkBox.Controls.Add(Me.chkExhProTot)
        Me.fraChkBox.Controls.Add(Me.chkImpCodBar)
        Me.fraChkBox.Controls.Add(Me.chkImpCons)
        Me.fraChkBox.Controls.Add(Me.chkNoDlls)
        Me.fraChkBox.Controls.Add(Me.chkUsa)
        Me.fraChkBox.Controls.Add(Me.chkAdmMes)
        Me.fraChkBox.Controls.Add(Me.chkCmdEle)
        Me.fraChkBox.Location = New System.Drawing.Point(6, 9)
        Me.fraChkBox.Name = "fraChkBox"
        Me.fraChkBox.Size = New System.Drawing.Size(316, 533)
        Me.fraChkBox.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator1, Me.GrupoToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1004, 44)
        Me.ToolStrip1.TabIndex = 161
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'GrupoToolStripButton1
        '
        Me.GrupoToolStripButton1.Image = CType(resources.GetObject("GrupoToolStripButton1.Image"), System.Drawing.Image)
        Me.GrupoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GrupoToolStripButton1.Name = "GrupoToolStripButton1"
        Me.GrupoToolStripButton1.Size = New System.Drawing.Size(44, 41)
        Me.GrupoToolStripButton1.Text = "&Grupo"
        Me.GrupoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GrupoToolStripButton1.ToolTipText = "Grupo de Pos"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(6, 644)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 160
        Me.PicLogo.TabStop = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Pos"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 45
        '
        'TipPos
        '
        Me.TipPos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipPos.Format = ""
        Me.TipPos.FormatInfo = Nothing
        Me.TipPos.HeaderText = "T"
        Me.TipPos.MappingName = "aTipPos"
        Me.TipPos.NullText = ""
        Me.TipPos.ReadOnly = True
        Me.TipPos.Width = 30
        '
        'DecPos
        '
        Me.DecPos.Format = ""
        Me.DecPos.FormatInfo = Nothing
        Me.DecPos.HeaderText = "Descripción de terminal Pos"
        Me.DecPos.MappingName = "aDes"
        Me.DecPos.NullText = ""
        Me.DecPos.ReadOnly = True
        Me.DecPos.Width = 183
        '
        'Tablero
        '
        Me.Tablero.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tablero.Format = ""
        Me.Tablero.FormatInfo = Nothing
        Me.Tablero.HeaderText = "Tab"
        Me.Tablero.MappingName = "aTabIni"
        Me.Tablero.NullText = ""
        Me.Tablero.ReadOnly = True
        Me.Tablero.Width = 45
        '
        'DesTab
        '
        Me.DesTab.Format = ""
        Me.DesTab.FormatInfo = Nothing
        Me.DesTab.HeaderText = "  Descripción de tablero inicial"
        Me.DesTab.MappingName = "aDesTab"
        Me.DesTab.NullText = ""
        Me.DesTab.ReadOnly = True
        Me.DesTab.Width = 184
        '
        'TabPag
        '
        Me.TabPag.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabPag.Format = ""
        Me.TabPag.FormatInfo = Nothing
        Me.TabPag.HeaderText = "Pago"
        Me.TabPag.MappingName = "aTabPag"
        Me.TabPag.NullText = ""
        Me.TabPag.ReadOnly = True
        Me.TabPag.Width = 45
        '
        'Tipo
        '
        Me.Tipo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.MappingName = "aTpo"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 35
        '
        'chkExhPropEfe
        '
        Me.chkExhPropEfe.AutoSize = True
        Me.chkExhPropEfe.Location = New System.Drawing.Point(6, 435)
        Me.chkExhPropEfe.Name = "chkExhPropEfe"
        Me.chkExhPropEfe.Size = New System.Drawing.Size(190, 17)
        Me.chkExhPropEfe.TabIndex = 152
        Me.chkExhPropEfe.Text = "Exhibir propina pagada en efectivo"
        Me.ToolTip1.SetToolTip(Me.chkExhPropEfe, "Redondear a entero propina incluida")
        Me.chkExhPropEfe.UseVisualStyleBackColor = True
        '
        'frmPdv_AltaPos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkPlat)
        Me.Controls.Add(Me.chkExhPlat)
        Me.Controls.Add(Me.chkHabTabPagPorPos)
        Me.Controls.Add(Me.chkLeeCta)
        Me.Controls.Add(Me.chkForNot)
        Me.Controls.Add(Me.chkAct)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaPos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Cumbre  -  Alta de Terminales POS"
        Me.cmsPos.ResumeLayout(False)
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBascula, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPanPre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTabPag.ResumeLayout(False)
        Me.cmsConLoc.ResumeLayout(False)
        Me.cmnsTabIni.ResumeLayout(False)
        Me.fraDupTv.ResumeLayout(False)
        Me.fraDupTv.PerformLayout()
        Me.cmsPlu.ResumeLayout(False)
        Me.cmsEmp.ResumeLayout(False)
        Me.fraAut.ResumeLayout(False)
        Me.fraAut.PerformLayout()
        Me.fraSec.ResumeLayout(False)
        Me.fraSec.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.fraChkBox3.ResumeLayout(False)
        Me.fraChkBox3.PerformLayout()
        Me.fraChkBox2.ResumeLayout(False)
        Me.fraChkBox2.PerformLayout()
        Me.fraChkBox.ResumeLayout(False)
        Me.fraChkBox.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
