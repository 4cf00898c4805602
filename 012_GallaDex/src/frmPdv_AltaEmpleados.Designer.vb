Partial Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaEmpleados))
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMaxCta = New System.Windows.Forms.TextBox
        Me.cmsConEmp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkCaj2 = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkCaj1 = New System.Windows.Forms.CheckBox
        Me.txtDup = New System.Windows.Forms.TextBox
        Me.PicDup = New System.Windows.Forms.PictureBox
        Me.chkDup = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMaxEfe = New System.Windows.Forms.TextBox
        Me.txtEmail = New ControlTextBoxString.clase_TextBoxString
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkTur = New System.Windows.Forms.CheckBox
        Me.txtPsw = New ControlTextBoxString.clase_TextBoxString
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkAct = New System.Windows.Forms.CheckBox
        Me.cmbAut = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtNomC = New ControlTextBoxString.clase_TextBoxString
        Me.txtNomL = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBorTodo = New System.Windows.Forms.CheckBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkRep27 = New System.Windows.Forms.CheckBox
        Me.chkRep28 = New System.Windows.Forms.CheckBox
        Me.chkRep29 = New System.Windows.Forms.CheckBox
        Me.chkRep30 = New System.Windows.Forms.CheckBox
        Me.chkRep31 = New System.Windows.Forms.CheckBox
        Me.chkRep32 = New System.Windows.Forms.CheckBox
        Me.chkRep33 = New System.Windows.Forms.CheckBox
        Me.chkRep34 = New System.Windows.Forms.CheckBox
        Me.chkRep35 = New System.Windows.Forms.CheckBox
        Me.chkRep36 = New System.Windows.Forms.CheckBox
        Me.chkRep37 = New System.Windows.Forms.CheckBox
        Me.chkRep38 = New System.Windows.Forms.CheckBox
        Me.chkRep39 = New System.Windows.Forms.CheckBox
        Me.chkRep40 = New System.Windows.Forms.CheckBox
        Me.chkRep41 = New System.Windows.Forms.CheckBox
        Me.chkRep42 = New System.Windows.Forms.CheckBox
        Me.chkRep43 = New System.Windows.Forms.CheckBox
        Me.chkRep44 = New System.Windows.Forms.CheckBox
        Me.chkRep46 = New System.Windows.Forms.CheckBox
        Me.chkRepDiaAnt = New System.Windows.Forms.CheckBox
        Me.chkEnvRes = New System.Windows.Forms.CheckBox
        Me.chkRep47 = New System.Windows.Forms.CheckBox
        Me.chkRep48 = New System.Windows.Forms.CheckBox
        Me.chkP1 = New System.Windows.Forms.CheckBox
        Me.chkP2 = New System.Windows.Forms.CheckBox
        Me.chkP3 = New System.Windows.Forms.CheckBox
        Me.chkP4 = New System.Windows.Forms.CheckBox
        Me.chkP5 = New System.Windows.Forms.CheckBox
        Me.chkP6 = New System.Windows.Forms.CheckBox
        Me.chkP7 = New System.Windows.Forms.CheckBox
        Me.chkP8 = New System.Windows.Forms.CheckBox
        Me.chkP9 = New System.Windows.Forms.CheckBox
        Me.chkP10 = New System.Windows.Forms.CheckBox
        Me.chkP20 = New System.Windows.Forms.CheckBox
        Me.chkP19 = New System.Windows.Forms.CheckBox
        Me.chkP18 = New System.Windows.Forms.CheckBox
        Me.chkP17 = New System.Windows.Forms.CheckBox
        Me.chkP16 = New System.Windows.Forms.CheckBox
        Me.chkP15 = New System.Windows.Forms.CheckBox
        Me.chkP14 = New System.Windows.Forms.CheckBox
        Me.chkP13 = New System.Windows.Forms.CheckBox
        Me.chkP12 = New System.Windows.Forms.CheckBox
        Me.chkP11 = New System.Windows.Forms.CheckBox
        Me.chkCanCtaCer = New System.Windows.Forms.CheckBox
        Me.chkRep49 = New System.Windows.Forms.CheckBox
        Me.chkRep50 = New System.Windows.Forms.CheckBox
        Me.chkModFol = New System.Windows.Forms.CheckBox
        Me.chk47Alert = New System.Windows.Forms.CheckBox
        Me.chkEsp = New System.Windows.Forms.CheckBox
        Me.btnAct = New System.Windows.Forms.Button
        Me.chkTrab = New System.Windows.Forms.CheckBox
        Me.chkCompVta = New System.Windows.Forms.CheckBox
        Me.chk49Alert = New System.Windows.Forms.CheckBox
        Me.chkRep45 = New System.Windows.Forms.CheckBox
        Me.chkRepEje = New System.Windows.Forms.CheckBox
        Me.chkNoValEfe = New System.Windows.Forms.CheckBox
        Me.chkExhCat = New System.Windows.Forms.CheckBox
        Me.chkReEnv = New System.Windows.Forms.CheckBox
        Me.chkVtaEmp = New System.Windows.Forms.CheckBox
        Me.chkVtaTot = New System.Windows.Forms.CheckBox
        Me.chkSolCms = New System.Windows.Forms.CheckBox
        Me.chkConPun = New System.Windows.Forms.CheckBox
        Me.chkNoImp = New System.Windows.Forms.CheckBox
        Me.chkGraVta = New System.Windows.Forms.CheckBox
        Me.chkActZon = New System.Windows.Forms.CheckBox
        Me.chkAutDscPlu = New System.Windows.Forms.CheckBox
        Me.chkAutCorSku = New System.Windows.Forms.CheckBox
        Me.chkAbrCaj = New System.Windows.Forms.CheckBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.chkNoTur = New System.Windows.Forms.CheckBox
        Me.chkEdoCta = New System.Windows.Forms.CheckBox
        Me.chkNoCorPlu = New System.Windows.Forms.CheckBox
        Me.chkHorTra = New System.Windows.Forms.CheckBox
        Me.chkNoExhPluAlCob = New System.Windows.Forms.CheckBox
        Me.chkCancPed = New System.Windows.Forms.CheckBox
        Me.chkPrePerNot = New System.Windows.Forms.CheckBox
        Me.chkNoSalGte = New System.Windows.Forms.CheckBox
        Me.chkAutCobCta = New System.Windows.Forms.CheckBox
        Me.chkNoEfeExa = New System.Windows.Forms.CheckBox
        Me.chkAutCanPlu = New System.Windows.Forms.CheckBox
        Me.chkSalEmp = New System.Windows.Forms.CheckBox
        Me.chkTarReqParEnt = New System.Windows.Forms.CheckBox
        Me.chkHueDigReq = New System.Windows.Forms.CheckBox
        Me.chkPluTie = New System.Windows.Forms.CheckBox
        Me.chkHabPluEsp = New System.Windows.Forms.CheckBox
        Me.chkProRep = New System.Windows.Forms.CheckBox
        Me.chkHabPrac = New System.Windows.Forms.CheckBox
        Me.chkSolArq = New System.Windows.Forms.CheckBox
        Me.chkSolPsw = New System.Windows.Forms.CheckBox
        Me.chkPunDet = New System.Windows.Forms.CheckBox
        Me.chkAbrCie = New System.Windows.Forms.CheckBox
        Me.chkCerDet = New System.Windows.Forms.CheckBox
        Me.chkRegActa = New System.Windows.Forms.CheckBox
        Me.chkAutModCre = New System.Windows.Forms.CheckBox
        Me.chkImpUnaVez = New System.Windows.Forms.CheckBox
        Me.chkVarNotEnUna = New System.Windows.Forms.CheckBox
        Me.chkNoExhCta = New System.Windows.Forms.CheckBox
        Me.chkPerAltModCli = New System.Windows.Forms.CheckBox
        Me.chkNoExhPluPag = New System.Windows.Forms.CheckBox
        Me.chkAdmMesas = New System.Windows.Forms.CheckBox
        Me.chkCancCta = New System.Windows.Forms.CheckBox
        Me.chkESEfectivo = New System.Windows.Forms.CheckBox
        Me.chkImpConsol = New System.Windows.Forms.CheckBox
        Me.chkBasMan = New System.Windows.Forms.CheckBox
        Me.chkMemo = New System.Windows.Forms.CheckBox
        Me.chkArqCaj = New System.Windows.Forms.CheckBox
        Me.chkHabNot = New System.Windows.Forms.CheckBox
        Me.chkAsigPro = New System.Windows.Forms.CheckBox
        Me.chkHabPer = New System.Windows.Forms.CheckBox
        Me.chkConRecetas = New System.Windows.Forms.CheckBox
        Me.chkHabReo = New System.Windows.Forms.CheckBox
        Me.chkAltHue = New System.Windows.Forms.CheckBox
        Me.chkHabImp = New System.Windows.Forms.CheckBox
        Me.chkFac = New System.Windows.Forms.CheckBox
        Me.chkHabVtaTel = New System.Windows.Forms.CheckBox
        Me.chkAsiNom = New System.Windows.Forms.CheckBox
        Me.chkHabCre = New System.Windows.Forms.CheckBox
        Me.chkRedImp = New System.Windows.Forms.CheckBox
        Me.chkHabCtaAbi = New System.Windows.Forms.CheckBox
        Me.chkTabPre = New System.Windows.Forms.CheckBox
        Me.chkHabLibConEmp = New System.Windows.Forms.CheckBox
        Me.chkModTip = New System.Windows.Forms.CheckBox
        Me.chkPluAgo = New System.Windows.Forms.CheckBox
        Me.chkImpTod = New System.Windows.Forms.CheckBox
        Me.chkHabSepNot = New System.Windows.Forms.CheckBox
        Me.chkResMes = New System.Windows.Forms.CheckBox
        Me.chkInvIni = New System.Windows.Forms.CheckBox
        Me.chkReserva = New System.Windows.Forms.CheckBox
        Me.chkHabCtaAut = New System.Windows.Forms.CheckBox
        Me.chkHabTrfCta = New System.Windows.Forms.CheckBox
        Me.chkAltRes = New System.Windows.Forms.CheckBox
        Me.chkHabImpDup = New System.Windows.Forms.CheckBox
        Me.chkAltSku = New System.Windows.Forms.CheckBox
        Me.chkHabCerApl = New System.Windows.Forms.CheckBox
        Me.chkAbrCajOpc = New System.Windows.Forms.CheckBox
        Me.chkHabMinApl = New System.Windows.Forms.CheckBox
        Me.chkSolTar = New System.Windows.Forms.CheckBox
        Me.chkAltPlu = New System.Windows.Forms.CheckBox
        Me.chkNoSal = New System.Windows.Forms.CheckBox
        Me.chkRep01 = New System.Windows.Forms.CheckBox
        Me.chkRep02 = New System.Windows.Forms.CheckBox
        Me.chkRep23 = New System.Windows.Forms.CheckBox
        Me.chkRep24 = New System.Windows.Forms.CheckBox
        Me.chkRep14 = New System.Windows.Forms.CheckBox
        Me.chkRep15 = New System.Windows.Forms.CheckBox
        Me.chkRep16 = New System.Windows.Forms.CheckBox
        Me.chkRep17 = New System.Windows.Forms.CheckBox
        Me.chkRep18 = New System.Windows.Forms.CheckBox
        Me.chkRep25 = New System.Windows.Forms.CheckBox
        Me.chkRep26 = New System.Windows.Forms.CheckBox
        Me.chk16Alert = New System.Windows.Forms.CheckBox
        Me.chk17Alert = New System.Windows.Forms.CheckBox
        Me.chkAudTie = New System.Windows.Forms.CheckBox
        Me.chkAudCob = New System.Windows.Forms.CheckBox
        Me.chk06Sc = New System.Windows.Forms.CheckBox
        Me.chkRep03 = New System.Windows.Forms.CheckBox
        Me.chkRep04 = New System.Windows.Forms.CheckBox
        Me.chkRep05 = New System.Windows.Forms.CheckBox
        Me.chkRep06 = New System.Windows.Forms.CheckBox
        Me.chkRep07 = New System.Windows.Forms.CheckBox
        Me.chkRep08 = New System.Windows.Forms.CheckBox
        Me.chkRep09 = New System.Windows.Forms.CheckBox
        Me.chkRep10 = New System.Windows.Forms.CheckBox
        Me.chkRep12 = New System.Windows.Forms.CheckBox
        Me.chkRep13 = New System.Windows.Forms.CheckBox
        Me.chkRep19 = New System.Windows.Forms.CheckBox
        Me.chkRep20 = New System.Windows.Forms.CheckBox
        Me.chkRep11 = New System.Windows.Forms.CheckBox
        Me.chkRep21 = New System.Windows.Forms.CheckBox
        Me.chkRep22 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.fraVecEmpPos1 = New System.Windows.Forms.GroupBox
        Me.fraVecEmpPos2 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblEmpx = New System.Windows.Forms.Label
        Me.lblPluX = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.fraChkBox = New System.Windows.Forms.Panel
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblEmpy = New System.Windows.Forms.Label
        Me.lblPluY = New System.Windows.Forms.Label
        Me.fraChkBtn2 = New System.Windows.Forms.Panel
        Me.fraChkBtn = New System.Windows.Forms.Panel
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lblEmpz = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblPluZ = New System.Windows.Forms.Label
        Me.fraRep2 = New System.Windows.Forms.Panel
        Me.fraRep = New System.Windows.Forms.Panel
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CalendarioToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.EstadisticaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.HuellaToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImportarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Cve = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Aut = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmsConEmp.SuspendLayout()
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraVecEmpPos1.SuspendLayout()
        Me.fraVecEmpPos2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.fraChkBox.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.fraChkBtn2.SuspendLayout()
        Me.fraChkBtn.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fraRep2.SuspendLayout()
        Me.fraRep.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(189, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 20)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "Mca"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Máximo de cuentas abiertas.  0 = sin control.")
        '
        'txtMaxCta
        '
        Me.txtMaxCta.ContextMenuStrip = Me.cmsConEmp
        Me.txtMaxCta.Location = New System.Drawing.Point(220, 44)
        Me.txtMaxCta.MaxLength = 3
        Me.txtMaxCta.Name = "txtMaxCta"
        Me.txtMaxCta.Size = New System.Drawing.Size(25, 20)
        Me.txtMaxCta.TabIndex = 3
        Me.txtMaxCta.Text = "999"
        Me.txtMaxCta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMaxCta, "Máximo de cuentas abiertas.  0 = sin control.")
        '
        'cmsConEmp
        '
        Me.cmsConEmp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarEmpleadosToolStripMenuItem})
        Me.cmsConEmp.Name = "cmsConEmp"
        Me.cmsConEmp.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarEmpleadosToolStripMenuItem
        '
        Me.ConsultarEmpleadosToolStripMenuItem.Name = "ConsultarEmpleadosToolStripMenuItem"
        Me.ConsultarEmpleadosToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarEmpleadosToolStripMenuItem.Text = "&Consultar empleados"
        '
        'chkCaj2
        '
        Me.chkCaj2.AutoSize = True
        Me.chkCaj2.Location = New System.Drawing.Point(348, 87)
        Me.chkCaj2.Name = "chkCaj2"
        Me.chkCaj2.Size = New System.Drawing.Size(32, 17)
        Me.chkCaj2.TabIndex = 65
        Me.chkCaj2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.chkCaj2, "Caja 2")
        Me.chkCaj2.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(246, 83)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 20)
        Me.Label20.TabIndex = 91
        Me.Label20.Text = "Caja efectivo"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label20, "Caja de efectivo asignada")
        '
        'chkCaj1
        '
        Me.chkCaj1.AutoSize = True
        Me.chkCaj1.Location = New System.Drawing.Point(319, 87)
        Me.chkCaj1.Name = "chkCaj1"
        Me.chkCaj1.Size = New System.Drawing.Size(32, 17)
        Me.chkCaj1.TabIndex = 64
        Me.chkCaj1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.chkCaj1, "caja 1")
        Me.chkCaj1.UseVisualStyleBackColor = True
        '
        'txtDup
        '
        Me.txtDup.ContextMenuStrip = Me.cmsConEmp
        Me.txtDup.Location = New System.Drawing.Point(213, 4)
        Me.txtDup.MaxLength = 4
        Me.txtDup.Name = "txtDup"
        Me.txtDup.Size = New System.Drawing.Size(32, 20)
        Me.txtDup.TabIndex = 90
        Me.txtDup.Text = "9999"
        Me.txtDup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDup, "Número de empleado. ")
        '
        'PicDup
        '
        Me.PicDup.Image = CType(resources.GetObject("PicDup.Image"), System.Drawing.Image)
        Me.PicDup.Location = New System.Drawing.Point(183, 8)
        Me.PicDup.Name = "PicDup"
        Me.PicDup.Size = New System.Drawing.Size(24, 12)
        Me.PicDup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicDup.TabIndex = 89
        Me.PicDup.TabStop = False
        Me.PicDup.Visible = False
        '
        'chkDup
        '
        Me.chkDup.AutoSize = True
        Me.chkDup.ForeColor = System.Drawing.Color.Red
        Me.chkDup.Location = New System.Drawing.Point(118, 6)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(65, 17)
        Me.chkDup.TabIndex = 87
        Me.chkDup.Text = "Duplicar"
        Me.ToolTip1.SetToolTip(Me.chkDup, "Duplicar")
        Me.chkDup.UseVisualStyleBackColor = True
        Me.chkDup.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(246, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 20)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Max efectivo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Máximo efectivo")
        '
        'txtMaxEfe
        '
        Me.txtMaxEfe.Location = New System.Drawing.Point(317, 44)
        Me.txtMaxEfe.MaxLength = 8
        Me.txtMaxEfe.Name = "txtMaxEfe"
        Me.txtMaxEfe.Size = New System.Drawing.Size(59, 20)
        Me.txtMaxEfe.TabIndex = 4
        Me.txtMaxEfe.Text = "99999.99"
        Me.txtMaxEfe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMaxEfe, "Máximo efectivo.  0 = no control")
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEmail.Location = New System.Drawing.Point(78, 84)
        Me.txtEmail.MaxLength = 80
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(167, 20)
        Me.txtEmail.TabIndex = 6
        Me.txtEmail.Text = "ventas@tienda.example"
        Me.ToolTip1.SetToolTip(Me.txtEmail, "Correo electrónico")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 20)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Correo-e"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Correo electrónico")
        '
        'chkTur
        '
        Me.chkTur.AutoSize = True
        Me.chkTur.Location = New System.Drawing.Point(257, 6)
        Me.chkTur.Name = "chkTur"
        Me.chkTur.Size = New System.Drawing.Size(54, 17)
        Me.chkTur.TabIndex = 54
        Me.chkTur.Text = "Turno"
        Me.ToolTip1.SetToolTip(Me.chkTur, "Status En turno")
        Me.chkTur.UseVisualStyleBackColor = True
        Me.chkTur.Visible = False
        '
        'txtPsw
        '
        Me.txtPsw.Location = New System.Drawing.Point(317, 64)
        Me.txtPsw.MaxLength = 8
        Me.txtPsw.Name = "txtPsw"
        Me.txtPsw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw.Size = New System.Drawing.Size(59, 20)
        Me.txtPsw.TabIndex = 5
        Me.txtPsw.Text = "99999999"
        Me.ToolTip1.SetToolTip(Me.txtPsw, "Contraseña.  Máximo 8 dígitos")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(246, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 20)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Contraseña"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAct
        '
        Me.chkAct.AutoSize = True
        Me.chkAct.Location = New System.Drawing.Point(316, 6)
        Me.chkAct.Name = "chkAct"
        Me.chkAct.Size = New System.Drawing.Size(56, 17)
        Me.chkAct.TabIndex = 0
        Me.chkAct.Text = "Status"
        Me.ToolTip1.SetToolTip(Me.chkAct, "Status Activo / Inactivo")
        Me.chkAct.UseVisualStyleBackColor = True
        Me.chkAct.Visible = False
        '
        'cmbAut
        '
        Me.cmbAut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAut.FormattingEnabled = True
        Me.cmbAut.Items.AddRange(New Object() {"0  Sólo Entradas/Salidas", "1  Cuentas generales", "2  Cuentas individuales", "3  Promotor / Repartidor", "4  Cantinero", "5  Cajero", "6  Vendedor", "7  Envío de reportes", "8  Mesero", "9  Gerente"})
        Me.cmbAut.Location = New System.Drawing.Point(78, 64)
        Me.cmbAut.Name = "cmbAut"
        Me.cmbAut.Size = New System.Drawing.Size(167, 21)
        Me.cmbAut.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbAut, "Código de autorización")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 20)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Autorización"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(4, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(74, 20)
        Me.Label27.TabIndex = 49
        Me.Label27.Text = "Apodo"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomC
        '
        Me.txtNomC.Location = New System.Drawing.Point(78, 44)
        Me.txtNomC.MaxLength = 20
        Me.txtNomC.Name = "txtNomC"
        Me.txtNomC.Size = New System.Drawing.Size(110, 20)
        Me.txtNomC.TabIndex = 2
        Me.txtNomC.Text = "PEPE"
        Me.ToolTip1.SetToolTip(Me.txtNomC, "Nombre corto")
        '
        'txtNomL
        '
        Me.txtNomL.Location = New System.Drawing.Point(78, 24)
        Me.txtNomL.MaxLength = 40
        Me.txtNomL.Name = "txtNomL"
        Me.txtNomL.Size = New System.Drawing.Size(298, 20)
        Me.txtNomL.TabIndex = 1
        Me.txtNomL.Text = "JOSE PEREZ RUIZ"
        Me.ToolTip1.SetToolTip(Me.txtNomL, "Nombre completo")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Empleado"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConEmp
        Me.txtCve.Location = New System.Drawing.Point(78, 4)
        Me.txtCve.MaxLength = 4
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(32, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "9999"
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de empleado. Clic derecho para consultar empleados.")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(4, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 20)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.imlToolBar.Images.SetKeyName(16, "Calendario.ico")
        Me.imlToolBar.Images.SetKeyName(17, "EMAIL1.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "Mail2.gif")
        Me.imlToolBar.Images.SetKeyName(19, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(20, "EMPLY.ICO")
        Me.imlToolBar.Images.SetKeyName(21, "user.ico")
        Me.imlToolBar.Images.SetKeyName(22, "HuellaDigPer.jpg")
        Me.imlToolBar.Images.SetKeyName(23, "Huella.jpg")
        Me.imlToolBar.Images.SetKeyName(24, "HuellaDigital.jpg")
        Me.imlToolBar.Images.SetKeyName(25, "Nuevo.png")
        Me.imlToolBar.Images.SetKeyName(26, "Guardar.png")
        Me.imlToolBar.Images.SetKeyName(27, "Borrar2.png")
        Me.imlToolBar.Images.SetKeyName(28, "Estadistica.png")
        Me.imlToolBar.Images.SetKeyName(29, "Calendario.png")
        Me.imlToolBar.Images.SetKeyName(30, "Calendario2.png")
        Me.imlToolBar.Images.SetKeyName(31, "HuellaDigital.png")
        Me.imlToolBar.Images.SetKeyName(32, "HuellaDigital2.png")
        '
        'chkBorTodo
        '
        Me.chkBorTodo.AutoSize = True
        Me.chkBorTodo.Location = New System.Drawing.Point(95, 645)
        Me.chkBorTodo.Name = "chkBorTodo"
        Me.chkBorTodo.Size = New System.Drawing.Size(153, 17)
        Me.chkBorTodo.TabIndex = 77
        Me.chkBorTodo.Text = "Borrar todos los empleados"
        Me.ToolTip1.SetToolTip(Me.chkBorTodo, "Habilitar ingresar plu agotado")
        Me.chkBorTodo.UseVisualStyleBackColor = True
        Me.chkBorTodo.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(677, 507)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 109
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'chkRep27
        '
        Me.chkRep27.AutoSize = True
        Me.chkRep27.Location = New System.Drawing.Point(9, 6)
        Me.chkRep27.Name = "chkRep27"
        Me.chkRep27.Size = New System.Drawing.Size(96, 17)
        Me.chkRep27.TabIndex = 78
        Me.chkRep27.Text = "27  Ventas día"
        Me.ToolTip1.SetToolTip(Me.chkRep27, "27  Ventas del día")
        Me.chkRep27.UseVisualStyleBackColor = True
        '
        'chkRep28
        '
        Me.chkRep28.AutoSize = True
        Me.chkRep28.Location = New System.Drawing.Point(9, 71)
        Me.chkRep28.Name = "chkRep28"
        Me.chkRep28.Size = New System.Drawing.Size(134, 17)
        Me.chkRep28.TabIndex = 79
        Me.chkRep28.Text = "28  Auditoría de pagos"
        Me.ToolTip1.SetToolTip(Me.chkRep28, "28  Auditoría de pagos")
        Me.chkRep28.UseVisualStyleBackColor = True
        '
        'chkRep29
        '
        Me.chkRep29.AutoSize = True
        Me.chkRep29.Location = New System.Drawing.Point(9, 87)
        Me.chkRep29.Name = "chkRep29"
        Me.chkRep29.Size = New System.Drawing.Size(193, 17)
        Me.chkRep29.TabIndex = 80
        Me.chkRep29.Text = "29  Auditoría impresión cuentas > 1"
        Me.ToolTip1.SetToolTip(Me.chkRep29, "29  Auditoría impresión cuentas > 1")
        Me.chkRep29.UseVisualStyleBackColor = True
        '
        'chkRep30
        '
        Me.chkRep30.AutoSize = True
        Me.chkRep30.Location = New System.Drawing.Point(9, 103)
        Me.chkRep30.Name = "chkRep30"
        Me.chkRep30.Size = New System.Drawing.Size(147, 17)
        Me.chkRep30.TabIndex = 81
        Me.chkRep30.Text = "30  Estadística de ventas"
        Me.ToolTip1.SetToolTip(Me.chkRep30, "30  Estadística de ventas")
        Me.chkRep30.UseVisualStyleBackColor = True
        '
        'chkRep31
        '
        Me.chkRep31.AutoSize = True
        Me.chkRep31.Location = New System.Drawing.Point(9, 168)
        Me.chkRep31.Name = "chkRep31"
        Me.chkRep31.Size = New System.Drawing.Size(121, 17)
        Me.chkRep31.TabIndex = 82
        Me.chkRep31.Text = "31  Plus transferidos"
        Me.ToolTip1.SetToolTip(Me.chkRep31, "31  Plus transferidos")
        Me.chkRep31.UseVisualStyleBackColor = True
        '
        'chkRep32
        '
        Me.chkRep32.AutoSize = True
        Me.chkRep32.Location = New System.Drawing.Point(9, 183)
        Me.chkRep32.Name = "chkRep32"
        Me.chkRep32.Size = New System.Drawing.Size(155, 17)
        Me.chkRep32.TabIndex = 83
        Me.chkRep32.Text = "32  Existencias Upc / Skus"
        Me.ToolTip1.SetToolTip(Me.chkRep32, "32  Existencias")
        Me.chkRep32.UseVisualStyleBackColor = True
        '
        'chkRep33
        '
        Me.chkRep33.AutoSize = True
        Me.chkRep33.Location = New System.Drawing.Point(9, 199)
        Me.chkRep33.Name = "chkRep33"
        Me.chkRep33.Size = New System.Drawing.Size(139, 17)
        Me.chkRep33.TabIndex = 84
        Me.chkRep33.Text = "33  Cobrado por cajeros"
        Me.ToolTip1.SetToolTip(Me.chkRep33, "33  Cobrado por cajeros")
        Me.chkRep33.UseVisualStyleBackColor = True
        '
        'chkRep34
        '
        Me.chkRep34.AutoSize = True
        Me.chkRep34.Location = New System.Drawing.Point(9, 215)
        Me.chkRep34.Name = "chkRep34"
        Me.chkRep34.Size = New System.Drawing.Size(140, 17)
        Me.chkRep34.TabIndex = 85
        Me.chkRep34.Text = "34  Catálogo empleados"
        Me.ToolTip1.SetToolTip(Me.chkRep34, "34  Catálogo de empleados")
        Me.chkRep34.UseVisualStyleBackColor = True
        '
        'chkRep35
        '
        Me.chkRep35.AutoSize = True
        Me.chkRep35.Location = New System.Drawing.Point(9, 248)
        Me.chkRep35.Name = "chkRep35"
        Me.chkRep35.Size = New System.Drawing.Size(157, 17)
        Me.chkRep35.TabIndex = 86
        Me.chkRep35.Text = "35  Motivos de cancelación"
        Me.ToolTip1.SetToolTip(Me.chkRep35, "35  Motivos de cancelación")
        Me.chkRep35.UseVisualStyleBackColor = True
        '
        'chkRep36
        '
        Me.chkRep36.AutoSize = True
        Me.chkRep36.Location = New System.Drawing.Point(9, 263)
        Me.chkRep36.Name = "chkRep36"
        Me.chkRep36.Size = New System.Drawing.Size(135, 17)
        Me.chkRep36.TabIndex = 87
        Me.chkRep36.Text = "36  Rotación de mesas"
        Me.ToolTip1.SetToolTip(Me.chkRep36, "36  Rotación de mesas")
        Me.chkRep36.UseVisualStyleBackColor = True
        '
        'chkRep37
        '
        Me.chkRep37.AutoSize = True
        Me.chkRep37.Location = New System.Drawing.Point(9, 295)
        Me.chkRep37.Name = "chkRep37"
        Me.chkRep37.Size = New System.Drawing.Size(131, 17)
        Me.chkRep37.TabIndex = 88
        Me.chkRep37.Text = "37  Notas modificadas"
        Me.ToolTip1.SetToolTip(Me.chkRep37, "37  Notas modificadas")
        Me.chkRep37.UseVisualStyleBackColor = True
        '
        'chkRep38
        '
        Me.chkRep38.AutoSize = True
        Me.chkRep38.Location = New System.Drawing.Point(9, 279)
        Me.chkRep38.Name = "chkRep38"
        Me.chkRep38.Size = New System.Drawing.Size(160, 17)
        Me.chkRep38.TabIndex = 89
        Me.chkRep38.Text = "38  Plus separados en notas"
        Me.ToolTip1.SetToolTip(Me.chkRep38, "38  Plus separados en notas")
        Me.chkRep38.UseVisualStyleBackColor = True
        '
        'chkRep39
        '
        Me.chkRep39.AutoSize = True
        Me.chkRep39.Location = New System.Drawing.Point(9, 311)
        Me.chkRep39.Name = "chkRep39"
        Me.chkRep39.Size = New System.Drawing.Size(188, 17)
        Me.chkRep39.TabIndex = 90
        Me.chkRep39.Text = "39  Consultar saldo de certificados"
        Me.ToolTip1.SetToolTip(Me.chkRep39, "39  Consultar saldo de certificados")
        Me.chkRep39.UseVisualStyleBackColor = True
        '
        'chkRep40
        '
        Me.chkRep40.AutoSize = True
        Me.chkRep40.Location = New System.Drawing.Point(9, 327)
        Me.chkRep40.Name = "chkRep40"
        Me.chkRep40.Size = New System.Drawing.Size(166, 17)
        Me.chkRep40.TabIndex = 91
        Me.chkRep40.Text = "40  Consultar saldo de puntos"
        Me.ToolTip1.SetToolTip(Me.chkRep40, "40  Consultar saldo de puntos")
        Me.chkRep40.UseVisualStyleBackColor = True
        '
        'chkRep41
        '
        Me.chkRep41.AutoSize = True
        Me.chkRep41.Location = New System.Drawing.Point(9, 359)
        Me.chkRep41.Name = "chkRep41"
        Me.chkRep41.Size = New System.Drawing.Size(125, 17)
        Me.chkRep41.TabIndex = 92
        Me.chkRep41.Text = "41  Arqueo de cajero"
        Me.ToolTip1.SetToolTip(Me.chkRep41, "41  Arqueo de cajero")
        Me.chkRep41.UseVisualStyleBackColor = True
        '
        'chkRep42
        '
        Me.chkRep42.AutoSize = True
        Me.chkRep42.Location = New System.Drawing.Point(9, 375)
        Me.chkRep42.Name = "chkRep42"
        Me.chkRep42.Size = New System.Drawing.Size(179, 17)
        Me.chkRep42.TabIndex = 93
        Me.chkRep42.Text = "42  Auditoría de báscula manual"
        Me.ToolTip1.SetToolTip(Me.chkRep42, "42  Auditoría de báscula manual")
        Me.chkRep42.UseVisualStyleBackColor = True
        '
        'chkRep43
        '
        Me.chkRep43.AutoSize = True
        Me.chkRep43.Location = New System.Drawing.Point(9, 392)
        Me.chkRep43.Name = "chkRep43"
        Me.chkRep43.Size = New System.Drawing.Size(145, 17)
        Me.chkRep43.TabIndex = 94
        Me.chkRep43.Text = "43  Cuentas por promotor"
        Me.ToolTip1.SetToolTip(Me.chkRep43, "43  Cuentas por promotor")
        Me.chkRep43.UseVisualStyleBackColor = True
        '
        'chkRep44
        '
        Me.chkRep44.AutoSize = True
        Me.chkRep44.Location = New System.Drawing.Point(9, 408)
        Me.chkRep44.Name = "chkRep44"
        Me.chkRep44.Size = New System.Drawing.Size(97, 17)
        Me.chkRep44.TabIndex = 95
        Me.chkRep44.Text = "44  Promotores"
        Me.ToolTip1.SetToolTip(Me.chkRep44, "44  Promotores")
        Me.chkRep44.UseVisualStyleBackColor = True
        '
        'chkRep46
        '
        Me.chkRep46.AutoSize = True
        Me.chkRep46.Location = New System.Drawing.Point(9, 441)
        Me.chkRep46.Name = "chkRep46"
        Me.chkRep46.Size = New System.Drawing.Size(104, 17)
        Me.chkRep46.TabIndex = 97
        Me.chkRep46.Text = "46  Repartidores"
        Me.ToolTip1.SetToolTip(Me.chkRep46, "46  Repartidores")
        Me.chkRep46.UseVisualStyleBackColor = True
        '
        'chkRepDiaAnt
        '
        Me.chkRepDiaAnt.AutoSize = True
        Me.chkRepDiaAnt.Location = New System.Drawing.Point(9, 135)
        Me.chkRepDiaAnt.Name = "chkRepDiaAnt"
        Me.chkRepDiaAnt.Size = New System.Drawing.Size(178, 17)
        Me.chkRepDiaAnt.TabIndex = 110
        Me.chkRepDiaAnt.Text = "Reportes Pos de días anteriores"
        Me.ToolTip1.SetToolTip(Me.chkRepDiaAnt, "Reportes Pos de días anteriores")
        Me.chkRepDiaAnt.UseVisualStyleBackColor = True
        '
        'chkEnvRes
        '
        Me.chkEnvRes.AutoSize = True
        Me.chkEnvRes.ForeColor = System.Drawing.Color.Red
        Me.chkEnvRes.Location = New System.Drawing.Point(9, 164)
        Me.chkEnvRes.Name = "chkEnvRes"
        Me.chkEnvRes.Size = New System.Drawing.Size(229, 17)
        Me.chkEnvRes.TabIndex = 111
        Me.chkEnvRes.Text = "Enviar respaldo de venta BKaaaammdd.zip"
        Me.ToolTip1.SetToolTip(Me.chkEnvRes, "Enviar respaldo de venta BKaaaammdd.zip")
        Me.chkEnvRes.UseVisualStyleBackColor = True
        '
        'chkRep47
        '
        Me.chkRep47.AutoSize = True
        Me.chkRep47.Location = New System.Drawing.Point(9, 457)
        Me.chkRep47.Name = "chkRep47"
        Me.chkRep47.Size = New System.Drawing.Size(106, 17)
        Me.chkRep47.TabIndex = 112
        Me.chkRep47.Text = "47  Correcciones"
        Me.ToolTip1.SetToolTip(Me.chkRep47, "47  Correcciones")
        Me.chkRep47.UseVisualStyleBackColor = True
        '
        'chkRep48
        '
        Me.chkRep48.AutoSize = True
        Me.chkRep48.Location = New System.Drawing.Point(9, 490)
        Me.chkRep48.Name = "chkRep48"
        Me.chkRep48.Size = New System.Drawing.Size(176, 17)
        Me.chkRep48.TabIndex = 113
        Me.chkRep48.Text = "48  Impresoras re-direccionadas"
        Me.ToolTip1.SetToolTip(Me.chkRep48, "48  Impresoras re-direccionadas")
        Me.chkRep48.UseVisualStyleBackColor = True
        '
        'chkP1
        '
        Me.chkP1.AutoSize = True
        Me.chkP1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP1.Location = New System.Drawing.Point(6, 17)
        Me.chkP1.Name = "chkP1"
        Me.chkP1.Size = New System.Drawing.Size(17, 31)
        Me.chkP1.TabIndex = 112
        Me.chkP1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.chkP1, "Pos no autorizada")
        Me.chkP1.UseVisualStyleBackColor = True
        '
        'chkP2
        '
        Me.chkP2.AutoSize = True
        Me.chkP2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP2.Location = New System.Drawing.Point(22, 17)
        Me.chkP2.Name = "chkP2"
        Me.chkP2.Size = New System.Drawing.Size(17, 31)
        Me.chkP2.TabIndex = 114
        Me.chkP2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.chkP2, "Pos no autorizada")
        Me.chkP2.UseVisualStyleBackColor = True
        '
        'chkP3
        '
        Me.chkP3.AutoSize = True
        Me.chkP3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP3.Location = New System.Drawing.Point(38, 17)
        Me.chkP3.Name = "chkP3"
        Me.chkP3.Size = New System.Drawing.Size(17, 31)
        Me.chkP3.TabIndex = 115
        Me.chkP3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.chkP3, "Pos no autorizada")
        Me.chkP3.UseVisualStyleBackColor = True
        '
        'chkP4
        '
        Me.chkP4.AutoSize = True
        Me.chkP4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP4.Location = New System.Drawing.Point(54, 17)
        Me.chkP4.Name = "chkP4"
        Me.chkP4.Size = New System.Drawing.Size(17, 31)
        Me.chkP4.TabIndex = 116
        Me.chkP4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.chkP4, "Pos no autorizada")
        Me.chkP4.UseVisualStyleBackColor = True
        '
        'chkP5
        '
        Me.chkP5.AutoSize = True
        Me.chkP5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP5.Location = New System.Drawing.Point(71, 17)
        Me.chkP5.Name = "chkP5"
        Me.chkP5.Size = New System.Drawing.Size(17, 31)
        Me.chkP5.TabIndex = 117
        Me.chkP5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.chkP5, "Pos no autorizada")
        Me.chkP5.UseVisualStyleBackColor = True
        '
        'chkP6
        '
        Me.chkP6.AutoSize = True
        Me.chkP6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP6.Location = New System.Drawing.Point(88, 17)
        Me.chkP6.Name = "chkP6"
        Me.chkP6.Size = New System.Drawing.Size(17, 31)
        Me.chkP6.TabIndex = 118
        Me.chkP6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.chkP6, "Pos no autorizada")
        Me.chkP6.UseVisualStyleBackColor = True
        '
        'chkP7
        '
        Me.chkP7.AutoSize = True
        Me.chkP7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP7.Location = New System.Drawing.Point(105, 17)
        Me.chkP7.Name = "chkP7"
        Me.chkP7.Size = New System.Drawing.Size(17, 31)
        Me.chkP7.TabIndex = 119
        Me.chkP7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.chkP7, "Pos no autorizada")
        Me.chkP7.UseVisualStyleBackColor = True
        '
        'chkP8
        '
        Me.chkP8.AutoSize = True
        Me.chkP8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP8.Location = New System.Drawing.Point(122, 17)
        Me.chkP8.Name = "chkP8"
        Me.chkP8.Size = New System.Drawing.Size(17, 31)
        Me.chkP8.TabIndex = 120
        Me.chkP8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.chkP8, "Pos no autorizada")
        Me.chkP8.UseVisualStyleBackColor = True
        '
        'chkP9
        '
        Me.chkP9.AutoSize = True
        Me.chkP9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP9.Location = New System.Drawing.Point(139, 17)
        Me.chkP9.Name = "chkP9"
        Me.chkP9.Size = New System.Drawing.Size(17, 31)
        Me.chkP9.TabIndex = 121
        Me.chkP9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.chkP9, "Pos no autorizada")
        Me.chkP9.UseVisualStyleBackColor = True
        '
        'chkP10
        '
        Me.chkP10.AutoSize = True
        Me.chkP10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP10.Location = New System.Drawing.Point(153, 17)
        Me.chkP10.Name = "chkP10"
        Me.chkP10.Size = New System.Drawing.Size(23, 31)
        Me.chkP10.TabIndex = 122
        Me.chkP10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.chkP10, "Pos no autorizada")
        Me.chkP10.UseVisualStyleBackColor = True
        '
        'chkP20
        '
        Me.chkP20.AutoSize = True
        Me.chkP20.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP20.Location = New System.Drawing.Point(154, 17)
        Me.chkP20.Name = "chkP20"
        Me.chkP20.Size = New System.Drawing.Size(23, 31)
        Me.chkP20.TabIndex = 122
        Me.chkP20.Text = "20"
        Me.ToolTip1.SetToolTip(Me.chkP20, "Pos no autorizada")
        Me.chkP20.UseVisualStyleBackColor = True
        '
        'chkP19
        '
        Me.chkP19.AutoSize = True
        Me.chkP19.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP19.Location = New System.Drawing.Point(137, 17)
        Me.chkP19.Name = "chkP19"
        Me.chkP19.Size = New System.Drawing.Size(23, 31)
        Me.chkP19.TabIndex = 121
        Me.chkP19.Text = "19"
        Me.ToolTip1.SetToolTip(Me.chkP19, "Pos no autorizada")
        Me.chkP19.UseVisualStyleBackColor = True
        '
        'chkP18
        '
        Me.chkP18.AutoSize = True
        Me.chkP18.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP18.Location = New System.Drawing.Point(120, 17)
        Me.chkP18.Name = "chkP18"
        Me.chkP18.Size = New System.Drawing.Size(23, 31)
        Me.chkP18.TabIndex = 120
        Me.chkP18.Text = "18"
        Me.ToolTip1.SetToolTip(Me.chkP18, "Pos no autorizada")
        Me.chkP18.UseVisualStyleBackColor = True
        '
        'chkP17
        '
        Me.chkP17.AutoSize = True
        Me.chkP17.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP17.Location = New System.Drawing.Point(103, 17)
        Me.chkP17.Name = "chkP17"
        Me.chkP17.Size = New System.Drawing.Size(23, 31)
        Me.chkP17.TabIndex = 119
        Me.chkP17.Text = "17"
        Me.ToolTip1.SetToolTip(Me.chkP17, "Pos no autorizada")
        Me.chkP17.UseVisualStyleBackColor = True
        '
        'chkP16
        '
        Me.chkP16.AutoSize = True
        Me.chkP16.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP16.Location = New System.Drawing.Point(86, 17)
        Me.chkP16.Name = "chkP16"
        Me.chkP16.Size = New System.Drawing.Size(23, 31)
        Me.chkP16.TabIndex = 118
        Me.chkP16.Text = "16"
        Me.ToolTip1.SetToolTip(Me.chkP16, "Pos no autorizada")
        Me.chkP16.UseVisualStyleBackColor = True
        '
        'chkP15
        '
        Me.chkP15.AutoSize = True
        Me.chkP15.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP15.Location = New System.Drawing.Point(69, 17)
        Me.chkP15.Name = "chkP15"
        Me.chkP15.Size = New System.Drawing.Size(23, 31)
        Me.chkP15.TabIndex = 117
        Me.chkP15.Text = "15"
        Me.ToolTip1.SetToolTip(Me.chkP15, "Pos no autorizada")
        Me.chkP15.UseVisualStyleBackColor = True
        '
        'chkP14
        '
        Me.chkP14.AutoSize = True
        Me.chkP14.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP14.Location = New System.Drawing.Point(52, 17)
        Me.chkP14.Name = "chkP14"
        Me.chkP14.Size = New System.Drawing.Size(23, 31)
        Me.chkP14.TabIndex = 116
        Me.chkP14.Text = "14"
        Me.ToolTip1.SetToolTip(Me.chkP14, "Pos no autorizada")
        Me.chkP14.UseVisualStyleBackColor = True
        '
        'chkP13
        '
        Me.chkP13.AutoSize = True
        Me.chkP13.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP13.Location = New System.Drawing.Point(35, 17)
        Me.chkP13.Name = "chkP13"
        Me.chkP13.Size = New System.Drawing.Size(23, 31)
        Me.chkP13.TabIndex = 115
        Me.chkP13.Text = "13"
        Me.ToolTip1.SetToolTip(Me.chkP13, "Pos no autorizada")
        Me.chkP13.UseVisualStyleBackColor = True
        '
        'chkP12
        '
        Me.chkP12.AutoSize = True
        Me.chkP12.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP12.Location = New System.Drawing.Point(18, 17)
        Me.chkP12.Name = "chkP12"
        Me.chkP12.Size = New System.Drawing.Size(23, 31)
        Me.chkP12.TabIndex = 114
        Me.chkP12.Text = "12"
        Me.ToolTip1.SetToolTip(Me.chkP12, "Pos no autorizada")
        Me.chkP12.UseVisualStyleBackColor = True
        '
        'chkP11
        '
        Me.chkP11.AutoSize = True
        Me.chkP11.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkP11.Location = New System.Drawing.Point(0, 17)
        Me.chkP11.Name = "chkP11"
        Me.chkP11.Size = New System.Drawing.Size(23, 31)
        Me.chkP11.TabIndex = 112
        Me.chkP11.Text = "11"
        Me.ToolTip1.SetToolTip(Me.chkP11, "Pos no autorizada")
        Me.chkP11.UseVisualStyleBackColor = True
        '
        'chkCanCtaCer
        '
        Me.chkCanCtaCer.AutoSize = True
        Me.chkCanCtaCer.ForeColor = System.Drawing.Color.Red
        Me.chkCanCtaCer.Location = New System.Drawing.Point(9, 132)
        Me.chkCanCtaCer.Name = "chkCanCtaCer"
        Me.chkCanCtaCer.Size = New System.Drawing.Size(95, 17)
        Me.chkCanCtaCer.TabIndex = 114
        Me.chkCanCtaCer.Text = "Cancelar folios"
        Me.ToolTip1.SetToolTip(Me.chkCanCtaCer, "Cancelar folios")
        Me.chkCanCtaCer.UseVisualStyleBackColor = True
        '
        'chkRep49
        '
        Me.chkRep49.AutoSize = True
        Me.chkRep49.Location = New System.Drawing.Point(9, 6)
        Me.chkRep49.Name = "chkRep49"
        Me.chkRep49.Size = New System.Drawing.Size(129, 17)
        Me.chkRep49.TabIndex = 115
        Me.chkRep49.Text = "49  Folios cancelados"
        Me.ToolTip1.SetToolTip(Me.chkRep49, "49  Folios cancelados")
        Me.chkRep49.UseVisualStyleBackColor = True
        '
        'chkRep50
        '
        Me.chkRep50.AutoSize = True
        Me.chkRep50.Location = New System.Drawing.Point(9, 39)
        Me.chkRep50.Name = "chkRep50"
        Me.chkRep50.Size = New System.Drawing.Size(130, 17)
        Me.chkRep50.TabIndex = 116
        Me.chkRep50.Text = "50  Folios modificados"
        Me.ToolTip1.SetToolTip(Me.chkRep50, "50  Folios modificados")
        Me.chkRep50.UseVisualStyleBackColor = True
        '
        'chkModFol
        '
        Me.chkModFol.AutoSize = True
        Me.chkModFol.ForeColor = System.Drawing.Color.Red
        Me.chkModFol.Location = New System.Drawing.Point(9, 148)
        Me.chkModFol.Name = "chkModFol"
        Me.chkModFol.Size = New System.Drawing.Size(96, 17)
        Me.chkModFol.TabIndex = 115
        Me.chkModFol.Text = "Modificar folios"
        Me.ToolTip1.SetToolTip(Me.chkModFol, "Modificar folios")
        Me.chkModFol.UseVisualStyleBackColor = True
        '
        'chk47Alert
        '
        Me.chk47Alert.AutoSize = True
        Me.chk47Alert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk47Alert.ForeColor = System.Drawing.Color.Red
        Me.chk47Alert.Location = New System.Drawing.Point(9, 474)
        Me.chk47Alert.Name = "chk47Alert"
        Me.chk47Alert.Size = New System.Drawing.Size(213, 17)
        Me.chk47Alert.TabIndex = 117
        Me.chk47Alert.Text = "     Alerta. Enviar por correo correciones"
        Me.ToolTip1.SetToolTip(Me.chk47Alert, "     Alerta. Enviar por correo cancelaciones")
        Me.chk47Alert.UseVisualStyleBackColor = True
        '
        'chkEsp
        '
        Me.chkEsp.AutoSize = True
        Me.chkEsp.ForeColor = System.Drawing.Color.Red
        Me.chkEsp.Location = New System.Drawing.Point(9, 166)
        Me.chkEsp.Name = "chkEsp"
        Me.chkEsp.Size = New System.Drawing.Size(66, 17)
        Me.chkEsp.TabIndex = 116
        Me.chkEsp.Text = "Especial"
        Me.ToolTip1.SetToolTip(Me.chkEsp, "Especial")
        Me.chkEsp.UseVisualStyleBackColor = True
        '
        'btnAct
        '
        Me.btnAct.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnAct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAct.ForeColor = System.Drawing.SystemColors.Window
        Me.btnAct.Location = New System.Drawing.Point(418, 507)
        Me.btnAct.Name = "btnAct"
        Me.btnAct.Size = New System.Drawing.Size(89, 45)
        Me.btnAct.TabIndex = 75
        Me.btnAct.Text = "Activar Todo"
        Me.ToolTip1.SetToolTip(Me.btnAct, "Activar todas las opciones recomendadas")
        Me.btnAct.UseVisualStyleBackColor = False
        '
        'chkTrab
        '
        Me.chkTrab.AutoSize = True
        Me.chkTrab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrab.ForeColor = System.Drawing.Color.Black
        Me.chkTrab.Location = New System.Drawing.Point(9, 232)
        Me.chkTrab.Name = "chkTrab"
        Me.chkTrab.Size = New System.Drawing.Size(190, 17)
        Me.chkTrab.TabIndex = 93
        Me.chkTrab.Text = "     Tiempo trabajado por empleado"
        Me.ToolTip1.SetToolTip(Me.chkTrab, "Tiempo trabajado por empleado")
        Me.chkTrab.UseVisualStyleBackColor = True
        '
        'chkCompVta
        '
        Me.chkCompVta.AutoSize = True
        Me.chkCompVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompVta.Location = New System.Drawing.Point(9, 120)
        Me.chkCompVta.Name = "chkCompVta"
        Me.chkCompVta.Size = New System.Drawing.Size(156, 17)
        Me.chkCompVta.TabIndex = 94
        Me.chkCompVta.Text = "      Comparartivo de ventas"
        Me.ToolTip1.SetToolTip(Me.chkCompVta, "30  Comparartivo de ventas")
        Me.chkCompVta.UseVisualStyleBackColor = True
        '
        'chk49Alert
        '
        Me.chk49Alert.AutoSize = True
        Me.chk49Alert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk49Alert.ForeColor = System.Drawing.Color.Red
        Me.chk49Alert.Location = New System.Drawing.Point(9, 23)
        Me.chk49Alert.Name = "chk49Alert"
        Me.chk49Alert.Size = New System.Drawing.Size(240, 17)
        Me.chk49Alert.TabIndex = 116
        Me.chk49Alert.Text = "     Alerta. Enviar por correo folios cancelados"
        Me.ToolTip1.SetToolTip(Me.chk49Alert, "     Alerta. Enviar por correo folios cancelados")
        Me.chk49Alert.UseVisualStyleBackColor = True
        '
        'chkRep45
        '
        Me.chkRep45.AutoSize = True
        Me.chkRep45.Location = New System.Drawing.Point(9, 424)
        Me.chkRep45.Name = "chkRep45"
        Me.chkRep45.Size = New System.Drawing.Size(148, 17)
        Me.chkRep45.TabIndex = 115
        Me.chkRep45.Text = "45  Cuentas por repartidor"
        Me.ToolTip1.SetToolTip(Me.chkRep45, "45  Cuentas por repartidor")
        Me.chkRep45.UseVisualStyleBackColor = True
        '
        'chkRepEje
        '
        Me.chkRepEje.AutoSize = True
        Me.chkRepEje.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRepEje.Location = New System.Drawing.Point(9, 136)
        Me.chkRepEje.Name = "chkRepEje"
        Me.chkRepEje.Size = New System.Drawing.Size(178, 17)
        Me.chkRepEje.TabIndex = 95
        Me.chkRepEje.Text = "      Reporte ejecutivo de ventas"
        Me.ToolTip1.SetToolTip(Me.chkRepEje, "30  Reporte ejecutivo de ventas")
        Me.chkRepEje.UseVisualStyleBackColor = True
        '
        'chkNoValEfe
        '
        Me.chkNoValEfe.AutoSize = True
        Me.chkNoValEfe.Location = New System.Drawing.Point(9, 70)
        Me.chkNoValEfe.Name = "chkNoValEfe"
        Me.chkNoValEfe.Size = New System.Drawing.Size(243, 17)
        Me.chkNoValEfe.TabIndex = 6
        Me.chkNoValEfe.Text = "No validar si hay suficiente efectivo en salidas"
        Me.ToolTip1.SetToolTip(Me.chkNoValEfe, "No validar si hay suficiente efectivo en salidas")
        Me.chkNoValEfe.UseVisualStyleBackColor = True
        '
        'chkExhCat
        '
        Me.chkExhCat.AutoSize = True
        Me.chkExhCat.Location = New System.Drawing.Point(9, 86)
        Me.chkExhCat.Name = "chkExhCat"
        Me.chkExhCat.Size = New System.Drawing.Size(292, 17)
        Me.chkExhCat.TabIndex = 7
        Me.chkExhCat.Text = "Exhibir empleados en lugar de número en transferencias."
        Me.ToolTip1.SetToolTip(Me.chkExhCat, "Exhibir empleados en lugar de ingresar número en transferencias.")
        Me.chkExhCat.UseVisualStyleBackColor = True
        '
        'chkReEnv
        '
        Me.chkReEnv.AutoSize = True
        Me.chkReEnv.Location = New System.Drawing.Point(9, 100)
        Me.chkReEnv.Name = "chkReEnv"
        Me.chkReEnv.Size = New System.Drawing.Size(172, 17)
        Me.chkReEnv.TabIndex = 8
        Me.chkReEnv.Text = "Habilitar re envio de comandas"
        Me.ToolTip1.SetToolTip(Me.chkReEnv, "Habilitar re envio de comandas")
        Me.chkReEnv.UseVisualStyleBackColor = True
        '
        'chkVtaEmp
        '
        Me.chkVtaEmp.AutoSize = True
        Me.chkVtaEmp.Location = New System.Drawing.Point(9, 39)
        Me.chkVtaEmp.Name = "chkVtaEmp"
        Me.chkVtaEmp.Size = New System.Drawing.Size(144, 17)
        Me.chkVtaEmp.TabIndex = 98
        Me.chkVtaEmp.Text = "      Ventas por empleado"
        Me.ToolTip1.SetToolTip(Me.chkVtaEmp, "27  Ventas por empleado")
        Me.chkVtaEmp.UseVisualStyleBackColor = True
        Me.chkVtaEmp.Visible = False
        '
        'chkVtaTot
        '
        Me.chkVtaTot.AutoSize = True
        Me.chkVtaTot.Location = New System.Drawing.Point(9, 22)
        Me.chkVtaTot.Name = "chkVtaTot"
        Me.chkVtaTot.Size = New System.Drawing.Size(111, 17)
        Me.chkVtaTot.TabIndex = 99
        Me.chkVtaTot.Text = "      Ventas totales"
        Me.ToolTip1.SetToolTip(Me.chkVtaTot, "27  Ventas totales")
        Me.chkVtaTot.UseVisualStyleBackColor = True
        Me.chkVtaTot.Visible = False
        '
        'chkSolCms
        '
        Me.chkSolCms.AutoSize = True
        Me.chkSolCms.Location = New System.Drawing.Point(9, 55)
        Me.chkSolCms.Name = "chkSolCms"
        Me.chkSolCms.Size = New System.Drawing.Size(120, 17)
        Me.chkSolCms.TabIndex = 100
        Me.chkSolCms.Text = "      Solo comisiones"
        Me.ToolTip1.SetToolTip(Me.chkSolCms, "27  Solo comisiones")
        Me.chkSolCms.UseVisualStyleBackColor = True
        Me.chkSolCms.Visible = False
        '
        'chkConPun
        '
        Me.chkConPun.AutoSize = True
        Me.chkConPun.Location = New System.Drawing.Point(9, 343)
        Me.chkConPun.Name = "chkConPun"
        Me.chkConPun.Size = New System.Drawing.Size(219, 17)
        Me.chkConPun.TabIndex = 126
        Me.chkConPun.Text = "      Consultar catálogo de tarjetas puntos"
        Me.ToolTip1.SetToolTip(Me.chkConPun, "Consultar catálogo de tarjetas de puntos")
        Me.chkConPun.UseVisualStyleBackColor = True
        Me.chkConPun.Visible = False
        '
        'chkNoImp
        '
        Me.chkNoImp.AutoSize = True
        Me.chkNoImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoImp.ForeColor = System.Drawing.Color.Black
        Me.chkNoImp.Location = New System.Drawing.Point(9, 498)
        Me.chkNoImp.Name = "chkNoImp"
        Me.chkNoImp.Size = New System.Drawing.Size(200, 17)
        Me.chkNoImp.TabIndex = 127
        Me.chkNoImp.Text = "No imprimir comanda de cancelación"
        Me.ToolTip1.SetToolTip(Me.chkNoImp, "No imprimir comanda de cancelación")
        Me.chkNoImp.UseVisualStyleBackColor = True
        '
        'chkGraVta
        '
        Me.chkGraVta.AutoSize = True
        Me.chkGraVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGraVta.Location = New System.Drawing.Point(9, 152)
        Me.chkGraVta.Name = "chkGraVta"
        Me.chkGraVta.Size = New System.Drawing.Size(133, 17)
        Me.chkGraVta.TabIndex = 128
        Me.chkGraVta.Text = "      Gráficas de ventas"
        Me.ToolTip1.SetToolTip(Me.chkGraVta, "30  Gráficas de ventas")
        Me.chkGraVta.UseVisualStyleBackColor = True
        '
        'chkActZon
        '
        Me.chkActZon.AutoSize = True
        Me.chkActZon.Location = New System.Drawing.Point(9, 54)
        Me.chkActZon.Name = "chkActZon"
        Me.chkActZon.Size = New System.Drawing.Size(174, 17)
        Me.chkActZon.TabIndex = 120
        Me.chkActZon.Text = "Activar zonas en reservaciones"
        Me.ToolTip1.SetToolTip(Me.chkActZon, "Activar zonas en reservaciones")
        Me.chkActZon.UseVisualStyleBackColor = True
        '
        'chkAutDscPlu
        '
        Me.chkAutDscPlu.AutoSize = True
        Me.chkAutDscPlu.Location = New System.Drawing.Point(9, 38)
        Me.chkAutDscPlu.Name = "chkAutDscPlu"
        Me.chkAutDscPlu.Size = New System.Drawing.Size(194, 17)
        Me.chkAutDscPlu.TabIndex = 123
        Me.chkAutDscPlu.Text = "Autoriza aplicar descuentos por plu."
        Me.ToolTip1.SetToolTip(Me.chkAutDscPlu, "Autoriza aplicar descuentos por plu.")
        Me.chkAutDscPlu.UseVisualStyleBackColor = True
        '
        'chkAutCorSku
        '
        Me.chkAutCorSku.AutoSize = True
        Me.chkAutCorSku.Location = New System.Drawing.Point(9, 84)
        Me.chkAutCorSku.Name = "chkAutCorSku"
        Me.chkAutCorSku.Size = New System.Drawing.Size(206, 17)
        Me.chkAutCorSku.TabIndex = 121
        Me.chkAutCorSku.Text = "Autorizado para corregir UPCs / SKUs"
        Me.ToolTip1.SetToolTip(Me.chkAutCorSku, "Autorizado para corregir UPCs / SKUs")
        Me.chkAutCorSku.UseVisualStyleBackColor = True
        '
        'chkAbrCaj
        '
        Me.chkAbrCaj.AutoSize = True
        Me.chkAbrCaj.Location = New System.Drawing.Point(9, 22)
        Me.chkAbrCaj.Name = "chkAbrCaj"
        Me.chkAbrCaj.Size = New System.Drawing.Size(252, 17)
        Me.chkAbrCaj.TabIndex = 77
        Me.chkAbrCaj.Text = "Abrir caja inmediatamente al momento de cobrar"
        Me.ToolTip1.SetToolTip(Me.chkAbrCaj, "Abrir caja inmediatamente al momento de cobrar")
        Me.chkAbrCaj.UseVisualStyleBackColor = True
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.Location = New System.Drawing.Point(9, 6)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(231, 17)
        Me.chkEmail.TabIndex = 83
        Me.chkEmail.Text = "Habilitar enviar notas por correo electrónico"
        Me.ToolTip1.SetToolTip(Me.chkEmail, "Habilitar enviar notas por correo electrónico")
        Me.chkEmail.UseVisualStyleBackColor = True
        '
        'chkNoTur
        '
        Me.chkNoTur.AutoSize = True
        Me.chkNoTur.Location = New System.Drawing.Point(9, 292)
        Me.chkNoTur.Name = "chkNoTur"
        Me.chkNoTur.Size = New System.Drawing.Size(247, 17)
        Me.chkNoTur.TabIndex = 116
        Me.chkNoTur.Text = "No imprimir fin de turno. Sólo entradas y salidas"
        Me.ToolTip1.SetToolTip(Me.chkNoTur, "No imprimir fin de turno. Sólo entradas y salidas")
        Me.chkNoTur.UseVisualStyleBackColor = True
        '
        'chkEdoCta
        '
        Me.chkEdoCta.AutoSize = True
        Me.chkEdoCta.Location = New System.Drawing.Point(9, 482)
        Me.chkEdoCta.Name = "chkEdoCta"
        Me.chkEdoCta.Size = New System.Drawing.Size(239, 17)
        Me.chkEdoCta.TabIndex = 82
        Me.chkEdoCta.Text = "Habilitar reporte 52  Estado de cuenta detalle"
        Me.ToolTip1.SetToolTip(Me.chkEdoCta, "Habilitar reporte 52  Estado de cuenta detalle")
        Me.chkEdoCta.UseVisualStyleBackColor = True
        '
        'chkNoCorPlu
        '
        Me.chkNoCorPlu.AutoSize = True
        Me.chkNoCorPlu.Location = New System.Drawing.Point(9, 69)
        Me.chkNoCorPlu.Name = "chkNoCorPlu"
        Me.chkNoCorPlu.Size = New System.Drawing.Size(161, 17)
        Me.chkNoCorPlu.TabIndex = 122
        Me.chkNoCorPlu.Text = "No autorizado a corregir plus"
        Me.ToolTip1.SetToolTip(Me.chkNoCorPlu, "No autorizado a corregir plus")
        Me.chkNoCorPlu.UseVisualStyleBackColor = True
        '
        'chkHorTra
        '
        Me.chkHorTra.AutoSize = True
        Me.chkHorTra.Location = New System.Drawing.Point(9, 466)
        Me.chkHorTra.Name = "chkHorTra"
        Me.chkHorTra.Size = New System.Drawing.Size(142, 17)
        Me.chkHorTra.TabIndex = 81
        Me.chkHorTra.Text = "Exhibir horario de trabajo"
        Me.ToolTip1.SetToolTip(Me.chkHorTra, "Exhibir horario de trabajo")
        Me.chkHorTra.UseVisualStyleBackColor = True
        '
        'chkNoExhPluAlCob
        '
        Me.chkNoExhPluAlCob.AutoSize = True
        Me.chkNoExhPluAlCob.Location = New System.Drawing.Point(9, 6)
        Me.chkNoExhPluAlCob.Name = "chkNoExhPluAlCob"
        Me.chkNoExhPluAlCob.Size = New System.Drawing.Size(143, 17)
        Me.chkNoExhPluAlCob.TabIndex = 0
        Me.chkNoExhPluAlCob.Text = "No exhibir Plus al cobrar."
        Me.ToolTip1.SetToolTip(Me.chkNoExhPluAlCob, "No exhibir Plus al cobrar.")
        Me.chkNoExhPluAlCob.UseVisualStyleBackColor = True
        '
        'chkCancPed
        '
        Me.chkCancPed.AutoSize = True
        Me.chkCancPed.Location = New System.Drawing.Point(9, 450)
        Me.chkCancPed.Name = "chkCancPed"
        Me.chkCancPed.Size = New System.Drawing.Size(181, 17)
        Me.chkCancPed.TabIndex = 80
        Me.chkCancPed.Text = "Habilitar cancelar pedidos 94199"
        Me.ToolTip1.SetToolTip(Me.chkCancPed, "Habilitar cancelar pedidos 94199")
        Me.chkCancPed.UseVisualStyleBackColor = True
        '
        'chkPrePerNot
        '
        Me.chkPrePerNot.AutoSize = True
        Me.chkPrePerNot.Location = New System.Drawing.Point(9, 22)
        Me.chkPrePerNot.Name = "chkPrePerNot"
        Me.chkPrePerNot.Size = New System.Drawing.Size(173, 17)
        Me.chkPrePerNot.TabIndex = 3
        Me.chkPrePerNot.Text = "Preguntar por personas y notas"
        Me.ToolTip1.SetToolTip(Me.chkPrePerNot, "Preguntar por personas y notas")
        Me.chkPrePerNot.UseVisualStyleBackColor = True
        '
        'chkNoSalGte
        '
        Me.chkNoSalGte.AutoSize = True
        Me.chkNoSalGte.Location = New System.Drawing.Point(9, 435)
        Me.chkNoSalGte.Name = "chkNoSalGte"
        Me.chkNoSalGte.Size = New System.Drawing.Size(178, 17)
        Me.chkNoSalGte.TabIndex = 79
        Me.chkNoSalGte.Text = "No salir de cuenta si es gerente."
        Me.ToolTip1.SetToolTip(Me.chkNoSalGte, "No salir de cuenta si es gerente.")
        Me.chkNoSalGte.UseVisualStyleBackColor = True
        '
        'chkAutCobCta
        '
        Me.chkAutCobCta.AutoSize = True
        Me.chkAutCobCta.Location = New System.Drawing.Point(9, 38)
        Me.chkAutCobCta.Name = "chkAutCobCta"
        Me.chkAutCobCta.Size = New System.Drawing.Size(174, 17)
        Me.chkAutCobCta.TabIndex = 4
        Me.chkAutCobCta.Text = "Autorizado para cobrar cuentas"
        Me.ToolTip1.SetToolTip(Me.chkAutCobCta, "Autorizado para cobrar cuentas")
        Me.chkAutCobCta.UseVisualStyleBackColor = True
        '
        'chkNoEfeExa
        '
        Me.chkNoEfeExa.AutoSize = True
        Me.chkNoEfeExa.Location = New System.Drawing.Point(9, 420)
        Me.chkNoEfeExa.Name = "chkNoEfeExa"
        Me.chkNoEfeExa.Size = New System.Drawing.Size(194, 17)
        Me.chkNoEfeExa.TabIndex = 78
        Me.chkNoEfeExa.Text = "No exhibir botón de efectivo exacto"
        Me.ToolTip1.SetToolTip(Me.chkNoEfeExa, "No exhibir botón de efectivo exacto")
        Me.chkNoEfeExa.UseVisualStyleBackColor = True
        '
        'chkAutCanPlu
        '
        Me.chkAutCanPlu.AutoSize = True
        Me.chkAutCanPlu.Location = New System.Drawing.Point(9, 54)
        Me.chkAutCanPlu.Name = "chkAutCanPlu"
        Me.chkAutCanPlu.Size = New System.Drawing.Size(166, 17)
        Me.chkAutCanPlu.TabIndex = 5
        Me.chkAutCanPlu.Text = "Autorizado para cancelar plus"
        Me.ToolTip1.SetToolTip(Me.chkAutCanPlu, "Autorizado para cancelar plus")
        Me.chkAutCanPlu.UseVisualStyleBackColor = True
        '
        'chkSalEmp
        '
        Me.chkSalEmp.AutoSize = True
        Me.chkSalEmp.Location = New System.Drawing.Point(9, 404)
        Me.chkSalEmp.Name = "chkSalEmp"
        Me.chkSalEmp.Size = New System.Drawing.Size(163, 17)
        Me.chkSalEmp.TabIndex = 76
        Me.chkSalEmp.Text = "Habilitar salida de empleados"
        Me.ToolTip1.SetToolTip(Me.chkSalEmp, "Habilitar salida de empleados")
        Me.chkSalEmp.UseVisualStyleBackColor = True
        '
        'chkTarReqParEnt
        '
        Me.chkTarReqParEnt.AutoSize = True
        Me.chkTarReqParEnt.Location = New System.Drawing.Point(9, 100)
        Me.chkTarReqParEnt.Name = "chkTarReqParEnt"
        Me.chkTarReqParEnt.Size = New System.Drawing.Size(160, 17)
        Me.chkTarReqParEnt.TabIndex = 52
        Me.chkTarReqParEnt.Text = "Tarjeta requerida para entrar"
        Me.ToolTip1.SetToolTip(Me.chkTarReqParEnt, "Tarjeta requerida para entrar")
        Me.chkTarReqParEnt.UseVisualStyleBackColor = True
        '
        'chkHueDigReq
        '
        Me.chkHueDigReq.AutoSize = True
        Me.chkHueDigReq.Location = New System.Drawing.Point(9, 116)
        Me.chkHueDigReq.Name = "chkHueDigReq"
        Me.chkHueDigReq.Size = New System.Drawing.Size(157, 17)
        Me.chkHueDigReq.TabIndex = 74
        Me.chkHueDigReq.Text = "Huella requerida para entrar"
        Me.ToolTip1.SetToolTip(Me.chkHueDigReq, "Huella digital requerida para entrar")
        Me.chkHueDigReq.UseVisualStyleBackColor = True
        '
        'chkPluTie
        '
        Me.chkPluTie.AutoSize = True
        Me.chkPluTie.Location = New System.Drawing.Point(9, 388)
        Me.chkPluTie.Name = "chkPluTie"
        Me.chkPluTie.Size = New System.Drawing.Size(169, 17)
        Me.chkPluTie.TabIndex = 75
        Me.chkPluTie.Text = "Habilitar detener plu de tiempo"
        Me.ToolTip1.SetToolTip(Me.chkPluTie, "Habilitar detener plu de tiempo")
        Me.chkPluTie.UseVisualStyleBackColor = True
        '
        'chkHabPluEsp
        '
        Me.chkHabPluEsp.AutoSize = True
        Me.chkHabPluEsp.Location = New System.Drawing.Point(9, 132)
        Me.chkHabPluEsp.Name = "chkHabPluEsp"
        Me.chkHabPluEsp.Size = New System.Drawing.Size(133, 17)
        Me.chkHabPluEsp.TabIndex = 55
        Me.chkHabPluEsp.Text = "Utilizar Plus especiales"
        Me.ToolTip1.SetToolTip(Me.chkHabPluEsp, "Habilitar Plus especiales.")
        Me.chkHabPluEsp.UseVisualStyleBackColor = True
        '
        'chkProRep
        '
        Me.chkProRep.AutoSize = True
        Me.chkProRep.Location = New System.Drawing.Point(9, 372)
        Me.chkProRep.Name = "chkProRep"
        Me.chkProRep.Size = New System.Drawing.Size(140, 17)
        Me.chkProRep.TabIndex = 73
        Me.chkProRep.Text = "Habilitar como repartidor"
        Me.ToolTip1.SetToolTip(Me.chkProRep, "Habilitar como repartidor")
        Me.chkProRep.UseVisualStyleBackColor = True
        '
        'chkHabPrac
        '
        Me.chkHabPrac.AutoSize = True
        Me.chkHabPrac.Location = New System.Drawing.Point(9, 148)
        Me.chkHabPrac.Name = "chkHabPrac"
        Me.chkHabPrac.Size = New System.Drawing.Size(238, 17)
        Me.chkHabPrac.TabIndex = 56
        Me.chkHabPrac.Text = "Habilitar prácticas.  Sólo ordenar sin registrar."
        Me.ToolTip1.SetToolTip(Me.chkHabPrac, "Habilitar prácticas.  Sólo ordenar sin registrar.")
        Me.chkHabPrac.UseVisualStyleBackColor = True
        '
        'chkSolArq
        '
        Me.chkSolArq.AutoSize = True
        Me.chkSolArq.Location = New System.Drawing.Point(9, 356)
        Me.chkSolArq.Name = "chkSolArq"
        Me.chkSolArq.Size = New System.Drawing.Size(170, 17)
        Me.chkSolArq.TabIndex = 72
        Me.chkSolArq.Text = "Solicitar arqueo en fin de turno"
        Me.ToolTip1.SetToolTip(Me.chkSolArq, "Solicitar arqueo en fin de turno")
        Me.chkSolArq.UseVisualStyleBackColor = True
        '
        'chkSolPsw
        '
        Me.chkSolPsw.AutoSize = True
        Me.chkSolPsw.Location = New System.Drawing.Point(9, 164)
        Me.chkSolPsw.Name = "chkSolPsw"
        Me.chkSolPsw.Size = New System.Drawing.Size(173, 17)
        Me.chkSolPsw.TabIndex = 58
        Me.chkSolPsw.Text = "Solicitar contraseña para entrar"
        Me.ToolTip1.SetToolTip(Me.chkSolPsw, "Solicitar contraseña para entrar")
        Me.chkSolPsw.UseVisualStyleBackColor = True
        '
        'chkPunDet
        '
        Me.chkPunDet.AutoSize = True
        Me.chkPunDet.Location = New System.Drawing.Point(9, 340)
        Me.chkPunDet.Name = "chkPunDet"
        Me.chkPunDet.Size = New System.Drawing.Size(184, 17)
        Me.chkPunDet.TabIndex = 71
        Me.chkPunDet.Text = "Habilitar reporte 40 puntos detalle"
        Me.ToolTip1.SetToolTip(Me.chkPunDet, "Habilitar reporte 40 puntos detalle")
        Me.chkPunDet.UseVisualStyleBackColor = True
        '
        'chkAbrCie
        '
        Me.chkAbrCie.AutoSize = True
        Me.chkAbrCie.Location = New System.Drawing.Point(9, 180)
        Me.chkAbrCie.Name = "chkAbrCie"
        Me.chkAbrCie.Size = New System.Drawing.Size(225, 17)
        Me.chkAbrCie.TabIndex = 62
        Me.chkAbrCie.Text = "Habilitar abre / cierra  (cuenta automática)"
        Me.ToolTip1.SetToolTip(Me.chkAbrCie, "Habilitar abre / cierra  (cuenta automática)")
        Me.chkAbrCie.UseVisualStyleBackColor = True
        '
        'chkCerDet
        '
        Me.chkCerDet.AutoSize = True
        Me.chkCerDet.Location = New System.Drawing.Point(9, 324)
        Me.chkCerDet.Name = "chkCerDet"
        Me.chkCerDet.Size = New System.Drawing.Size(201, 17)
        Me.chkCerDet.TabIndex = 70
        Me.chkCerDet.Text = "Habilitar reporte 39 certificado detalle"
        Me.ToolTip1.SetToolTip(Me.chkCerDet, "Habilitar reporte 39 certificado detalle")
        Me.chkCerDet.UseVisualStyleBackColor = True
        '
        'chkRegActa
        '
        Me.chkRegActa.AutoSize = True
        Me.chkRegActa.Location = New System.Drawing.Point(9, 196)
        Me.chkRegActa.Name = "chkRegActa"
        Me.chkRegActa.Size = New System.Drawing.Size(211, 17)
        Me.chkRegActa.TabIndex = 63
        Me.chkRegActa.Text = "Regresar a cuenta después de ordenar"
        Me.ToolTip1.SetToolTip(Me.chkRegActa, "Regresar a cuenta después de ordenar")
        Me.chkRegActa.UseVisualStyleBackColor = True
        '
        'chkAutModCre
        '
        Me.chkAutModCre.AutoSize = True
        Me.chkAutModCre.Location = New System.Drawing.Point(9, 308)
        Me.chkAutModCre.Name = "chkAutModCre"
        Me.chkAutModCre.Size = New System.Drawing.Size(156, 17)
        Me.chkAutModCre.TabIndex = 69
        Me.chkAutModCre.Text = "Autorizar a modificar crédito"
        Me.ToolTip1.SetToolTip(Me.chkAutModCre, "Autorizar alta y modificación  de clientes")
        Me.chkAutModCre.UseVisualStyleBackColor = True
        '
        'chkImpUnaVez
        '
        Me.chkImpUnaVez.AutoSize = True
        Me.chkImpUnaVez.Location = New System.Drawing.Point(9, 212)
        Me.chkImpUnaVez.Name = "chkImpUnaVez"
        Me.chkImpUnaVez.Size = New System.Drawing.Size(136, 17)
        Me.chkImpUnaVez.TabIndex = 64
        Me.chkImpUnaVez.Text = "Imprimir nota 1 sola vez"
        Me.ToolTip1.SetToolTip(Me.chkImpUnaVez, "Imprimir nota 1 sola vez")
        Me.chkImpUnaVez.UseVisualStyleBackColor = True
        '
        'chkVarNotEnUna
        '
        Me.chkVarNotEnUna.AutoSize = True
        Me.chkVarNotEnUna.Location = New System.Drawing.Point(9, 228)
        Me.chkVarNotEnUna.Name = "chkVarNotEnUna"
        Me.chkVarNotEnUna.Size = New System.Drawing.Size(206, 17)
        Me.chkVarNotEnUna.TabIndex = 65
        Me.chkVarNotEnUna.Text = "Habilitar varias notas en una sola nota"
        Me.ToolTip1.SetToolTip(Me.chkVarNotEnUna, "Habilitar varias notas en una sola nota")
        Me.chkVarNotEnUna.UseVisualStyleBackColor = True
        '
        'chkNoExhCta
        '
        Me.chkNoExhCta.AutoSize = True
        Me.chkNoExhCta.Location = New System.Drawing.Point(9, 244)
        Me.chkNoExhCta.Name = "chkNoExhCta"
        Me.chkNoExhCta.Size = New System.Drawing.Size(161, 17)
        Me.chkNoExhCta.TabIndex = 66
        Me.chkNoExhCta.Text = "No exhibir cuentas - fin turno"
        Me.ToolTip1.SetToolTip(Me.chkNoExhCta, "No exhibir cuentas - fin turno")
        Me.chkNoExhCta.UseVisualStyleBackColor = True
        '
        'chkPerAltModCli
        '
        Me.chkPerAltModCli.AutoSize = True
        Me.chkPerAltModCli.Location = New System.Drawing.Point(9, 276)
        Me.chkPerAltModCli.Name = "chkPerAltModCli"
        Me.chkPerAltModCli.Size = New System.Drawing.Size(214, 17)
        Me.chkPerAltModCli.TabIndex = 68
        Me.chkPerAltModCli.Text = "Autorizar alta y modificación  de clientes"
        Me.ToolTip1.SetToolTip(Me.chkPerAltModCli, "Autorizar alta y modifación  de clientes")
        Me.chkPerAltModCli.UseVisualStyleBackColor = True
        '
        'chkNoExhPluPag
        '
        Me.chkNoExhPluPag.AutoSize = True
        Me.chkNoExhPluPag.Location = New System.Drawing.Point(9, 260)
        Me.chkNoExhPluPag.Name = "chkNoExhPluPag"
        Me.chkNoExhPluPag.Size = New System.Drawing.Size(169, 17)
        Me.chkNoExhPluPag.TabIndex = 67
        Me.chkNoExhPluPag.Text = "No exhibir plus pago - fin turno"
        Me.ToolTip1.SetToolTip(Me.chkNoExhPluPag, "No exhibir plus pago - fin turno")
        Me.chkNoExhPluPag.UseVisualStyleBackColor = True
        '
        'chkAdmMesas
        '
        Me.chkAdmMesas.AutoSize = True
        Me.chkAdmMesas.Location = New System.Drawing.Point(9, 166)
        Me.chkAdmMesas.Name = "chkAdmMesas"
        Me.chkAdmMesas.Size = New System.Drawing.Size(178, 17)
        Me.chkAdmMesas.TabIndex = 79
        Me.chkAdmMesas.Text = "Habilitar Administrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkAdmMesas, "Habilitar Administrador de mesas")
        Me.chkAdmMesas.UseVisualStyleBackColor = True
        '
        'chkCancCta
        '
        Me.chkCancCta.AutoSize = True
        Me.chkCancCta.Location = New System.Drawing.Point(9, 473)
        Me.chkCancCta.Name = "chkCancCta"
        Me.chkCancCta.Size = New System.Drawing.Size(179, 17)
        Me.chkCancCta.TabIndex = 78
        Me.chkCancCta.Text = "Habilitar cancelar toda la cuenta"
        Me.ToolTip1.SetToolTip(Me.chkCancCta, "Habilitar cancelar toda la cuenta")
        Me.chkCancCta.UseVisualStyleBackColor = True
        '
        'chkESEfectivo
        '
        Me.chkESEfectivo.AutoSize = True
        Me.chkESEfectivo.Location = New System.Drawing.Point(9, 198)
        Me.chkESEfectivo.Name = "chkESEfectivo"
        Me.chkESEfectivo.Size = New System.Drawing.Size(207, 17)
        Me.chkESEfectivo.TabIndex = 80
        Me.chkESEfectivo.Text = "Habilitar entradas y salidas de efectivo"
        Me.ToolTip1.SetToolTip(Me.chkESEfectivo, "Habilitar entradas y salidas de efectivo")
        Me.chkESEfectivo.UseVisualStyleBackColor = True
        '
        'chkImpConsol
        '
        Me.chkImpConsol.AutoSize = True
        Me.chkImpConsol.Location = New System.Drawing.Point(9, 456)
        Me.chkImpConsol.Name = "chkImpConsol"
        Me.chkImpConsol.Size = New System.Drawing.Size(161, 17)
        Me.chkImpConsol.TabIndex = 76
        Me.chkImpConsol.Text = "Habilitar imprimir consolidado"
        Me.ToolTip1.SetToolTip(Me.chkImpConsol, "Habilitar imprimir consolidado")
        Me.chkImpConsol.UseVisualStyleBackColor = True
        '
        'chkBasMan
        '
        Me.chkBasMan.AutoSize = True
        Me.chkBasMan.Location = New System.Drawing.Point(9, 489)
        Me.chkBasMan.Name = "chkBasMan"
        Me.chkBasMan.Size = New System.Drawing.Size(141, 17)
        Me.chkBasMan.TabIndex = 81
        Me.chkBasMan.Text = "Habilitar báscula manual"
        Me.ToolTip1.SetToolTip(Me.chkBasMan, "Habilitar báscula manual")
        Me.chkBasMan.UseVisualStyleBackColor = True
        '
        'chkMemo
        '
        Me.chkMemo.AutoSize = True
        Me.chkMemo.Location = New System.Drawing.Point(9, 424)
        Me.chkMemo.Name = "chkMemo"
        Me.chkMemo.Size = New System.Drawing.Size(183, 17)
        Me.chkMemo.TabIndex = 75
        Me.chkMemo.Text = "Habilitar asignar Memo a cuentas"
        Me.ToolTip1.SetToolTip(Me.chkMemo, "Habilitar asignar Memo a cuentas")
        Me.chkMemo.UseVisualStyleBackColor = True
        '
        'chkArqCaj
        '
        Me.chkArqCaj.AutoSize = True
        Me.chkArqCaj.Location = New System.Drawing.Point(911, 52)
        Me.chkArqCaj.Name = "chkArqCaj"
        Me.chkArqCaj.Size = New System.Drawing.Size(107, 17)
        Me.chkArqCaj.TabIndex = 82
        Me.chkArqCaj.Text = "Arqueo de cajero"
        Me.ToolTip1.SetToolTip(Me.chkArqCaj, "Habilitar arqueo de cajero")
        Me.chkArqCaj.UseVisualStyleBackColor = True
        '
        'chkHabNot
        '
        Me.chkHabNot.AutoSize = True
        Me.chkHabNot.Location = New System.Drawing.Point(9, 376)
        Me.chkHabNot.Name = "chkHabNot"
        Me.chkHabNot.Size = New System.Drawing.Size(151, 17)
        Me.chkHabNot.TabIndex = 70
        Me.chkHabNot.Text = "Modificar número de notas"
        Me.ToolTip1.SetToolTip(Me.chkHabNot, "Modificar número de notas")
        Me.chkHabNot.UseVisualStyleBackColor = True
        '
        'chkAsigPro
        '
        Me.chkAsigPro.AutoSize = True
        Me.chkAsigPro.Location = New System.Drawing.Point(9, 7)
        Me.chkAsigPro.Name = "chkAsigPro"
        Me.chkAsigPro.Size = New System.Drawing.Size(246, 17)
        Me.chkAsigPro.TabIndex = 83
        Me.chkAsigPro.Text = "Habilitar Asignar promotor / repartidor a cuenta"
        Me.ToolTip1.SetToolTip(Me.chkAsigPro, "Habilitar Asignar promotor / repartidor a cuenta")
        Me.chkAsigPro.UseVisualStyleBackColor = True
        '
        'chkHabPer
        '
        Me.chkHabPer.AutoSize = True
        Me.chkHabPer.Location = New System.Drawing.Point(9, 360)
        Me.chkHabPer.Name = "chkHabPer"
        Me.chkHabPer.Size = New System.Drawing.Size(168, 17)
        Me.chkHabPer.TabIndex = 69
        Me.chkHabPer.Text = "Modificar número de personas"
        Me.ToolTip1.SetToolTip(Me.chkHabPer, "Modificar número de personas")
        Me.chkHabPer.UseVisualStyleBackColor = True
        '
        'chkConRecetas
        '
        Me.chkConRecetas.AutoSize = True
        Me.chkConRecetas.Location = New System.Drawing.Point(9, 214)
        Me.chkConRecetas.Name = "chkConRecetas"
        Me.chkConRecetas.Size = New System.Drawing.Size(149, 17)
        Me.chkConRecetas.TabIndex = 84
        Me.chkConRecetas.Text = "Habilitar Consultar recetas"
        Me.ToolTip1.SetToolTip(Me.chkConRecetas, "Habilitar Consultar recetas")
        Me.chkConRecetas.UseVisualStyleBackColor = True
        '
        'chkHabReo
        '
        Me.chkHabReo.AutoSize = True
        Me.chkHabReo.Location = New System.Drawing.Point(9, 295)
        Me.chkHabReo.Name = "chkHabReo"
        Me.chkHabReo.Size = New System.Drawing.Size(117, 17)
        Me.chkHabReo.TabIndex = 68
        Me.chkHabReo.Text = "Habilitar Reordenar"
        Me.ToolTip1.SetToolTip(Me.chkHabReo, "Habilitar Reordenar")
        Me.chkHabReo.UseVisualStyleBackColor = True
        '
        'chkAltHue
        '
        Me.chkAltHue.AutoSize = True
        Me.chkAltHue.Location = New System.Drawing.Point(9, 230)
        Me.chkAltHue.Name = "chkAltHue"
        Me.chkAltHue.Size = New System.Drawing.Size(176, 17)
        Me.chkAltHue.TabIndex = 85
        Me.chkAltHue.Text = "Habilitar alta de huellas digitales"
        Me.ToolTip1.SetToolTip(Me.chkAltHue, "Habilitar alta de huellas digitales")
        Me.chkAltHue.UseVisualStyleBackColor = True
        '
        'chkHabImp
        '
        Me.chkHabImp.AutoSize = True
        Me.chkHabImp.Location = New System.Drawing.Point(9, 311)
        Me.chkHabImp.Name = "chkHabImp"
        Me.chkHabImp.Size = New System.Drawing.Size(143, 17)
        Me.chkHabImp.TabIndex = 67
        Me.chkHabImp.Text = "Habilitar Imprimir cuentas"
        Me.ToolTip1.SetToolTip(Me.chkHabImp, "Habilitar Imprimir cuentas")
        Me.chkHabImp.UseVisualStyleBackColor = True
        '
        'chkFac
        '
        Me.chkFac.AutoSize = True
        Me.chkFac.Location = New System.Drawing.Point(9, 247)
        Me.chkFac.Name = "chkFac"
        Me.chkFac.Size = New System.Drawing.Size(106, 17)
        Me.chkFac.TabIndex = 86
        Me.chkFac.Text = "Habilitar Facturar"
        Me.ToolTip1.SetToolTip(Me.chkFac, "Habilitar Facturar")
        Me.chkFac.UseVisualStyleBackColor = True
        '
        'chkHabVtaTel
        '
        Me.chkHabVtaTel.AutoSize = True
        Me.chkHabVtaTel.Location = New System.Drawing.Point(9, 134)
        Me.chkHabVtaTel.Name = "chkHabVtaTel"
        Me.chkHabVtaTel.Size = New System.Drawing.Size(159, 17)
        Me.chkHabVtaTel.TabIndex = 66
        Me.chkHabVtaTel.Text = "Habilitar Ventas por teléfono"
        Me.ToolTip1.SetToolTip(Me.chkHabVtaTel, "Habilitar Ventas por teléfono")
        Me.chkHabVtaTel.UseVisualStyleBackColor = True
        '
        'chkAsiNom
        '
        Me.chkAsiNom.AutoSize = True
        Me.chkAsiNom.Location = New System.Drawing.Point(9, 327)
        Me.chkAsiNom.Name = "chkAsiNom"
        Me.chkAsiNom.Size = New System.Drawing.Size(189, 17)
        Me.chkAsiNom.TabIndex = 87
        Me.chkAsiNom.Text = "Habilitar asignar nombre a cuentas"
        Me.ToolTip1.SetToolTip(Me.chkAsiNom, "Habilitar asignar nombre a cuentas")
        Me.chkAsiNom.UseVisualStyleBackColor = True
        '
        'chkHabCre
        '
        Me.chkHabCre.AutoSize = True
        Me.chkHabCre.Location = New System.Drawing.Point(9, 71)
        Me.chkHabCre.Name = "chkHabCre"
        Me.chkHabCre.Size = New System.Drawing.Size(100, 17)
        Me.chkHabCre.TabIndex = 65
        Me.chkHabCre.Text = "Habilitar Crédito"
        Me.ToolTip1.SetToolTip(Me.chkHabCre, "Habilitar Crédito")
        Me.chkHabCre.UseVisualStyleBackColor = True
        '
        'chkRedImp
        '
        Me.chkRedImp.AutoSize = True
        Me.chkRedImp.Location = New System.Drawing.Point(9, 279)
        Me.chkRedImp.Name = "chkRedImp"
        Me.chkRedImp.Size = New System.Drawing.Size(184, 17)
        Me.chkRedImp.TabIndex = 88
        Me.chkRedImp.Text = "Habilitar Re-direccionar impresora"
        Me.ToolTip1.SetToolTip(Me.chkRedImp, "Habilitar Re-direccionar impresora")
        Me.chkRedImp.UseVisualStyleBackColor = True
        '
        'chkHabCtaAbi
        '
        Me.chkHabCtaAbi.AutoSize = True
        Me.chkHabCtaAbi.Location = New System.Drawing.Point(9, 102)
        Me.chkHabCtaAbi.Name = "chkHabCtaAbi"
        Me.chkHabCtaAbi.Size = New System.Drawing.Size(146, 17)
        Me.chkHabCtaAbi.TabIndex = 64
        Me.chkHabCtaAbi.Text = "Habilitar Cuentas abiertas"
        Me.ToolTip1.SetToolTip(Me.chkHabCtaAbi, "Habilitar Cuentas abiertas")
        Me.chkHabCtaAbi.UseVisualStyleBackColor = True
        '
        'chkTabPre
        '
        Me.chkTabPre.AutoSize = True
        Me.chkTabPre.Location = New System.Drawing.Point(9, 343)
        Me.chkTabPre.Name = "chkTabPre"
        Me.chkTabPre.Size = New System.Drawing.Size(142, 17)
        Me.chkTabPre.TabIndex = 89
        Me.chkTabPre.Text = "Habilitar tabla de precios"
        Me.ToolTip1.SetToolTip(Me.chkTabPre, "Habilitar Tabla de precios")
        Me.chkTabPre.UseVisualStyleBackColor = True
        '
        'chkHabLibConEmp
        '
        Me.chkHabLibConEmp.AutoSize = True
        Me.chkHabLibConEmp.Location = New System.Drawing.Point(9, 182)
        Me.chkHabLibConEmp.Name = "chkHabLibConEmp"
        Me.chkHabLibConEmp.Size = New System.Drawing.Size(229, 17)
        Me.chkHabLibConEmp.TabIndex = 63
        Me.chkHabLibConEmp.Text = "Habilitar liberar concurrencia de empleados"
        Me.ToolTip1.SetToolTip(Me.chkHabLibConEmp, "Habilitar liberar concurrencia de empleados")
        Me.chkHabLibConEmp.UseVisualStyleBackColor = True
        '
        'chkModTip
        '
        Me.chkModTip.AutoSize = True
        Me.chkModTip.Location = New System.Drawing.Point(9, 392)
        Me.chkModTip.Name = "chkModTip"
        Me.chkModTip.Size = New System.Drawing.Size(134, 17)
        Me.chkModTip.TabIndex = 90
        Me.chkModTip.Text = "Modificar tipo de venta"
        Me.ToolTip1.SetToolTip(Me.chkModTip, "Modificar tipo de venta")
        Me.chkModTip.UseVisualStyleBackColor = True
        '
        'chkPluAgo
        '
        Me.chkPluAgo.AutoSize = True
        Me.chkPluAgo.Location = New System.Drawing.Point(9, 118)
        Me.chkPluAgo.Name = "chkPluAgo"
        Me.chkPluAgo.Size = New System.Drawing.Size(163, 17)
        Me.chkPluAgo.TabIndex = 60
        Me.chkPluAgo.Text = "Habilitar ingresar plu agotado"
        Me.ToolTip1.SetToolTip(Me.chkPluAgo, "Habilitar ingresar plu agotado")
        Me.chkPluAgo.UseVisualStyleBackColor = True
        '
        'chkImpTod
        '
        Me.chkImpTod.AutoSize = True
        Me.chkImpTod.Location = New System.Drawing.Point(9, 55)
        Me.chkImpTod.Name = "chkImpTod"
        Me.chkImpTod.Size = New System.Drawing.Size(227, 17)
        Me.chkImpTod.TabIndex = 118
        Me.chkImpTod.Text = "Habilitar imprimir todas las cuentas abiertas"
        Me.ToolTip1.SetToolTip(Me.chkImpTod, "Habilitar imprimir todas las cuentas abiertas")
        Me.chkImpTod.UseVisualStyleBackColor = True
        '
        'chkHabSepNot
        '
        Me.chkHabSepNot.AutoSize = True
        Me.chkHabSepNot.Location = New System.Drawing.Point(9, 408)
        Me.chkHabSepNot.Name = "chkHabSepNot"
        Me.chkHabSepNot.Size = New System.Drawing.Size(185, 17)
        Me.chkHabSepNot.TabIndex = 54
        Me.chkHabSepNot.Text = "Habilitar separar notas por cuenta"
        Me.ToolTip1.SetToolTip(Me.chkHabSepNot, "Habilitar separar notas por cuenta")
        Me.chkHabSepNot.UseVisualStyleBackColor = True
        '
        'chkResMes
        '
        Me.chkResMes.AutoSize = True
        Me.chkResMes.Location = New System.Drawing.Point(9, 103)
        Me.chkResMes.Name = "chkResMes"
        Me.chkResMes.Size = New System.Drawing.Size(102, 17)
        Me.chkResMes.TabIndex = 119
        Me.chkResMes.Text = "Reservar mesas"
        Me.ToolTip1.SetToolTip(Me.chkResMes, "Reservar mesas")
        Me.chkResMes.UseVisualStyleBackColor = True
        '
        'chkInvIni
        '
        Me.chkInvIni.AutoSize = True
        Me.chkInvIni.Location = New System.Drawing.Point(9, 150)
        Me.chkInvIni.Name = "chkInvIni"
        Me.chkInvIni.Size = New System.Drawing.Size(182, 17)
        Me.chkInvIni.TabIndex = 59
        Me.chkInvIni.Text = "Habilitar ingresar inventario inicial"
        Me.ToolTip1.SetToolTip(Me.chkInvIni, "Habilitar ingresar inventario inicial")
        Me.chkInvIni.UseVisualStyleBackColor = True
        '
        'chkReserva
        '
        Me.chkReserva.AutoSize = True
        Me.chkReserva.Location = New System.Drawing.Point(9, 71)
        Me.chkReserva.Name = "chkReserva"
        Me.chkReserva.Size = New System.Drawing.Size(139, 17)
        Me.chkReserva.TabIndex = 120
        Me.chkReserva.Text = "Consultar reservaciones"
        Me.ToolTip1.SetToolTip(Me.chkReserva, "Consultar reservaciones")
        Me.chkReserva.UseVisualStyleBackColor = True
        '
        'chkHabCtaAut
        '
        Me.chkHabCtaAut.AutoSize = True
        Me.chkHabCtaAut.Location = New System.Drawing.Point(9, 55)
        Me.chkHabCtaAut.Name = "chkHabCtaAut"
        Me.chkHabCtaAut.Size = New System.Drawing.Size(155, 17)
        Me.chkHabCtaAut.TabIndex = 1
        Me.chkHabCtaAut.Text = "Habilitar cuenta automática"
        Me.ToolTip1.SetToolTip(Me.chkHabCtaAut, "Habilitar cuenta automática")
        Me.chkHabCtaAut.UseVisualStyleBackColor = True
        '
        'chkHabTrfCta
        '
        Me.chkHabTrfCta.AutoSize = True
        Me.chkHabTrfCta.Location = New System.Drawing.Point(9, 39)
        Me.chkHabTrfCta.Name = "chkHabTrfCta"
        Me.chkHabTrfCta.Size = New System.Drawing.Size(184, 17)
        Me.chkHabTrfCta.TabIndex = 2
        Me.chkHabTrfCta.Text = "Habilitar transferencia de cuentas"
        Me.ToolTip1.SetToolTip(Me.chkHabTrfCta, "Habilitar transferencia de cuentas")
        Me.chkHabTrfCta.UseVisualStyleBackColor = True
        '
        'chkAltRes
        '
        Me.chkAltRes.AutoSize = True
        Me.chkAltRes.Location = New System.Drawing.Point(9, 87)
        Me.chkAltRes.Name = "chkAltRes"
        Me.chkAltRes.Size = New System.Drawing.Size(128, 17)
        Me.chkAltRes.TabIndex = 122
        Me.chkAltRes.Text = "Alta de reservaciones"
        Me.ToolTip1.SetToolTip(Me.chkAltRes, "Alta de reservaciones")
        Me.chkAltRes.UseVisualStyleBackColor = True
        '
        'chkHabImpDup
        '
        Me.chkHabImpDup.AutoSize = True
        Me.chkHabImpDup.Location = New System.Drawing.Point(9, 440)
        Me.chkHabImpDup.Name = "chkHabImpDup"
        Me.chkHabImpDup.Size = New System.Drawing.Size(201, 17)
        Me.chkHabImpDup.TabIndex = 57
        Me.chkHabImpDup.Text = "Imprimir duplicado de notas cobradas"
        Me.ToolTip1.SetToolTip(Me.chkHabImpDup, "Imprimir duplicado de notas cobradas")
        Me.chkHabImpDup.UseVisualStyleBackColor = True
        '
        'chkAltSku
        '
        Me.chkAltSku.AutoSize = True
        Me.chkAltSku.Location = New System.Drawing.Point(9, 39)
        Me.chkAltSku.Name = "chkAltSku"
        Me.chkAltSku.Size = New System.Drawing.Size(122, 17)
        Me.chkAltSku.TabIndex = 123
        Me.chkAltSku.Text = "Alta de Skus / Upcs"
        Me.ToolTip1.SetToolTip(Me.chkAltSku, "Alta de Skus / Upcs")
        Me.chkAltSku.UseVisualStyleBackColor = True
        '
        'chkHabCerApl
        '
        Me.chkHabCerApl.AutoSize = True
        Me.chkHabCerApl.Location = New System.Drawing.Point(9, 23)
        Me.chkHabCerApl.Name = "chkHabCerApl"
        Me.chkHabCerApl.Size = New System.Drawing.Size(259, 17)
        Me.chkHabCerApl.TabIndex = 53
        Me.chkHabCerApl.Text = "Habilitar para cerrar aplicación de punto de venta"
        Me.ToolTip1.SetToolTip(Me.chkHabCerApl, "Habilitar para cerrar aplicación de punto de venta")
        Me.chkHabCerApl.UseVisualStyleBackColor = True
        '
        'chkAbrCajOpc
        '
        Me.chkAbrCajOpc.AutoSize = True
        Me.chkAbrCajOpc.Location = New System.Drawing.Point(9, 263)
        Me.chkAbrCajOpc.Name = "chkAbrCajOpc"
        Me.chkAbrCajOpc.Size = New System.Drawing.Size(193, 17)
        Me.chkAbrCajOpc.TabIndex = 124
        Me.chkAbrCajOpc.Text = "Habilitar abrir caja en mas opciones"
        Me.ToolTip1.SetToolTip(Me.chkAbrCajOpc, "Abrir caja en mas opciones")
        Me.chkAbrCajOpc.UseVisualStyleBackColor = True
        '
        'chkHabMinApl
        '
        Me.chkHabMinApl.AutoSize = True
        Me.chkHabMinApl.Location = New System.Drawing.Point(9, 7)
        Me.chkHabMinApl.Name = "chkHabMinApl"
        Me.chkHabMinApl.Size = New System.Drawing.Size(274, 17)
        Me.chkHabMinApl.TabIndex = 61
        Me.chkHabMinApl.Text = "Habilitar para minimizar aplicación de punto de venta"
        Me.ToolTip1.SetToolTip(Me.chkHabMinApl, "Habilitar para minimizar aplicación de punto de venta")
        Me.chkHabMinApl.UseVisualStyleBackColor = True
        '
        'chkSolTar
        '
        Me.chkSolTar.AutoSize = True
        Me.chkSolTar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSolTar.ForeColor = System.Drawing.Color.Black
        Me.chkSolTar.Location = New System.Drawing.Point(9, 86)
        Me.chkSolTar.Name = "chkSolTar"
        Me.chkSolTar.Size = New System.Drawing.Size(178, 17)
        Me.chkSolTar.TabIndex = 125
        Me.chkSolTar.Text = "Solicitar tarjeta al asignar crédito"
        Me.ToolTip1.SetToolTip(Me.chkSolTar, "Solicitar tarjeta al asignar crédito")
        Me.chkSolTar.UseVisualStyleBackColor = True
        '
        'chkAltPlu
        '
        Me.chkAltPlu.AutoSize = True
        Me.chkAltPlu.Location = New System.Drawing.Point(9, 23)
        Me.chkAltPlu.Name = "chkAltPlu"
        Me.chkAltPlu.Size = New System.Drawing.Size(82, 17)
        Me.chkAltPlu.TabIndex = 126
        Me.chkAltPlu.Text = "Alta de Plus"
        Me.ToolTip1.SetToolTip(Me.chkAltPlu, "Alta de Plus")
        Me.chkAltPlu.UseVisualStyleBackColor = True
        '
        'chkNoSal
        '
        Me.chkNoSal.AutoSize = True
        Me.chkNoSal.Location = New System.Drawing.Point(9, 119)
        Me.chkNoSal.Name = "chkNoSal"
        Me.chkNoSal.Size = New System.Drawing.Size(285, 17)
        Me.chkNoSal.TabIndex = 127
        Me.chkNoSal.Text = "Inhabilita botón SALIR al ordenar si hay plus sin enviar."
        Me.ToolTip1.SetToolTip(Me.chkNoSal, "Inhabilita botón SALIR al ordenar si hay plus sin enviar.")
        Me.chkNoSal.UseVisualStyleBackColor = True
        '
        'chkRep01
        '
        Me.chkRep01.AutoSize = True
        Me.chkRep01.Location = New System.Drawing.Point(9, 6)
        Me.chkRep01.Name = "chkRep01"
        Me.chkRep01.Size = New System.Drawing.Size(170, 17)
        Me.chkRep01.TabIndex = 0
        Me.chkRep01.Text = "01  Ventas por supercategoría"
        Me.ToolTip1.SetToolTip(Me.chkRep01, "01  Ventas por supercategoría")
        Me.chkRep01.UseVisualStyleBackColor = True
        '
        'chkRep02
        '
        Me.chkRep02.AutoSize = True
        Me.chkRep02.Location = New System.Drawing.Point(9, 22)
        Me.chkRep02.Name = "chkRep02"
        Me.chkRep02.Size = New System.Drawing.Size(144, 17)
        Me.chkRep02.TabIndex = 1
        Me.chkRep02.Text = "02  Ventas por categoría"
        Me.ToolTip1.SetToolTip(Me.chkRep02, "02  Ventas por categoría")
        Me.chkRep02.UseVisualStyleBackColor = True
        '
        'chkRep23
        '
        Me.chkRep23.AutoSize = True
        Me.chkRep23.Location = New System.Drawing.Point(9, 441)
        Me.chkRep23.Name = "chkRep23"
        Me.chkRep23.Size = New System.Drawing.Size(74, 17)
        Me.chkRep23.TabIndex = 63
        Me.chkRep23.Text = "23  Bonos"
        Me.ToolTip1.SetToolTip(Me.chkRep23, "23  Bonos")
        Me.chkRep23.UseVisualStyleBackColor = True
        '
        'chkRep24
        '
        Me.chkRep24.AutoSize = True
        Me.chkRep24.Location = New System.Drawing.Point(9, 458)
        Me.chkRep24.Name = "chkRep24"
        Me.chkRep24.Size = New System.Drawing.Size(140, 17)
        Me.chkRep24.TabIndex = 64
        Me.chkRep24.Text = "24  Bonos por vendedor"
        Me.ToolTip1.SetToolTip(Me.chkRep24, "24  Bonos por vendedor")
        Me.chkRep24.UseVisualStyleBackColor = True
        '
        'chkRep14
        '
        Me.chkRep14.AutoSize = True
        Me.chkRep14.Location = New System.Drawing.Point(9, 232)
        Me.chkRep14.Name = "chkRep14"
        Me.chkRep14.Size = New System.Drawing.Size(144, 17)
        Me.chkRep14.TabIndex = 66
        Me.chkRep14.Text = "14  Auditoría de Cuentas"
        Me.ToolTip1.SetToolTip(Me.chkRep14, "14  Auditoría de Cuentas")
        Me.chkRep14.UseVisualStyleBackColor = True
        '
        'chkRep15
        '
        Me.chkRep15.AutoSize = True
        Me.chkRep15.Location = New System.Drawing.Point(9, 280)
        Me.chkRep15.Name = "chkRep15"
        Me.chkRep15.Size = New System.Drawing.Size(117, 17)
        Me.chkRep15.TabIndex = 67
        Me.chkRep15.Text = "15  Corte de Cajero"
        Me.ToolTip1.SetToolTip(Me.chkRep15, "15  Corte de Cajero")
        Me.chkRep15.UseVisualStyleBackColor = True
        '
        'chkRep16
        '
        Me.chkRep16.AutoSize = True
        Me.chkRep16.Location = New System.Drawing.Point(9, 296)
        Me.chkRep16.Name = "chkRep16"
        Me.chkRep16.Size = New System.Drawing.Size(149, 17)
        Me.chkRep16.TabIndex = 68
        Me.chkRep16.Text = "16  Cortesías/descuentos"
        Me.ToolTip1.SetToolTip(Me.chkRep16, "16  Cortesías y descuentos")
        Me.chkRep16.UseVisualStyleBackColor = True
        '
        'chkRep17
        '
        Me.chkRep17.AutoSize = True
        Me.chkRep17.Location = New System.Drawing.Point(9, 328)
        Me.chkRep17.Name = "chkRep17"
        Me.chkRep17.Size = New System.Drawing.Size(114, 17)
        Me.chkRep17.TabIndex = 69
        Me.chkRep17.Text = "17  Cancelaciones"
        Me.ToolTip1.SetToolTip(Me.chkRep17, "17  Cancelaciones")
        Me.chkRep17.UseVisualStyleBackColor = True
        '
        'chkRep18
        '
        Me.chkRep18.AutoSize = True
        Me.chkRep18.Location = New System.Drawing.Point(9, 360)
        Me.chkRep18.Name = "chkRep18"
        Me.chkRep18.Size = New System.Drawing.Size(114, 17)
        Me.chkRep18.TabIndex = 70
        Me.chkRep18.Text = "18  Transferencias"
        Me.ToolTip1.SetToolTip(Me.chkRep18, "18  Transferencias")
        Me.chkRep18.UseVisualStyleBackColor = True
        '
        'chkRep25
        '
        Me.chkRep25.AutoSize = True
        Me.chkRep25.Location = New System.Drawing.Point(9, 474)
        Me.chkRep25.Name = "chkRep25"
        Me.chkRep25.Size = New System.Drawing.Size(124, 17)
        Me.chkRep25.TabIndex = 76
        Me.chkRep25.Text = "25  Cuentas Abiertas"
        Me.ToolTip1.SetToolTip(Me.chkRep25, "25  Cuentas Abiertas")
        Me.chkRep25.UseVisualStyleBackColor = True
        '
        'chkRep26
        '
        Me.chkRep26.AutoSize = True
        Me.chkRep26.Location = New System.Drawing.Point(9, 490)
        Me.chkRep26.Name = "chkRep26"
        Me.chkRep26.Size = New System.Drawing.Size(115, 17)
        Me.chkRep26.TabIndex = 77
        Me.chkRep26.Text = "26  Ventas por tipo"
        Me.ToolTip1.SetToolTip(Me.chkRep26, "26  Ventas por tipo")
        Me.chkRep26.UseVisualStyleBackColor = True
        '
        'chk16Alert
        '
        Me.chk16Alert.AutoSize = True
        Me.chk16Alert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk16Alert.ForeColor = System.Drawing.Color.Red
        Me.chk16Alert.Location = New System.Drawing.Point(9, 312)
        Me.chk16Alert.Name = "chk16Alert"
        Me.chk16Alert.Size = New System.Drawing.Size(236, 17)
        Me.chk16Alert.TabIndex = 90
        Me.chk16Alert.Text = "     Alerta. Enviar por correo cortesías y desc"
        Me.ToolTip1.SetToolTip(Me.chk16Alert, "Alerta de cortesias y descuentoss.  Recibir correo al aplicar.")
        Me.chk16Alert.UseVisualStyleBackColor = True
        '
        'chk17Alert
        '
        Me.chk17Alert.AutoSize = True
        Me.chk17Alert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk17Alert.ForeColor = System.Drawing.Color.Red
        Me.chk17Alert.Location = New System.Drawing.Point(9, 344)
        Me.chk17Alert.Name = "chk17Alert"
        Me.chk17Alert.Size = New System.Drawing.Size(227, 17)
        Me.chk17Alert.TabIndex = 91
        Me.chk17Alert.Text = "     Alerta. Enviar por correo cancelaciones"
        Me.ToolTip1.SetToolTip(Me.chk17Alert, "Alerta de cancelaciones.  Recibir correo al aplicar.")
        Me.chk17Alert.UseVisualStyleBackColor = True
        '
        'chkAudTie
        '
        Me.chkAudTie.AutoSize = True
        Me.chkAudTie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAudTie.ForeColor = System.Drawing.Color.Black
        Me.chkAudTie.Location = New System.Drawing.Point(9, 248)
        Me.chkAudTie.Name = "chkAudTie"
        Me.chkAudTie.Size = New System.Drawing.Size(136, 17)
        Me.chkAudTie.TabIndex = 92
        Me.chkAudTie.Text = "     Auditoria de tiempos"
        Me.ToolTip1.SetToolTip(Me.chkAudTie, "Auditoria de tiempos")
        Me.chkAudTie.UseVisualStyleBackColor = True
        '
        'chkAudCob
        '
        Me.chkAudCob.AutoSize = True
        Me.chkAudCob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAudCob.ForeColor = System.Drawing.Color.Black
        Me.chkAudCob.Location = New System.Drawing.Point(9, 264)
        Me.chkAudCob.Name = "chkAudCob"
        Me.chkAudCob.Size = New System.Drawing.Size(181, 17)
        Me.chkAudCob.TabIndex = 96
        Me.chkAudCob.Text = "     Auditoria de cuentas y cobros"
        Me.ToolTip1.SetToolTip(Me.chkAudCob, "Auditoria de cuentas y cobros")
        Me.chkAudCob.UseVisualStyleBackColor = True
        '
        'chk06Sc
        '
        Me.chk06Sc.AutoSize = True
        Me.chk06Sc.Location = New System.Drawing.Point(43, 103)
        Me.chk06Sc.Name = "chk06Sc"
        Me.chk06Sc.Size = New System.Drawing.Size(123, 17)
        Me.chk06Sc.TabIndex = 97
        Me.chk06Sc.Text = "Exhibir sólo cantidad"
        Me.ToolTip1.SetToolTip(Me.chk06Sc, "Exhibir sólo cantidad")
        Me.chk06Sc.UseVisualStyleBackColor = True
        '
        'chkRep03
        '
        Me.chkRep03.AutoSize = True
        Me.chkRep03.Location = New System.Drawing.Point(9, 39)
        Me.chkRep03.Name = "chkRep03"
        Me.chkRep03.Size = New System.Drawing.Size(161, 17)
        Me.chkRep03.TabIndex = 2
        Me.chkRep03.Text = "03  Ventas por subcategoría"
        Me.ToolTip1.SetToolTip(Me.chkRep03, "03  Ventas por subcategoría")
        Me.chkRep03.UseVisualStyleBackColor = True
        '
        'chkRep04
        '
        Me.chkRep04.AutoSize = True
        Me.chkRep04.Location = New System.Drawing.Point(9, 55)
        Me.chkRep04.Name = "chkRep04"
        Me.chkRep04.Size = New System.Drawing.Size(121, 17)
        Me.chkRep04.TabIndex = 3
        Me.chkRep04.Text = "04  Ventas por Hora"
        Me.ToolTip1.SetToolTip(Me.chkRep04, "04  Ventas por Hora")
        Me.chkRep04.UseVisualStyleBackColor = True
        '
        'chkRep05
        '
        Me.chkRep05.AutoSize = True
        Me.chkRep05.Location = New System.Drawing.Point(9, 71)
        Me.chkRep05.Name = "chkRep05"
        Me.chkRep05.Size = New System.Drawing.Size(157, 17)
        Me.chkRep05.TabIndex = 4
        Me.chkRep05.Text = "05  Ventas por Clasificación"
        Me.ToolTip1.SetToolTip(Me.chkRep05, "05  Ventas por Clasificación")
        Me.chkRep05.UseVisualStyleBackColor = True
        '
        'chkRep06
        '
        Me.chkRep06.AutoSize = True
        Me.chkRep06.Location = New System.Drawing.Point(9, 87)
        Me.chkRep06.Name = "chkRep06"
        Me.chkRep06.Size = New System.Drawing.Size(113, 17)
        Me.chkRep06.TabIndex = 5
        Me.chkRep06.Text = "06  Ventas por Plu"
        Me.ToolTip1.SetToolTip(Me.chkRep06, "06  Ventas por Plu")
        Me.chkRep06.UseVisualStyleBackColor = True
        '
        'chkRep07
        '
        Me.chkRep07.AutoSize = True
        Me.chkRep07.Location = New System.Drawing.Point(9, 120)
        Me.chkRep07.Name = "chkRep07"
        Me.chkRep07.Size = New System.Drawing.Size(149, 17)
        Me.chkRep07.TabIndex = 52
        Me.chkRep07.Text = "07  Venta de Plus por Pos"
        Me.ToolTip1.SetToolTip(Me.chkRep07, "07  Venta de Plus por Pos")
        Me.chkRep07.UseVisualStyleBackColor = True
        '
        'chkRep08
        '
        Me.chkRep08.AutoSize = True
        Me.chkRep08.Location = New System.Drawing.Point(9, 136)
        Me.chkRep08.Name = "chkRep08"
        Me.chkRep08.Size = New System.Drawing.Size(190, 17)
        Me.chkRep08.TabIndex = 53
        Me.chkRep08.Text = "08  Venta de Plus por Localización"
        Me.ToolTip1.SetToolTip(Me.chkRep08, "08  Venta de Plus por Localización")
        Me.chkRep08.UseVisualStyleBackColor = True
        '
        'chkRep09
        '
        Me.chkRep09.AutoSize = True
        Me.chkRep09.Location = New System.Drawing.Point(9, 152)
        Me.chkRep09.Name = "chkRep09"
        Me.chkRep09.Size = New System.Drawing.Size(164, 17)
        Me.chkRep09.TabIndex = 54
        Me.chkRep09.Text = "09  Venta de Plus por Tarjeta"
        Me.ToolTip1.SetToolTip(Me.chkRep09, "09  Venta de Plus por Tarjeta")
        Me.chkRep09.UseVisualStyleBackColor = True
        '
        'chkRep10
        '
        Me.chkRep10.AutoSize = True
        Me.chkRep10.Location = New System.Drawing.Point(9, 168)
        Me.chkRep10.Name = "chkRep10"
        Me.chkRep10.Size = New System.Drawing.Size(175, 17)
        Me.chkRep10.TabIndex = 55
        Me.chkRep10.Text = "10  Alto Movimiento por Importe"
        Me.ToolTip1.SetToolTip(Me.chkRep10, "10  Alto Movimiento por Importe")
        Me.chkRep10.UseVisualStyleBackColor = True
        '
        'chkRep12
        '
        Me.chkRep12.AutoSize = True
        Me.chkRep12.Location = New System.Drawing.Point(9, 200)
        Me.chkRep12.Name = "chkRep12"
        Me.chkRep12.Size = New System.Drawing.Size(189, 17)
        Me.chkRep12.TabIndex = 56
        Me.chkRep12.Text = "12  Ventas por empleado que abre"
        Me.ToolTip1.SetToolTip(Me.chkRep12, "12  Ventas por empleado que abre")
        Me.chkRep12.UseVisualStyleBackColor = True
        '
        'chkRep13
        '
        Me.chkRep13.AutoSize = True
        Me.chkRep13.Location = New System.Drawing.Point(9, 216)
        Me.chkRep13.Name = "chkRep13"
        Me.chkRep13.Size = New System.Drawing.Size(201, 17)
        Me.chkRep13.TabIndex = 57
        Me.chkRep13.Text = "13  Ventas por empleado que ordena"
        Me.ToolTip1.SetToolTip(Me.chkRep13, "13  Ventas por empleado que ordena")
        Me.chkRep13.UseVisualStyleBackColor = True
        '
        'chkRep19
        '
        Me.chkRep19.AutoSize = True
        Me.chkRep19.Location = New System.Drawing.Point(9, 376)
        Me.chkRep19.Name = "chkRep19"
        Me.chkRep19.Size = New System.Drawing.Size(85, 17)
        Me.chkRep19.TabIndex = 58
        Me.chkRep19.Text = "19  Propinas"
        Me.ToolTip1.SetToolTip(Me.chkRep19, "19  Propinas ")
        Me.chkRep19.UseVisualStyleBackColor = True
        '
        'chkRep20
        '
        Me.chkRep20.AutoSize = True
        Me.chkRep20.Location = New System.Drawing.Point(9, 392)
        Me.chkRep20.Name = "chkRep20"
        Me.chkRep20.Size = New System.Drawing.Size(140, 17)
        Me.chkRep20.TabIndex = 59
        Me.chkRep20.Text = "20  Propinas por mesero"
        Me.ToolTip1.SetToolTip(Me.chkRep20, "20  Propinas por Mesero")
        Me.chkRep20.UseVisualStyleBackColor = True
        '
        'chkRep11
        '
        Me.chkRep11.AutoSize = True
        Me.chkRep11.Location = New System.Drawing.Point(9, 184)
        Me.chkRep11.Name = "chkRep11"
        Me.chkRep11.Size = New System.Drawing.Size(182, 17)
        Me.chkRep11.TabIndex = 60
        Me.chkRep11.Text = "11  Alto Movimiento por Cantidad"
        Me.ToolTip1.SetToolTip(Me.chkRep11, "11  Alto Movimiento por Cantidad")
        Me.chkRep11.UseVisualStyleBackColor = True
        '
        'chkRep21
        '
        Me.chkRep21.AutoSize = True
        Me.chkRep21.Location = New System.Drawing.Point(9, 409)
        Me.chkRep21.Name = "chkRep21"
        Me.chkRep21.Size = New System.Drawing.Size(97, 17)
        Me.chkRep21.TabIndex = 61
        Me.chkRep21.Text = "21  Comisiones"
        Me.ToolTip1.SetToolTip(Me.chkRep21, "21  Comisiones")
        Me.chkRep21.UseVisualStyleBackColor = True
        '
        'chkRep22
        '
        Me.chkRep22.AutoSize = True
        Me.chkRep22.Location = New System.Drawing.Point(9, 425)
        Me.chkRep22.Name = "chkRep22"
        Me.chkRep22.Size = New System.Drawing.Size(152, 17)
        Me.chkRep22.TabIndex = 62
        Me.chkRep22.Text = "22  Comisiones por mesero"
        Me.ToolTip1.SetToolTip(Me.chkRep22, "22  Comisiones por mesero")
        Me.chkRep22.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(513, 534)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Nota:  Opciones recomendadas"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdEmp
        '
        Me.grdEmp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdEmp.CaptionForeColor = System.Drawing.Color.White
        Me.grdEmp.CaptionVisible = False
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(396, 5)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(340, 496)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Nombre, Me.Aut})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'fraVecEmpPos1
        '
        Me.fraVecEmpPos1.Controls.Add(Me.chkP10)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP9)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP8)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP7)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP6)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP5)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP4)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP3)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP2)
        Me.fraVecEmpPos1.Controls.Add(Me.chkP1)
        Me.fraVecEmpPos1.Location = New System.Drawing.Point(6, 149)
        Me.fraVecEmpPos1.Name = "fraVecEmpPos1"
        Me.fraVecEmpPos1.Size = New System.Drawing.Size(183, 52)
        Me.fraVecEmpPos1.TabIndex = 113
        Me.fraVecEmpPos1.TabStop = False
        Me.fraVecEmpPos1.Text = "Terminales Pos no autorizadas"
        '
        'fraVecEmpPos2
        '
        Me.fraVecEmpPos2.Controls.Add(Me.chkP20)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP19)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP18)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP17)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP16)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP15)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP14)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP13)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP12)
        Me.fraVecEmpPos2.Controls.Add(Me.chkP11)
        Me.fraVecEmpPos2.Location = New System.Drawing.Point(207, 149)
        Me.fraVecEmpPos2.Name = "fraVecEmpPos2"
        Me.fraVecEmpPos2.Size = New System.Drawing.Size(179, 52)
        Me.fraVecEmpPos2.TabIndex = 114
        Me.fraVecEmpPos2.TabStop = False
        Me.fraVecEmpPos2.Text = "Terminales Pos no autorizadas"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(7, 54)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(757, 579)
        Me.TabControl1.TabIndex = 116
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.lblReg)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.fraVecEmpPos2)
        Me.TabPage1.Controls.Add(Me.btnAct)
        Me.TabPage1.Controls.Add(Me.fraVecEmpPos1)
        Me.TabPage1.Controls.Add(Me.grdEmp)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(749, 553)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Altas"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(234, 245)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(141, 164)
        Me.GroupBox4.TabIndex = 115
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Autorizaciones"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(7, 141)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "9  Gerente"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(7, 128)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "8  Mesero"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(7, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 13)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "7  Envío de reportes"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(7, 101)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "6  Vendedor"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(7, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "5  Cajero"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(7, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "4  Cantinero"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(7, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "3  Promotor / Repartidor"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(7, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "2  Cuentas individuales"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(7, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "1  Cuentas generales"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(7, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "0  Sólo entradas y salidas"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtMaxCta)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.chkCaj2)
        Me.Panel2.Controls.Add(Me.txtCve)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.txtNomL)
        Me.Panel2.Controls.Add(Me.chkCaj1)
        Me.Panel2.Controls.Add(Me.txtNomC)
        Me.Panel2.Controls.Add(Me.txtDup)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.PicDup)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.chkDup)
        Me.Panel2.Controls.Add(Me.cmbAut)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.chkAct)
        Me.Panel2.Controls.Add(Me.txtMaxEfe)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtEmail)
        Me.Panel2.Controls.Add(Me.txtPsw)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.chkTur)
        Me.Panel2.Location = New System.Drawing.Point(6, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 115)
        Me.Panel2.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.lblEmpx)
        Me.TabPage2.Controls.Add(Me.lblPluX)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.fraChkBox)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(749, 553)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'lblEmpx
        '
        Me.lblEmpx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpx.ForeColor = System.Drawing.Color.Blue
        Me.lblEmpx.Location = New System.Drawing.Point(12, 532)
        Me.lblEmpx.Name = "lblEmpx"
        Me.lblEmpx.Size = New System.Drawing.Size(672, 18)
        Me.lblEmpx.TabIndex = 161
        Me.lblEmpx.Text = "EMPLEADO"
        Me.lblEmpx.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPluX
        '
        Me.lblPluX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluX.ForeColor = System.Drawing.Color.Blue
        Me.lblPluX.Location = New System.Drawing.Point(6, 561)
        Me.lblPluX.Name = "lblPluX"
        Me.lblPluX.Size = New System.Drawing.Size(672, 18)
        Me.lblPluX.TabIndex = 160
        Me.lblPluX.Text = "Label71"
        Me.lblPluX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkActZon)
        Me.Panel3.Controls.Add(Me.chkAbrCaj)
        Me.Panel3.Controls.Add(Me.chkReEnv)
        Me.Panel3.Controls.Add(Me.chkEmail)
        Me.Panel3.Controls.Add(Me.chkAutDscPlu)
        Me.Panel3.Controls.Add(Me.chkModFol)
        Me.Panel3.Controls.Add(Me.chkNoValEfe)
        Me.Panel3.Controls.Add(Me.chkExhCat)
        Me.Panel3.Controls.Add(Me.chkCanCtaCer)
        Me.Panel3.Controls.Add(Me.chkEnvRes)
        Me.Panel3.Location = New System.Drawing.Point(345, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(333, 525)
        Me.Panel3.TabIndex = 2
        '
        'fraChkBox
        '
        Me.fraChkBox.Controls.Add(Me.chkAutCorSku)
        Me.fraChkBox.Controls.Add(Me.chkNoTur)
        Me.fraChkBox.Controls.Add(Me.chkEdoCta)
        Me.fraChkBox.Controls.Add(Me.chkNoImp)
        Me.fraChkBox.Controls.Add(Me.chkNoCorPlu)
        Me.fraChkBox.Controls.Add(Me.chkHorTra)
        Me.fraChkBox.Controls.Add(Me.chkNoExhPluAlCob)
        Me.fraChkBox.Controls.Add(Me.chkCancPed)
        Me.fraChkBox.Controls.Add(Me.chkPrePerNot)
        Me.fraChkBox.Controls.Add(Me.chkNoSalGte)
        Me.fraChkBox.Controls.Add(Me.chkAutCobCta)
        Me.fraChkBox.Controls.Add(Me.chkNoEfeExa)
        Me.fraChkBox.Controls.Add(Me.chkAutCanPlu)
        Me.fraChkBox.Controls.Add(Me.chkSalEmp)
        Me.fraChkBox.Controls.Add(Me.chkTarReqParEnt)
        Me.fraChkBox.Controls.Add(Me.chkHueDigReq)
        Me.fraChkBox.Controls.Add(Me.chkPluTie)
        Me.fraChkBox.Controls.Add(Me.chkHabPluEsp)
        Me.fraChkBox.Controls.Add(Me.chkProRep)
        Me.fraChkBox.Controls.Add(Me.chkHabPrac)
        Me.fraChkBox.Controls.Add(Me.chkSolArq)
        Me.fraChkBox.Controls.Add(Me.chkSolPsw)
        Me.fraChkBox.Controls.Add(Me.chkPunDet)
        Me.fraChkBox.Controls.Add(Me.chkAbrCie)
        Me.fraChkBox.Controls.Add(Me.chkCerDet)
        Me.fraChkBox.Controls.Add(Me.chkRegActa)
        Me.fraChkBox.Controls.Add(Me.chkAutModCre)
        Me.fraChkBox.Controls.Add(Me.chkImpUnaVez)
        Me.fraChkBox.Controls.Add(Me.chkVarNotEnUna)
        Me.fraChkBox.Controls.Add(Me.chkNoExhCta)
        Me.fraChkBox.Controls.Add(Me.chkPerAltModCli)
        Me.fraChkBox.Controls.Add(Me.chkNoExhPluPag)
        Me.fraChkBox.Location = New System.Drawing.Point(6, 4)
        Me.fraChkBox.Name = "fraChkBox"
        Me.fraChkBox.Size = New System.Drawing.Size(333, 525)
        Me.fraChkBox.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.lblEmpy)
        Me.TabPage3.Controls.Add(Me.lblPluY)
        Me.TabPage3.Controls.Add(Me.fraChkBtn2)
        Me.TabPage3.Controls.Add(Me.fraChkBtn)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(749, 553)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Botones"
        '
        'lblEmpy
        '
        Me.lblEmpy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpy.ForeColor = System.Drawing.Color.Blue
        Me.lblEmpy.Location = New System.Drawing.Point(12, 535)
        Me.lblEmpy.Name = "lblEmpy"
        Me.lblEmpy.Size = New System.Drawing.Size(672, 18)
        Me.lblEmpy.TabIndex = 162
        Me.lblEmpy.Text = "EMPLEADO"
        Me.lblEmpy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPluY
        '
        Me.lblPluY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluY.ForeColor = System.Drawing.Color.Blue
        Me.lblPluY.Location = New System.Drawing.Point(6, 561)
        Me.lblPluY.Name = "lblPluY"
        Me.lblPluY.Size = New System.Drawing.Size(672, 18)
        Me.lblPluY.TabIndex = 161
        Me.lblPluY.Text = "Label71"
        Me.lblPluY.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraChkBtn2
        '
        Me.fraChkBtn2.Controls.Add(Me.chkEsp)
        Me.fraChkBtn2.Controls.Add(Me.chkNoSal)
        Me.fraChkBtn2.Controls.Add(Me.chkAltSku)
        Me.fraChkBtn2.Controls.Add(Me.chkAltPlu)
        Me.fraChkBtn2.Controls.Add(Me.chkImpTod)
        Me.fraChkBtn2.Controls.Add(Me.chkReserva)
        Me.fraChkBtn2.Controls.Add(Me.chkAltRes)
        Me.fraChkBtn2.Controls.Add(Me.chkRepDiaAnt)
        Me.fraChkBtn2.Controls.Add(Me.chkResMes)
        Me.fraChkBtn2.Controls.Add(Me.chkAsigPro)
        Me.fraChkBtn2.Location = New System.Drawing.Point(345, 5)
        Me.fraChkBtn2.Name = "fraChkBtn2"
        Me.fraChkBtn2.Size = New System.Drawing.Size(333, 518)
        Me.fraChkBtn2.TabIndex = 1
        '
        'fraChkBtn
        '
        Me.fraChkBtn.Controls.Add(Me.chkSolTar)
        Me.fraChkBtn.Controls.Add(Me.chkHabMinApl)
        Me.fraChkBtn.Controls.Add(Me.chkAbrCajOpc)
        Me.fraChkBtn.Controls.Add(Me.chkHabCerApl)
        Me.fraChkBtn.Controls.Add(Me.chkHabImpDup)
        Me.fraChkBtn.Controls.Add(Me.chkHabTrfCta)
        Me.fraChkBtn.Controls.Add(Me.chkHabCtaAut)
        Me.fraChkBtn.Controls.Add(Me.chkInvIni)
        Me.fraChkBtn.Controls.Add(Me.chkHabSepNot)
        Me.fraChkBtn.Controls.Add(Me.chkPluAgo)
        Me.fraChkBtn.Controls.Add(Me.chkModTip)
        Me.fraChkBtn.Controls.Add(Me.chkHabLibConEmp)
        Me.fraChkBtn.Controls.Add(Me.chkTabPre)
        Me.fraChkBtn.Controls.Add(Me.chkHabCtaAbi)
        Me.fraChkBtn.Controls.Add(Me.chkRedImp)
        Me.fraChkBtn.Controls.Add(Me.chkHabCre)
        Me.fraChkBtn.Controls.Add(Me.chkAsiNom)
        Me.fraChkBtn.Controls.Add(Me.chkHabVtaTel)
        Me.fraChkBtn.Controls.Add(Me.chkFac)
        Me.fraChkBtn.Controls.Add(Me.chkHabImp)
        Me.fraChkBtn.Controls.Add(Me.chkAltHue)
        Me.fraChkBtn.Controls.Add(Me.chkHabReo)
        Me.fraChkBtn.Controls.Add(Me.chkConRecetas)
        Me.fraChkBtn.Controls.Add(Me.chkHabPer)
        Me.fraChkBtn.Controls.Add(Me.chkHabNot)
        Me.fraChkBtn.Controls.Add(Me.chkArqCaj)
        Me.fraChkBtn.Controls.Add(Me.chkMemo)
        Me.fraChkBtn.Controls.Add(Me.chkBasMan)
        Me.fraChkBtn.Controls.Add(Me.chkImpConsol)
        Me.fraChkBtn.Controls.Add(Me.chkESEfectivo)
        Me.fraChkBtn.Controls.Add(Me.chkCancCta)
        Me.fraChkBtn.Controls.Add(Me.chkAdmMesas)
        Me.fraChkBtn.Location = New System.Drawing.Point(6, 5)
        Me.fraChkBtn.Name = "fraChkBtn"
        Me.fraChkBtn.Size = New System.Drawing.Size(333, 518)
        Me.fraChkBtn.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.lblEmpz)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.lblPluZ)
        Me.TabPage4.Controls.Add(Me.fraRep2)
        Me.TabPage4.Controls.Add(Me.fraRep)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(749, 553)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Reportes"
        '
        'lblEmpz
        '
        Me.lblEmpz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpz.ForeColor = System.Drawing.Color.Blue
        Me.lblEmpz.Location = New System.Drawing.Point(31, 533)
        Me.lblEmpz.Name = "lblEmpz"
        Me.lblEmpz.Size = New System.Drawing.Size(672, 18)
        Me.lblEmpz.TabIndex = 163
        Me.lblEmpz.Text = "EMPLEADO"
        Me.lblEmpz.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkRep50)
        Me.Panel1.Controls.Add(Me.chk49Alert)
        Me.Panel1.Controls.Add(Me.chkRep49)
        Me.Panel1.Location = New System.Drawing.Point(491, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 527)
        Me.Panel1.TabIndex = 162
        '
        'lblPluZ
        '
        Me.lblPluZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluZ.ForeColor = System.Drawing.Color.Blue
        Me.lblPluZ.Location = New System.Drawing.Point(6, 561)
        Me.lblPluZ.Name = "lblPluZ"
        Me.lblPluZ.Size = New System.Drawing.Size(672, 16)
        Me.lblPluZ.TabIndex = 161
        Me.lblPluZ.Text = "Label71"
        Me.lblPluZ.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraRep2
        '
        Me.fraRep2.Controls.Add(Me.chkGraVta)
        Me.fraRep2.Controls.Add(Me.chkRep40)
        Me.fraRep2.Controls.Add(Me.chkRep36)
        Me.fraRep2.Controls.Add(Me.chkRep48)
        Me.fraRep2.Controls.Add(Me.chkRep42)
        Me.fraRep2.Controls.Add(Me.chkTrab)
        Me.fraRep2.Controls.Add(Me.chkRep45)
        Me.fraRep2.Controls.Add(Me.chkRep39)
        Me.fraRep2.Controls.Add(Me.chkRep43)
        Me.fraRep2.Controls.Add(Me.chkRep35)
        Me.fraRep2.Controls.Add(Me.chk47Alert)
        Me.fraRep2.Controls.Add(Me.chkRep37)
        Me.fraRep2.Controls.Add(Me.chkRep44)
        Me.fraRep2.Controls.Add(Me.chkRep27)
        Me.fraRep2.Controls.Add(Me.chkRep38)
        Me.fraRep2.Controls.Add(Me.chkRep46)
        Me.fraRep2.Controls.Add(Me.chkRepEje)
        Me.fraRep2.Controls.Add(Me.chkRep47)
        Me.fraRep2.Controls.Add(Me.chkRep34)
        Me.fraRep2.Controls.Add(Me.chkRep33)
        Me.fraRep2.Controls.Add(Me.chkConPun)
        Me.fraRep2.Controls.Add(Me.chkCompVta)
        Me.fraRep2.Controls.Add(Me.chkRep41)
        Me.fraRep2.Controls.Add(Me.chkSolCms)
        Me.fraRep2.Controls.Add(Me.chkRep32)
        Me.fraRep2.Controls.Add(Me.chkRep28)
        Me.fraRep2.Controls.Add(Me.chkRep31)
        Me.fraRep2.Controls.Add(Me.chkRep29)
        Me.fraRep2.Controls.Add(Me.chkRep30)
        Me.fraRep2.Controls.Add(Me.chkVtaEmp)
        Me.fraRep2.Controls.Add(Me.chkVtaTot)
        Me.fraRep2.Location = New System.Drawing.Point(257, 3)
        Me.fraRep2.Name = "fraRep2"
        Me.fraRep2.Size = New System.Drawing.Size(230, 527)
        Me.fraRep2.TabIndex = 1
        '
        'fraRep
        '
        Me.fraRep.Controls.Add(Me.chkRep01)
        Me.fraRep.Controls.Add(Me.chkRep02)
        Me.fraRep.Controls.Add(Me.chkRep03)
        Me.fraRep.Controls.Add(Me.chkRep04)
        Me.fraRep.Controls.Add(Me.chkRep05)
        Me.fraRep.Controls.Add(Me.chkRep06)
        Me.fraRep.Controls.Add(Me.chkAudCob)
        Me.fraRep.Controls.Add(Me.chk06Sc)
        Me.fraRep.Controls.Add(Me.chkRep07)
        Me.fraRep.Controls.Add(Me.chk17Alert)
        Me.fraRep.Controls.Add(Me.chkRep08)
        Me.fraRep.Controls.Add(Me.chk16Alert)
        Me.fraRep.Controls.Add(Me.chkRep09)
        Me.fraRep.Controls.Add(Me.chkAudTie)
        Me.fraRep.Controls.Add(Me.chkRep10)
        Me.fraRep.Controls.Add(Me.chkRep11)
        Me.fraRep.Controls.Add(Me.chkRep12)
        Me.fraRep.Controls.Add(Me.chkRep13)
        Me.fraRep.Controls.Add(Me.chkRep14)
        Me.fraRep.Controls.Add(Me.chkRep15)
        Me.fraRep.Controls.Add(Me.chkRep16)
        Me.fraRep.Controls.Add(Me.chkRep17)
        Me.fraRep.Controls.Add(Me.chkRep26)
        Me.fraRep.Controls.Add(Me.chkRep18)
        Me.fraRep.Controls.Add(Me.chkRep25)
        Me.fraRep.Controls.Add(Me.chkRep19)
        Me.fraRep.Controls.Add(Me.chkRep20)
        Me.fraRep.Controls.Add(Me.chkRep21)
        Me.fraRep.Controls.Add(Me.chkRep24)
        Me.fraRep.Controls.Add(Me.chkRep22)
        Me.fraRep.Controls.Add(Me.chkRep23)
        Me.fraRep.Location = New System.Drawing.Point(6, 3)
        Me.fraRep.Name = "fraRep"
        Me.fraRep.Size = New System.Drawing.Size(250, 527)
        Me.fraRep.TabIndex = 0
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(7, 640)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 128
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.CalendarioToolStripButton, Me.EstadisticaToolStripButton, Me.HuellaToolStripButton1, Me.ImportarToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(763, 44)
        Me.ToolStrip1.TabIndex = 129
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
        'CalendarioToolStripButton
        '
        Me.CalendarioToolStripButton.Image = CType(resources.GetObject("CalendarioToolStripButton.Image"), System.Drawing.Image)
        Me.CalendarioToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalendarioToolStripButton.Name = "CalendarioToolStripButton"
        Me.CalendarioToolStripButton.Size = New System.Drawing.Size(56, 41)
        Me.CalendarioToolStripButton.Text = "Horarios"
        Me.CalendarioToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'EstadisticaToolStripButton
        '
        Me.EstadisticaToolStripButton.Image = CType(resources.GetObject("EstadisticaToolStripButton.Image"), System.Drawing.Image)
        Me.EstadisticaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EstadisticaToolStripButton.Name = "EstadisticaToolStripButton"
        Me.EstadisticaToolStripButton.Size = New System.Drawing.Size(66, 41)
        Me.EstadisticaToolStripButton.Text = "Estadistica"
        Me.EstadisticaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EstadisticaToolStripButton.ToolTipText = "Asignar reportes de Auditoría y Estadistica"
        '
        'HuellaToolStripButton1
        '
        Me.HuellaToolStripButton1.Image = CType(resources.GetObject("HuellaToolStripButton1.Image"), System.Drawing.Image)
        Me.HuellaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HuellaToolStripButton1.Name = "HuellaToolStripButton1"
        Me.HuellaToolStripButton1.Size = New System.Drawing.Size(45, 41)
        Me.HuellaToolStripButton1.Text = "Huella"
        Me.HuellaToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImportarToolStripButton1
        '
        Me.ImportarToolStripButton1.Image = CType(resources.GetObject("ImportarToolStripButton1.Image"), System.Drawing.Image)
        Me.ImportarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarToolStripButton1.Name = "ImportarToolStripButton1"
        Me.ImportarToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImportarToolStripButton1.Text = "Importar"
        Me.ImportarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarToolStripButton1.Visible = False
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Emp"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Nombre del empleado"
        Me.Nombre.MappingName = "aNomL"
        Me.Nombre.NullText = ""
        Me.Nombre.Width = 239
        '
        'Aut
        '
        Me.Aut.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Aut.Format = ""
        Me.Aut.FormatInfo = Nothing
        Me.Aut.HeaderText = "Aut"
        Me.Aut.MappingName = "aAut"
        Me.Aut.NullText = ""
        Me.Aut.ReadOnly = True
        Me.Aut.Width = 40
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(9, 488)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(240, 13)
        Me.Label24.TabIndex = 126
        Me.Label24.Text = "Mayor de 9000 reservado para crédito en CEDIS "
        '
        'frmPdv_AltaEmpleados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkBorTodo)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaEmpleados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Nova  -  Alta de Empleados"
        Me.cmsConEmp.ResumeLayout(False)
        CType(Me.PicDup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraVecEmpPos1.ResumeLayout(False)
        Me.fraVecEmpPos1.PerformLayout()
        Me.fraVecEmpPos2.ResumeLayout(False)
        Me.fraVecEmpPos2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.fraChkBox.ResumeLayout(False)
        Me.fraChkBox.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.fraChkBtn2.ResumeLayout(False)
        Me.fraChkBtn2.PerformLayout()
        Me.fraChkBtn.ResumeLayout(False)
        Me.fraChkBtn.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fraRep2.ResumeLayout(False)
        Me.fraRep2.PerformLayout()
        Me.fraRep.ResumeLayout(False)
        Me.fraRep.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
