Partial Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_ReimprimirCtasCerr))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdCta = New System.Windows.Forms.DataGridView()
        Me.Cta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MinEsp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Per = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Con = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Soc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Subt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Caj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaCta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaEmp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Env = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipVta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaAbi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FolTxt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Porp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c92 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c93 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c97 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c98 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c99 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VtaTot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VtaNet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EfeNet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tip = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesTip = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Muj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fwd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumNot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaEsEfe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaWeb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FecImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TarCer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalCer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagCer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TarPun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalPun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaMan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGridView()
        Me.Can = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorOrd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomPluL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotVta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ptr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Modif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDsc = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.lblProp = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSubTot = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCan = New System.Windows.Forms.Label()
        Me.lblLin = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnLimp = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.lblPluPag = New System.Windows.Forms.Label()
        Me.lblPag = New System.Windows.Forms.Label()
        Me.grdPag = New System.Windows.Forms.DataGridView()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PluPag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PtrPag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblPagado = New System.Windows.Forms.Label()
        Me.lblCambio = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPagos = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblCli = New System.Windows.Forms.Label()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.lblFolio = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.chkM = New System.Windows.Forms.CheckBox()
        Me.btnDuplicado = New System.Windows.Forms.Button()
        Me.btnInsFec = New System.Windows.Forms.Button()
        Me.btnImpTod = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCta
        '
        Me.grdCta.BackgroundColor = System.Drawing.Color.White
        Me.grdCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cta, Me.Hor, Me.MinEsp, Me.NomCta, Me.Pos, Me.Per, Me.Nota, Me.Loc, Me.Abr, Me.NomC, Me.Dia, Me.Fec, Me.Con, Me.Cla, Me.Soc, Me.Subt, Me.Iva, Me.Cre, Me.Cam, Me.Caj, Me.Fol, Me.HorC, Me.StaCta, Me.NomL, Me.StaEmp, Me.Env, Me.NumImp, Me.Cli, Me.TipVta, Me.StaAbi, Me.FolTxt, Me.Porp, Me.c91, Me.c92, Me.c93, Me.c94, Me.c95, Me.c96, Me.c97, Me.c98, Me.c99, Me.VtaTot, Me.VtaNet, Me.EfeNet, Me.Tip, Me.DesTip, Me.Hom, Me.Muj, Me.Fwd, Me.NumNot, Me.StaEsEfe, Me.Column3, Me.Column1, Me.Column2, Me.StaWeb, Me.FecImp, Me.TarCer, Me.SalCer, Me.PagCer, Me.TarPun, Me.SalPun, Me.StaMan, Me.Column4})
        Me.grdCta.Location = New System.Drawing.Point(5, 43)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.RowHeadersWidth = 24
        Me.grdCta.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCta.RowTemplate.Height = 30
        Me.grdCta.RowTemplate.ReadOnly = True
        Me.grdCta.Size = New System.Drawing.Size(500, 501)
        Me.grdCta.TabIndex = 63
        '
        'Cta
        '
        Me.Cta.DataPropertyName = "aCta"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Cta.DefaultCellStyle = DataGridViewCellStyle1
        Me.Cta.HeaderText = "  Cuenta"
        Me.Cta.Name = "Cta"
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 72
        '
        'Hor
        '
        Me.Hor.DataPropertyName = "aHor"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Hor.DefaultCellStyle = DataGridViewCellStyle11
        Me.Hor.HeaderText = "Hora"
        Me.Hor.Name = "Hor"
        Me.Hor.ReadOnly = True
        Me.Hor.Visible = False
        Me.Hor.Width = 50
        '
        'MinEsp
        '
        Me.MinEsp.DataPropertyName = "aMinEsp"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MinEsp.DefaultCellStyle = DataGridViewCellStyle12
        Me.MinEsp.HeaderText = "Min"
        Me.MinEsp.Name = "MinEsp"
        Me.MinEsp.ReadOnly = True
        Me.MinEsp.Visible = False
        Me.MinEsp.Width = 50
        '
        'NomCta
        '
        Me.NomCta.DataPropertyName = "aNomCta"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomCta.DefaultCellStyle = DataGridViewCellStyle13
        Me.NomCta.HeaderText = "Nombre de la cuenta"
        Me.NomCta.Name = "NomCta"
        Me.NomCta.ReadOnly = True
        Me.NomCta.Visible = False
        Me.NomCta.Width = 152
        '
        'Pos
        '
        Me.Pos.DataPropertyName = "aPos"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Pos.DefaultCellStyle = DataGridViewCellStyle14
        Me.Pos.HeaderText = "Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.ReadOnly = True
        Me.Pos.Visible = False
        Me.Pos.Width = 45
        '
        'Per
        '
        Me.Per.DataPropertyName = "aPer"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Per.DefaultCellStyle = DataGridViewCellStyle15
        Me.Per.HeaderText = "Per"
        Me.Per.Name = "Per"
        Me.Per.ReadOnly = True
        Me.Per.Width = 40
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle16
        Me.Nota.HeaderText = "Not"
        Me.Nota.Name = "Nota"
        Me.Nota.ReadOnly = True
        Me.Nota.Visible = False
        Me.Nota.Width = 45
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle17
        Me.Loc.HeaderText = "Loc"
        Me.Loc.Name = "Loc"
        Me.Loc.ReadOnly = True
        Me.Loc.Visible = False
        Me.Loc.Width = 35
        '
        'Abr
        '
        Me.Abr.DataPropertyName = "aAbr"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Abr.DefaultCellStyle = DataGridViewCellStyle18
        Me.Abr.HeaderText = " Abre"
        Me.Abr.Name = "Abr"
        Me.Abr.ReadOnly = True
        Me.Abr.Visible = False
        Me.Abr.Width = 57
        '
        'NomC
        '
        Me.NomC.DataPropertyName = "aNomC"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomC.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomC.HeaderText = "      Nombre"
        Me.NomC.Name = "NomC"
        Me.NomC.ReadOnly = True
        Me.NomC.Visible = False
        Me.NomC.Width = 110
        '
        'Dia
        '
        Me.Dia.DataPropertyName = "aDia"
        Me.Dia.HeaderText = "Día"
        Me.Dia.Name = "Dia"
        Me.Dia.ReadOnly = True
        Me.Dia.Visible = False
        Me.Dia.Width = 35
        '
        'Fec
        '
        Me.Fec.DataPropertyName = "aFec"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.Format = "dd/MM/yyyy HH:mm:ss"
        DataGridViewCellStyle19.NullValue = Nothing
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle19
        Me.Fec.HeaderText = "         Fecha                Hora"
        Me.Fec.Name = "Fec"
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 160
        '
        'Con
        '
        Me.Con.DataPropertyName = "aCon"
        Me.Con.HeaderText = "Con"
        Me.Con.Name = "Con"
        Me.Con.Visible = False
        '
        'Cla
        '
        Me.Cla.DataPropertyName = "aCla"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Cla.DefaultCellStyle = DataGridViewCellStyle20
        Me.Cla.HeaderText = " Cla"
        Me.Cla.Name = "Cla"
        Me.Cla.ReadOnly = True
        Me.Cla.Visible = False
        Me.Cla.Width = 40
        '
        'Soc
        '
        Me.Soc.DataPropertyName = "aCli"
        Me.Soc.HeaderText = "Cliente"
        Me.Soc.Name = "Soc"
        Me.Soc.Visible = False
        '
        'Subt
        '
        Me.Subt.DataPropertyName = "aSub"
        Me.Subt.HeaderText = "Subtotal"
        Me.Subt.Name = "Subt"
        Me.Subt.Visible = False
        Me.Subt.Width = 95
        '
        'Iva
        '
        Me.Iva.DataPropertyName = "aIva"
        Me.Iva.HeaderText = "Iva"
        Me.Iva.Name = "Iva"
        Me.Iva.Visible = False
        '
        'Cre
        '
        Me.Cre.DataPropertyName = "aCre"
        Me.Cre.HeaderText = "Credito"
        Me.Cre.Name = "Cre"
        Me.Cre.Visible = False
        '
        'Cam
        '
        Me.Cam.DataPropertyName = "aCam"
        Me.Cam.HeaderText = "Cambio"
        Me.Cam.Name = "Cam"
        Me.Cam.Visible = False
        '
        'Caj
        '
        Me.Caj.DataPropertyName = "aCaj"
        Me.Caj.HeaderText = "Cajero"
        Me.Caj.Name = "Caj"
        Me.Caj.Visible = False
        '
        'Fol
        '
        Me.Fol.DataPropertyName = "aFol"
        Me.Fol.HeaderText = "Folio"
        Me.Fol.Name = "Fol"
        Me.Fol.Visible = False
        '
        'HorC
        '
        Me.HorC.DataPropertyName = "aHrc"
        Me.HorC.HeaderText = "Cobro"
        Me.HorC.Name = "HorC"
        Me.HorC.Width = 50
        '
        'StaCta
        '
        Me.StaCta.DataPropertyName = "aStaCta"
        Me.StaCta.HeaderText = "StaCta"
        Me.StaCta.Name = "StaCta"
        Me.StaCta.Visible = False
        '
        'NomL
        '
        Me.NomL.DataPropertyName = "aNomL"
        Me.NomL.HeaderText = "Nombre"
        Me.NomL.Name = "NomL"
        Me.NomL.Visible = False
        '
        'StaEmp
        '
        Me.StaEmp.DataPropertyName = "aStaEmp"
        Me.StaEmp.HeaderText = "StaEmp"
        Me.StaEmp.Name = "StaEmp"
        Me.StaEmp.Visible = False
        '
        'Env
        '
        Me.Env.DataPropertyName = "aEnv"
        Me.Env.HeaderText = "Env"
        Me.Env.Name = "Env"
        Me.Env.Visible = False
        '
        'NumImp
        '
        Me.NumImp.DataPropertyName = "aNumImp"
        Me.NumImp.HeaderText = "NumImp"
        Me.NumImp.Name = "NumImp"
        Me.NumImp.Visible = False
        '
        'Cli
        '
        Me.Cli.DataPropertyName = "aCli"
        Me.Cli.HeaderText = "Cliente"
        Me.Cli.Name = "Cli"
        Me.Cli.Visible = False
        Me.Cli.Width = 20
        '
        'TipVta
        '
        Me.TipVta.DataPropertyName = "aTipVxt"
        Me.TipVta.HeaderText = "T"
        Me.TipVta.Name = "TipVta"
        Me.TipVta.Visible = False
        Me.TipVta.Width = 30
        '
        'StaAbi
        '
        Me.StaAbi.DataPropertyName = "aStaAbi"
        Me.StaAbi.HeaderText = "StaAbi"
        Me.StaAbi.Name = "StaAbi"
        Me.StaAbi.Visible = False
        '
        'FolTxt
        '
        Me.FolTxt.DataPropertyName = "aFolTxt"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FolTxt.DefaultCellStyle = DataGridViewCellStyle3
        Me.FolTxt.HeaderText = "     Folio"
        Me.FolTxt.Name = "FolTxt"
        Me.FolTxt.ReadOnly = True
        Me.FolTxt.Width = 72
        '
        'Porp
        '
        Me.Porp.DataPropertyName = "aPro"
        Me.Porp.HeaderText = "Prop"
        Me.Porp.Name = "Porp"
        Me.Porp.Visible = False
        '
        'c91
        '
        Me.c91.DataPropertyName = "a91"
        Me.c91.HeaderText = "c91"
        Me.c91.Name = "c91"
        Me.c91.Visible = False
        '
        'c92
        '
        Me.c92.DataPropertyName = "a92"
        Me.c92.HeaderText = "c92"
        Me.c92.Name = "c92"
        Me.c92.Visible = False
        '
        'c93
        '
        Me.c93.DataPropertyName = "a93"
        Me.c93.HeaderText = "c93"
        Me.c93.Name = "c93"
        Me.c93.Visible = False
        '
        'c94
        '
        Me.c94.DataPropertyName = "a94"
        Me.c94.HeaderText = "c94"
        Me.c94.Name = "c94"
        Me.c94.Visible = False
        '
        'c95
        '
        Me.c95.DataPropertyName = "a95"
        Me.c95.HeaderText = "c95"
        Me.c95.Name = "c95"
        Me.c95.Visible = False
        '
        'c96
        '
        Me.c96.DataPropertyName = "a96"
        Me.c96.HeaderText = "c96"
        Me.c96.Name = "c96"
        Me.c96.Visible = False
        '
        'c97
        '
        Me.c97.DataPropertyName = "a97"
        Me.c97.HeaderText = "c97"
        Me.c97.Name = "c97"
        Me.c97.Visible = False
        '
        'c98
        '
        Me.c98.DataPropertyName = "a98"
        Me.c98.HeaderText = "c98"
        Me.c98.Name = "c98"
        Me.c98.Visible = False
        '
        'c99
        '
        Me.c99.DataPropertyName = "a99"
        Me.c99.HeaderText = "c99"
        Me.c99.Name = "c99"
        Me.c99.Visible = False
        '
        'VtaTot
        '
        Me.VtaTot.DataPropertyName = "aVtaTot"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "#,##0.00"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.VtaTot.DefaultCellStyle = DataGridViewCellStyle21
        Me.VtaTot.HeaderText = "        Venta"
        Me.VtaTot.Name = "VtaTot"
        Me.VtaTot.ReadOnly = True
        Me.VtaTot.Width = 85
        '
        'VtaNet
        '
        Me.VtaNet.DataPropertyName = "aVtaNet"
        Me.VtaNet.HeaderText = "VtaNet"
        Me.VtaNet.Name = "VtaNet"
        Me.VtaNet.Visible = False
        '
        'EfeNet
        '
        Me.EfeNet.DataPropertyName = "aEfeNet"
        Me.EfeNet.HeaderText = "EfeNet"
        Me.EfeNet.Name = "EfeNet"
        Me.EfeNet.Visible = False
        '
        'Tip
        '
        Me.Tip.DataPropertyName = "aTip"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tip.DefaultCellStyle = DataGridViewCellStyle22
        Me.Tip.HeaderText = "Tip"
        Me.Tip.Name = "Tip"
        Me.Tip.Visible = False
        Me.Tip.Width = 35
        '
        'DesTip
        '
        Me.DesTip.DataPropertyName = "aDesTip"
        Me.DesTip.HeaderText = "Tipo"
        Me.DesTip.Name = "DesTip"
        Me.DesTip.Visible = False
        Me.DesTip.Width = 130
        '
        'Hom
        '
        Me.Hom.DataPropertyName = "aHom"
        Me.Hom.HeaderText = "Hom"
        Me.Hom.Name = "Hom"
        Me.Hom.Visible = False
        '
        'Muj
        '
        Me.Muj.DataPropertyName = "aMuj"
        Me.Muj.HeaderText = "Muj"
        Me.Muj.Name = "Muj"
        Me.Muj.Visible = False
        '
        'Fwd
        '
        Me.Fwd.DataPropertyName = "aFwd"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Fwd.DefaultCellStyle = DataGridViewCellStyle4
        Me.Fwd.HeaderText = "VtaA"
        Me.Fwd.Name = "Fwd"
        Me.Fwd.Visible = False
        Me.Fwd.Width = 40
        '
        'NumNot
        '
        Me.NumNot.DataPropertyName = "aNota"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NumNot.DefaultCellStyle = DataGridViewCellStyle5
        Me.NumNot.HeaderText = "Nota"
        Me.NumNot.Name = "NumNot"
        Me.NumNot.Visible = False
        Me.NumNot.Width = 40
        '
        'StaEsEfe
        '
        Me.StaEsEfe.DataPropertyName = "aStaEsEfe"
        Me.StaEsEfe.HeaderText = "StaEsEfe"
        Me.StaEsEfe.Name = "StaEsEfe"
        Me.StaEsEfe.Visible = False
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "aIvaCalc"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "aNumPro"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "aSubCalc"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'StaWeb
        '
        Me.StaWeb.DataPropertyName = "aStaWeb"
        Me.StaWeb.HeaderText = "Column4"
        Me.StaWeb.Name = "StaWeb"
        Me.StaWeb.Visible = False
        '
        'FecImp
        '
        Me.FecImp.DataPropertyName = "aFecImp"
        Me.FecImp.HeaderText = "Column5"
        Me.FecImp.Name = "FecImp"
        Me.FecImp.Visible = False
        '
        'TarCer
        '
        Me.TarCer.DataPropertyName = "aTarCer"
        Me.TarCer.HeaderText = "Column4"
        Me.TarCer.Name = "TarCer"
        Me.TarCer.Visible = False
        '
        'SalCer
        '
        Me.SalCer.DataPropertyName = "aSalCer"
        Me.SalCer.HeaderText = "Column5"
        Me.SalCer.Name = "SalCer"
        Me.SalCer.Visible = False
        '
        'PagCer
        '
        Me.PagCer.DataPropertyName = "aPagCer"
        Me.PagCer.HeaderText = "Column6"
        Me.PagCer.Name = "PagCer"
        Me.PagCer.Visible = False
        '
        'TarPun
        '
        Me.TarPun.DataPropertyName = "aTarPun"
        Me.TarPun.HeaderText = "Column7"
        Me.TarPun.Name = "TarPun"
        Me.TarPun.Visible = False
        '
        'SalPun
        '
        Me.SalPun.DataPropertyName = "aSalPun"
        Me.SalPun.HeaderText = "Column8"
        Me.SalPun.Name = "SalPun"
        Me.SalPun.Visible = False
        '
        'StaMan
        '
        Me.StaMan.DataPropertyName = "aStaMan"
        Me.StaMan.HeaderText = "Column9"
        Me.StaMan.Name = "StaMan"
        Me.StaMan.Visible = False
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "aHorTot"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.ForeColor = System.Drawing.Color.Black
        Me.lblReg.Location = New System.Drawing.Point(6, 547)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(37, 16)
        Me.lblReg.TabIndex = 110
        Me.lblReg.Text = "5"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.Color.White
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdx.ColumnHeadersHeight = 24
        Me.grdCdx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Can, Me.HorOrd, Me.NomPluL, Me.TotVta, Me.Vod, Me.Ptr, Me.Plu, Me.Modif})
        Me.grdCdx.Location = New System.Drawing.Point(5, 43)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.RowTemplate.Height = 30
        Me.grdCdx.Size = New System.Drawing.Size(408, 230)
        Me.grdCdx.TabIndex = 112
        '
        'Can
        '
        Me.Can.DataPropertyName = "aCan"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.Format = "###0"
        Me.Can.DefaultCellStyle = DataGridViewCellStyle6
        Me.Can.HeaderText = "  C"
        Me.Can.Name = "Can"
        Me.Can.ReadOnly = True
        Me.Can.Width = 47
        '
        'HorOrd
        '
        Me.HorOrd.DataPropertyName = "aHor"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HorOrd.DefaultCellStyle = DataGridViewCellStyle7
        Me.HorOrd.HeaderText = "Hora"
        Me.HorOrd.Name = "HorOrd"
        Me.HorOrd.ReadOnly = True
        Me.HorOrd.Width = 50
        '
        'NomPluL
        '
        Me.NomPluL.DataPropertyName = "aNomL"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomPluL.DefaultCellStyle = DataGridViewCellStyle8
        Me.NomPluL.HeaderText = "                   Descripción"
        Me.NomPluL.Name = "NomPluL"
        Me.NomPluL.ReadOnly = True
        Me.NomPluL.Width = 210
        '
        'TotVta
        '
        Me.TotVta.DataPropertyName = "aSub"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.TotVta.DefaultCellStyle = DataGridViewCellStyle9
        Me.TotVta.HeaderText = "      Importe"
        Me.TotVta.Name = "TotVta"
        Me.TotVta.ReadOnly = True
        Me.TotVta.Width = 80
        '
        'Vod
        '
        Me.Vod.DataPropertyName = "aVod"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Vod.DefaultCellStyle = DataGridViewCellStyle10
        Me.Vod.HeaderText = "Vod"
        Me.Vod.Name = "Vod"
        Me.Vod.ReadOnly = True
        Me.Vod.Visible = False
        Me.Vod.Width = 28
        '
        'Ptr
        '
        Me.Ptr.DataPropertyName = "aPtr"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ptr.DefaultCellStyle = DataGridViewCellStyle23
        Me.Ptr.HeaderText = "Ptr"
        Me.Ptr.Name = "Ptr"
        Me.Ptr.ReadOnly = True
        Me.Ptr.Visible = False
        Me.Ptr.Width = 54
        '
        'Plu
        '
        Me.Plu.DataPropertyName = "aPlu"
        Me.Plu.HeaderText = "Plu"
        Me.Plu.Name = "Plu"
        Me.Plu.Visible = False
        '
        'Modif
        '
        Me.Modif.DataPropertyName = "aMod"
        Me.Modif.HeaderText = "Modif"
        Me.Modif.Name = "Modif"
        Me.Modif.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox1.Controls.Add(Me.grdCta)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 566)
        Me.GroupBox1.TabIndex = 113
        Me.GroupBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(190, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(113, 26)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 117
        Me.PictureBox2.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblDsc)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.lblTot)
        Me.GroupBox2.Controls.Add(Me.lblProp)
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblSubTot)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(524, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(421, 322)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(85, 276)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Descuento"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDsc
        '
        Me.lblDsc.BackColor = System.Drawing.Color.White
        Me.lblDsc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDsc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDsc.ForeColor = System.Drawing.Color.Red
        Me.lblDsc.Location = New System.Drawing.Point(85, 296)
        Me.lblDsc.Name = "lblDsc"
        Me.lblDsc.Size = New System.Drawing.Size(80, 20)
        Me.lblDsc.TabIndex = 121
        Me.lblDsc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(178, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(85, 26)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 118
        Me.PictureBox3.TabStop = False
        '
        'lblTot
        '
        Me.lblTot.BackColor = System.Drawing.Color.White
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.Location = New System.Drawing.Point(314, 296)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 7
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProp
        '
        Me.lblProp.BackColor = System.Drawing.Color.White
        Me.lblProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProp.Location = New System.Drawing.Point(240, 296)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(74, 20)
        Me.lblProp.TabIndex = 6
        Me.lblProp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIva
        '
        Me.lblIva.BackColor = System.Drawing.Color.White
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIva.Location = New System.Drawing.Point(165, 296)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(75, 20)
        Me.lblIva.TabIndex = 5
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SubTotal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSubTot
        '
        Me.lblSubTot.BackColor = System.Drawing.Color.White
        Me.lblSubTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSubTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTot.Location = New System.Drawing.Point(5, 296)
        Me.lblSubTot.Name = "lblSubTot"
        Me.lblSubTot.Size = New System.Drawing.Size(80, 20)
        Me.lblSubTot.TabIndex = 4
        Me.lblSubTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(165, 276)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Iva"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(314, 276)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Total"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(240, 276)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Propina"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCan
        '
        Me.lblCan.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblCan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCan.ForeColor = System.Drawing.Color.Black
        Me.lblCan.Location = New System.Drawing.Point(371, 9)
        Me.lblCan.Name = "lblCan"
        Me.lblCan.Size = New System.Drawing.Size(37, 16)
        Me.lblCan.TabIndex = 120
        Me.lblCan.Text = "5"
        Me.lblCan.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLin
        '
        Me.lblLin.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblLin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLin.ForeColor = System.Drawing.Color.Black
        Me.lblLin.Location = New System.Drawing.Point(334, 9)
        Me.lblLin.Name = "lblLin"
        Me.lblLin.Size = New System.Drawing.Size(37, 16)
        Me.lblLin.TabIndex = 119
        Me.lblLin.Text = "5"
        Me.lblLin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox3.Controls.Add(Me.btnLimp)
        Me.GroupBox3.Controls.Add(Me.btnGrabar)
        Me.GroupBox3.Controls.Add(Me.lblPluPag)
        Me.GroupBox3.Controls.Add(Me.lblPag)
        Me.GroupBox3.Controls.Add(Me.grdPag)
        Me.GroupBox3.Controls.Add(Me.lblCan)
        Me.GroupBox3.Controls.Add(Me.lblLin)
        Me.GroupBox3.Controls.Add(Me.lblPagado)
        Me.GroupBox3.Controls.Add(Me.lblCambio)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblPagos)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.PictureBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(524, 408)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(421, 236)
        Me.GroupBox3.TabIndex = 115
        Me.GroupBox3.TabStop = False
        '
        'btnLimp
        '
        Me.btnLimp.Image = CType(resources.GetObject("btnLimp.Image"), System.Drawing.Image)
        Me.btnLimp.Location = New System.Drawing.Point(116, 9)
        Me.btnLimp.Name = "btnLimp"
        Me.btnLimp.Size = New System.Drawing.Size(35, 35)
        Me.btnLimp.TabIndex = 131
        Me.btnLimp.Visible = False
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(80, 9)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(35, 35)
        Me.btnGrabar.TabIndex = 130
        Me.btnGrabar.Visible = False
        '
        'lblPluPag
        '
        Me.lblPluPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPluPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluPag.ForeColor = System.Drawing.Color.Black
        Me.lblPluPag.Location = New System.Drawing.Point(11, 12)
        Me.lblPluPag.Name = "lblPluPag"
        Me.lblPluPag.Size = New System.Drawing.Size(63, 26)
        Me.lblPluPag.TabIndex = 129
        Me.lblPluPag.Text = "92101"
        Me.lblPluPag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPluPag.Visible = False
        '
        'lblPag
        '
        Me.lblPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPag.ForeColor = System.Drawing.Color.Black
        Me.lblPag.Location = New System.Drawing.Point(11, 185)
        Me.lblPag.Name = "lblPag"
        Me.lblPag.Size = New System.Drawing.Size(37, 16)
        Me.lblPag.TabIndex = 127
        Me.lblPag.Text = "5"
        Me.lblPag.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grdPag
        '
        Me.grdPag.BackgroundColor = System.Drawing.Color.White
        Me.grdPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdPag.ColumnHeadersHeight = 24
        Me.grdPag.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdPag.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Hora, Me.PluPag, Me.Nom, Me.Imp, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.PtrPag})
        Me.grdPag.Location = New System.Drawing.Point(6, 44)
        Me.grdPag.Name = "grdPag"
        Me.grdPag.RowTemplate.Height = 30
        Me.grdPag.Size = New System.Drawing.Size(408, 139)
        Me.grdPag.TabIndex = 126
        '
        'Hora
        '
        Me.Hora.DataPropertyName = "aHor"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.Format = "###0"
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle24
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 50
        '
        'PluPag
        '
        Me.PluPag.DataPropertyName = "aPlu"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PluPag.DefaultCellStyle = DataGridViewCellStyle25
        Me.PluPag.HeaderText = "Plu"
        Me.PluPag.Name = "PluPag"
        Me.PluPag.ReadOnly = True
        Me.PluPag.Width = 60
        '
        'Nom
        '
        Me.Nom.DataPropertyName = "aNom"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nom.DefaultCellStyle = DataGridViewCellStyle26
        Me.Nom.HeaderText = "                               Descripción"
        Me.Nom.Name = "Nom"
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 197
        '
        'Imp
        '
        Me.Imp.DataPropertyName = "aImp"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.Format = "N2"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.Imp.DefaultCellStyle = DataGridViewCellStyle27
        Me.Imp.HeaderText = "      Importe"
        Me.Imp.Name = "Imp"
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "aPro"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn4.HeaderText = "Vod"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 28
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "aPtr"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ptr"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 54
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "aTca"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tipo Cambio"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'PtrPag
        '
        Me.PtrPag.DataPropertyName = "aPtrPag"
        Me.PtrPag.HeaderText = "Column4"
        Me.PtrPag.Name = "PtrPag"
        Me.PtrPag.Visible = False
        '
        'lblPagado
        '
        Me.lblPagado.BackColor = System.Drawing.Color.White
        Me.lblPagado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagado.Location = New System.Drawing.Point(309, 206)
        Me.lblPagado.Name = "lblPagado"
        Me.lblPagado.Size = New System.Drawing.Size(85, 20)
        Me.lblPagado.TabIndex = 125
        Me.lblPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCambio
        '
        Me.lblCambio.BackColor = System.Drawing.Color.White
        Me.lblCambio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCambio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCambio.ForeColor = System.Drawing.Color.Red
        Me.lblCambio.Location = New System.Drawing.Point(224, 206)
        Me.lblCambio.Name = "lblCambio"
        Me.lblCambio.Size = New System.Drawing.Size(85, 20)
        Me.lblCambio.TabIndex = 124
        Me.lblCambio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(139, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 20)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Pagos"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPagos
        '
        Me.lblPagos.BackColor = System.Drawing.Color.White
        Me.lblPagos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagos.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagos.Location = New System.Drawing.Point(139, 206)
        Me.lblPagos.Name = "lblPagos"
        Me.lblPagos.Size = New System.Drawing.Size(85, 20)
        Me.lblPagos.TabIndex = 123
        Me.lblPagos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(224, 186)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 20)
        Me.Label9.TabIndex = 121
        Me.Label9.Text = "Cambio"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(309, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 20)
        Me.Label10.TabIndex = 122
        Me.Label10.Text = "Pagado"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(168, 12)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(85, 26)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 119
        Me.PictureBox4.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Blue
        Me.GroupBox4.Controls.Add(Me.lblCli)
        Me.GroupBox4.Controls.Add(Me.lblTit)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(939, 71)
        Me.GroupBox4.TabIndex = 120
        Me.GroupBox4.TabStop = False
        '
        'lblCli
        '
        Me.lblCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCli.ForeColor = System.Drawing.Color.White
        Me.lblCli.Location = New System.Drawing.Point(261, 46)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(439, 16)
        Me.lblCli.TabIndex = 1
        Me.lblCli.Text = "JUAN PEREZ GOMEZ"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.ForeColor = System.Drawing.Color.White
        Me.lblTit.Location = New System.Drawing.Point(297, 14)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(385, 37)
        Me.lblTit.TabIndex = 0
        Me.lblTit.Text = "DUPLICADO  NOTAS  DE  HOY"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFolio
        '
        Me.lblFolio.BackColor = System.Drawing.Color.Red
        Me.lblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolio.ForeColor = System.Drawing.Color.White
        Me.lblFolio.Location = New System.Drawing.Point(157, 666)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(146, 38)
        Me.lblFolio.TabIndex = 123
        Me.lblFolio.Text = "123456"
        Me.lblFolio.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtpFec
        '
        Me.dtpFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(348, 654)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(163, 38)
        Me.dtpFec.TabIndex = 126
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(108, 692)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(19, 21)
        Me.cmbTipo.TabIndex = 128
        Me.cmbTipo.ValueMember = "0"
        Me.cmbTipo.Visible = False
        '
        'chkM
        '
        Me.chkM.AutoSize = True
        Me.chkM.Location = New System.Drawing.Point(11, 716)
        Me.chkM.Name = "chkM"
        Me.chkM.Size = New System.Drawing.Size(15, 14)
        Me.chkM.TabIndex = 131
        Me.chkM.UseVisualStyleBackColor = True
        Me.chkM.Visible = False
        '
        'btnDuplicado
        '
        Me.btnDuplicado.BackColor = System.Drawing.SystemColors.Control
        Me.btnDuplicado.BackgroundImage = CType(resources.GetObject("btnDuplicado.BackgroundImage"), System.Drawing.Image)
        Me.btnDuplicado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDuplicado.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDuplicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicado.ForeColor = System.Drawing.Color.White
        Me.btnDuplicado.Location = New System.Drawing.Point(108, 654)
        Me.btnDuplicado.Name = "btnDuplicado"
        Me.btnDuplicado.Size = New System.Drawing.Size(120, 65)
        Me.btnDuplicado.TabIndex = 132
        Me.btnDuplicado.Text = "Duplicado de Tickets"
        Me.btnDuplicado.UseVisualStyleBackColor = False
        Me.btnDuplicado.Visible = False
        '
        'btnInsFec
        '
        Me.btnInsFec.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsFec.BackgroundImage = CType(resources.GetObject("btnInsFec.BackgroundImage"), System.Drawing.Image)
        Me.btnInsFec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInsFec.FlatAppearance.BorderSize = 0
        Me.btnInsFec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInsFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsFec.ForeColor = System.Drawing.Color.White
        Me.btnInsFec.Location = New System.Drawing.Point(348, 692)
        Me.btnInsFec.Name = "btnInsFec"
        Me.btnInsFec.Size = New System.Drawing.Size(163, 27)
        Me.btnInsFec.TabIndex = 130
        Me.btnInsFec.Text = "Instalar fecha"
        Me.btnInsFec.UseVisualStyleBackColor = False
        '
        'btnImpTod
        '
        Me.btnImpTod.BackColor = System.Drawing.SystemColors.Control
        Me.btnImpTod.BackgroundImage = CType(resources.GetObject("btnImpTod.BackgroundImage"), System.Drawing.Image)
        Me.btnImpTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpTod.FlatAppearance.BorderSize = 0
        Me.btnImpTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpTod.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpTod.ForeColor = System.Drawing.Color.White
        Me.btnImpTod.Location = New System.Drawing.Point(547, 661)
        Me.btnImpTod.Name = "btnImpTod"
        Me.btnImpTod.Size = New System.Drawing.Size(95, 60)
        Me.btnImpTod.TabIndex = 129
        Me.btnImpTod.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.BackgroundImage = CType(resources.GetObject("btnImprimir.BackgroundImage"), System.Drawing.Image)
        Me.btnImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImprimir.FlatAppearance.BorderSize = 0
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.ForeColor = System.Drawing.Color.White
        Me.btnImprimir.Location = New System.Drawing.Point(749, 661)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(95, 60)
        Me.btnImprimir.TabIndex = 127
        Me.btnImprimir.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(850, 661)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(95, 60)
        Me.btnSalir.TabIndex = 111
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnEnviar
        '
        Me.btnEnviar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnviar.BackgroundImage = CType(resources.GetObject("btnEnviar.BackgroundImage"), System.Drawing.Image)
        Me.btnEnviar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnviar.FlatAppearance.BorderSize = 0
        Me.btnEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviar.ForeColor = System.Drawing.Color.White
        Me.btnEnviar.Location = New System.Drawing.Point(648, 661)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(95, 60)
        Me.btnEnviar.TabIndex = 133
        Me.btnEnviar.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(309, 692)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 134
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 692)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 135
        Me.PicLogo.TabStop = False
        '
        'frmPos_ReimprimirCtasCerr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(950, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnEnviar)
        Me.Controls.Add(Me.chkM)
        Me.Controls.Add(Me.btnInsFec)
        Me.Controls.Add(Me.btnImpTod)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.lblFolio)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.btnDuplicado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_ReimprimirCtasCerr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdPag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
