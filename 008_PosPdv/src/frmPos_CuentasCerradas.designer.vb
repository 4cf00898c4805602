Partial Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_CuentasCerradas))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdCta = New System.Windows.Forms.DataGridView
        Me.Cta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MinEsp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomCta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Per = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Abr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Con = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cla = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Soc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Subt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Iva = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cam = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Caj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HorC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaCta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaEmp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Env = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumImp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cli = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TipVta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaAbi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolTxt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Porp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c91 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c92 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c93 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c94 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c95 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c96 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c97 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c98 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.c99 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VtaTot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VtaNet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EfeNet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesTip = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Muj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fwd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumNot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaEsEfe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StaWeb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FecImp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblReg = New System.Windows.Forms.Label
        Me.grdCdx = New System.Windows.Forms.DataGridView
        Me.Can = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomPluL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotVta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Vod = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ptr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Plu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Modif = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDsc = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblProp = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblSubTot = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCan = New System.Windows.Forms.Label
        Me.lblLin = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnLimp = New System.Windows.Forms.Button
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.lblPluPag = New System.Windows.Forms.Label
        Me.lblPag = New System.Windows.Forms.Label
        Me.grdPag = New System.Windows.Forms.DataGridView
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PluPag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Nom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Imp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PtrPag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblPagado = New System.Windows.Forms.Label
        Me.lblCambio = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPagos = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblFolio = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnCanc = New System.Windows.Forms.Button
        Me.btnFolio = New System.Windows.Forms.Button
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PicLogo = New System.Windows.Forms.PictureBox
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCta
        '
        Me.grdCta.BackgroundColor = System.Drawing.Color.White
        Me.grdCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cta, Me.Hor, Me.MinEsp, Me.NomCta, Me.Pos, Me.Per, Me.Nota, Me.Loc, Me.Abr, Me.NomC, Me.Dia, Me.Fec, Me.Con, Me.Cla, Me.Soc, Me.Subt, Me.Iva, Me.Cre, Me.Cam, Me.Caj, Me.Fol, Me.HorC, Me.StaCta, Me.NomL, Me.StaEmp, Me.Env, Me.NumImp, Me.Cli, Me.TipVta, Me.StaAbi, Me.FolTxt, Me.Porp, Me.c91, Me.c92, Me.c93, Me.c94, Me.c95, Me.c96, Me.c97, Me.c98, Me.c99, Me.VtaTot, Me.VtaNet, Me.EfeNet, Me.Tip, Me.DesTip, Me.Hom, Me.Muj, Me.Fwd, Me.NumNot, Me.StaEsEfe, Me.Column3, Me.Column1, Me.Column2, Me.StaWeb, Me.FecImp, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Hor.DefaultCellStyle = DataGridViewCellStyle3
        Me.Hor.HeaderText = "Hora"
        Me.Hor.Name = "Hor"
        Me.Hor.ReadOnly = True
        Me.Hor.Visible = False
        Me.Hor.Width = 50
        '
        'MinEsp
        '
        Me.MinEsp.DataPropertyName = "aMinEsp"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MinEsp.DefaultCellStyle = DataGridViewCellStyle16
        Me.MinEsp.HeaderText = "Min"
        Me.MinEsp.Name = "MinEsp"
        Me.MinEsp.ReadOnly = True
        Me.MinEsp.Visible = False
        Me.MinEsp.Width = 50
        '
        'NomCta
        '
        Me.NomCta.DataPropertyName = "aNomCta"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomCta.DefaultCellStyle = DataGridViewCellStyle28
        Me.NomCta.HeaderText = "Nombre de la cuenta"
        Me.NomCta.Name = "NomCta"
        Me.NomCta.ReadOnly = True
        Me.NomCta.Visible = False
        Me.NomCta.Width = 152
        '
        'Pos
        '
        Me.Pos.DataPropertyName = "aPos"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Pos.DefaultCellStyle = DataGridViewCellStyle30
        Me.Pos.HeaderText = "Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.ReadOnly = True
        Me.Pos.Visible = False
        Me.Pos.Width = 45
        '
        'Per
        '
        Me.Per.DataPropertyName = "aPer"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Per.DefaultCellStyle = DataGridViewCellStyle18
        Me.Per.HeaderText = "Per"
        Me.Per.Name = "Per"
        Me.Per.ReadOnly = True
        Me.Per.Width = 40
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle34
        Me.Nota.HeaderText = "Not"
        Me.Nota.Name = "Nota"
        Me.Nota.ReadOnly = True
        Me.Nota.Visible = False
        Me.Nota.Width = 45
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle46
        Me.Loc.HeaderText = "Loc"
        Me.Loc.Name = "Loc"
        Me.Loc.ReadOnly = True
        Me.Loc.Visible = False
        Me.Loc.Width = 35
        '
        'Abr
        '
        Me.Abr.DataPropertyName = "aAbr"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Abr.DefaultCellStyle = DataGridViewCellStyle17
        Me.Abr.HeaderText = " Abre"
        Me.Abr.Name = "Abr"
        Me.Abr.ReadOnly = True
        Me.Abr.Visible = False
        Me.Abr.Width = 57
        '
        'NomC
        '
        Me.NomC.DataPropertyName = "aNomC"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomC.DefaultCellStyle = DataGridViewCellStyle19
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
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.Format = "dd/MM/yyyy HH:mm:ss"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle20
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
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Cla.DefaultCellStyle = DataGridViewCellStyle25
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
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FolTxt.DefaultCellStyle = DataGridViewCellStyle26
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "#,##0.00"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.VtaTot.DefaultCellStyle = DataGridViewCellStyle2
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
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tip.DefaultCellStyle = DataGridViewCellStyle37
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
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Fwd.DefaultCellStyle = DataGridViewCellStyle45
        Me.Fwd.HeaderText = "VtaA"
        Me.Fwd.Name = "Fwd"
        Me.Fwd.Visible = False
        Me.Fwd.Width = 40
        '
        'NumNot
        '
        Me.NumNot.DataPropertyName = "aNota"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NumNot.DefaultCellStyle = DataGridViewCellStyle47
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
        'Column4
        '
        Me.Column4.DataPropertyName = "aTarCer"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "aSalCer"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "aPagCer"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "aTarPun"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.Visible = False
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "aSalPun"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column8.Visible = False
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "aStaMan"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.ForeColor = System.Drawing.Color.White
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
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Can, Me.NomPluL, Me.TotVta, Me.Vod, Me.Ptr, Me.Plu, Me.Modif})
        Me.grdCdx.Location = New System.Drawing.Point(5, 43)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.RowTemplate.Height = 30
        Me.grdCdx.Size = New System.Drawing.Size(408, 230)
        Me.grdCdx.TabIndex = 112
        '
        'Can
        '
        Me.Can.DataPropertyName = "aCan"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.Format = "###0"
        Me.Can.DefaultCellStyle = DataGridViewCellStyle4
        Me.Can.HeaderText = "  C"
        Me.Can.Name = "Can"
        Me.Can.ReadOnly = True
        Me.Can.Width = 47
        '
        'NomPluL
        '
        Me.NomPluL.DataPropertyName = "aNomL"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomPluL.DefaultCellStyle = DataGridViewCellStyle14
        Me.NomPluL.HeaderText = "                               Descripción"
        Me.NomPluL.Name = "NomPluL"
        Me.NomPluL.ReadOnly = True
        Me.NomPluL.Width = 260
        '
        'TotVta
        '
        Me.TotVta.DataPropertyName = "aSub"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.TotVta.DefaultCellStyle = DataGridViewCellStyle21
        Me.TotVta.HeaderText = "      Importe"
        Me.TotVta.Name = "TotVta"
        Me.TotVta.ReadOnly = True
        Me.TotVta.Width = 80
        '
        'Vod
        '
        Me.Vod.DataPropertyName = "aVod"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Vod.DefaultCellStyle = DataGridViewCellStyle22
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
        Me.btnLimp.Location = New System.Drawing.Point(109, 9)
        Me.btnLimp.Name = "btnLimp"
        Me.btnLimp.Size = New System.Drawing.Size(35, 35)
        Me.btnLimp.TabIndex = 130
        Me.btnLimp.Visible = False
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(75, 9)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(35, 35)
        Me.btnGrabar.TabIndex = 129
        Me.btnGrabar.Visible = False
        '
        'lblPluPag
        '
        Me.lblPluPag.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPluPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPluPag.ForeColor = System.Drawing.Color.Black
        Me.lblPluPag.Location = New System.Drawing.Point(6, 14)
        Me.lblPluPag.Name = "lblPluPag"
        Me.lblPluPag.Size = New System.Drawing.Size(63, 26)
        Me.lblPluPag.TabIndex = 128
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.Format = "###0"
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle5
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 50
        '
        'PluPag
        '
        Me.PluPag.DataPropertyName = "aPlu"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PluPag.DefaultCellStyle = DataGridViewCellStyle6
        Me.PluPag.HeaderText = "Plu"
        Me.PluPag.Name = "PluPag"
        Me.PluPag.ReadOnly = True
        Me.PluPag.Width = 60
        '
        'Nom
        '
        Me.Nom.DataPropertyName = "aNom"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nom.DefaultCellStyle = DataGridViewCellStyle8
        Me.Nom.HeaderText = "                               Descripción"
        Me.Nom.Name = "Nom"
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 197
        '
        'Imp
        '
        Me.Imp.DataPropertyName = "aImp"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Imp.DefaultCellStyle = DataGridViewCellStyle9
        Me.Imp.HeaderText = "      Importe"
        Me.Imp.Name = "Imp"
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "aPro"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn4.HeaderText = "Vod"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 28
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "aPtr"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle11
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
        'dtpFec
        '
        Me.dtpFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(151, 648)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(163, 38)
        Me.dtpFec.TabIndex = 118
        Me.dtpFec.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Blue
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(939, 71)
        Me.GroupBox4.TabIndex = 120
        Me.GroupBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(330, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(257, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 116
        Me.PictureBox1.TabStop = False
        '
        'lblFolio
        '
        Me.lblFolio.BackColor = System.Drawing.Color.Red
        Me.lblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolio.ForeColor = System.Drawing.Color.White
        Me.lblFolio.Location = New System.Drawing.Point(524, 681)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(146, 38)
        Me.lblFolio.TabIndex = 123
        Me.lblFolio.Text = "123456"
        Me.lblFolio.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(524, 664)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 17)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "FOLIO  A  CANCELAR"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCanc
        '
        Me.btnCanc.BackColor = System.Drawing.SystemColors.Control
        Me.btnCanc.BackgroundImage = CType(resources.GetObject("btnCanc.BackgroundImage"), System.Drawing.Image)
        Me.btnCanc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCanc.FlatAppearance.BorderSize = 0
        Me.btnCanc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCanc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCanc.ForeColor = System.Drawing.Color.White
        Me.btnCanc.Location = New System.Drawing.Point(689, 654)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(120, 65)
        Me.btnCanc.TabIndex = 122
        Me.btnCanc.UseVisualStyleBackColor = False
        '
        'btnFolio
        '
        Me.btnFolio.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolio.BackgroundImage = CType(resources.GetObject("btnFolio.BackgroundImage"), System.Drawing.Image)
        Me.btnFolio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolio.FlatAppearance.BorderSize = 0
        Me.btnFolio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolio.ForeColor = System.Drawing.Color.White
        Me.btnFolio.Location = New System.Drawing.Point(423, 654)
        Me.btnFolio.Name = "btnFolio"
        Me.btnFolio.Size = New System.Drawing.Size(93, 65)
        Me.btnFolio.TabIndex = 121
        Me.btnFolio.UseVisualStyleBackColor = False
        Me.btnFolio.Visible = False
        '
        'btnConsultar
        '
        Me.btnConsultar.BackgroundImage = CType(resources.GetObject("btnConsultar.BackgroundImage"), System.Drawing.Image)
        Me.btnConsultar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConsultar.FlatAppearance.BorderSize = 0
        Me.btnConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsultar.ForeColor = System.Drawing.Color.White
        Me.btnConsultar.Location = New System.Drawing.Point(176, 686)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(110, 47)
        Me.btnConsultar.TabIndex = 119
        Me.btnConsultar.UseVisualStyleBackColor = True
        Me.btnConsultar.Visible = False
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
        Me.btnImprimir.Location = New System.Drawing.Point(325, 654)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(93, 65)
        Me.btnImprimir.TabIndex = 117
        Me.btnImprimir.UseVisualStyleBackColor = False
        Me.btnImprimir.Visible = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(825, 654)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 111
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(108, 694)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(139, 694)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(19, 21)
        Me.cmbTipo.TabIndex = 135
        Me.cmbTipo.ValueMember = "0"
        Me.cmbTipo.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.PicLogo)
        Me.Panel1.Location = New System.Drawing.Point(6, 694)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(60, 30)
        Me.Panel1.TabIndex = 136
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(4, 4)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_CuentasCerradas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(950, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblFolio)
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.btnFolio)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSalir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_CuentasCerradas"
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
