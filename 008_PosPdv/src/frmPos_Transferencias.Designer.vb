Partial Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_Transferencias))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PicFle = New System.Windows.Forms.PictureBox()
        Me.btnAmes = New System.Windows.Forms.Button()
        Me.btnDeMes = New System.Windows.Forms.Button()
        Me.btnCambTur = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.btnNvaTransf = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.fraAlfa = New System.Windows.Forms.GroupBox()
        Me.btnJ = New System.Windows.Forms.Button()
        Me.btnK = New System.Windows.Forms.Button()
        Me.btnL = New System.Windows.Forms.Button()
        Me.btnM = New System.Windows.Forms.Button()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.btnY = New System.Windows.Forms.Button()
        Me.btnX = New System.Windows.Forms.Button()
        Me.btnW = New System.Windows.Forms.Button()
        Me.btnV = New System.Windows.Forms.Button()
        Me.btnU = New System.Windows.Forms.Button()
        Me.btnT = New System.Windows.Forms.Button()
        Me.btnS = New System.Windows.Forms.Button()
        Me.btnR = New System.Windows.Forms.Button()
        Me.btnQ = New System.Windows.Forms.Button()
        Me.btnP = New System.Windows.Forms.Button()
        Me.btnO = New System.Windows.Forms.Button()
        Me.btnN = New System.Windows.Forms.Button()
        Me.btnI = New System.Windows.Forms.Button()
        Me.btnH = New System.Windows.Forms.Button()
        Me.btnG = New System.Windows.Forms.Button()
        Me.btnF = New System.Windows.Forms.Button()
        Me.btnE = New System.Windows.Forms.Button()
        Me.btnD = New System.Windows.Forms.Button()
        Me.btnC = New System.Windows.Forms.Button()
        Me.btnB = New System.Windows.Forms.Button()
        Me.btnA = New System.Windows.Forms.Button()
        Me.picTransf = New System.Windows.Forms.PictureBox()
        Me.fraNum = New System.Windows.Forms.GroupBox()
        Me.btnProRep = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btn00 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.fraCtaDes = New System.Windows.Forms.GroupBox()
        Me.btnDes = New System.Windows.Forms.Button()
        Me.grdCdxD = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Propina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SkuD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fraCtaFue = New System.Windows.Forms.GroupBox()
        Me.btnFue = New System.Windows.Forms.Button()
        Me.grdCta = New System.Windows.Forms.DataGridView()
        Me.Cta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MinEsp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Posc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Per = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LocC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AbrC = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaEmp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Env = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipVta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaAbi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FolTxt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Prop = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.NotaS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdCdxF = New PosPdv.SimpleMultiselectDataGridView()
        Me.Can2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ext2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaEnv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MotCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GteCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Uni2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Extx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Meo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ptr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Canx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomCx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dlsx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Modx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomImpx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaModx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Reox = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VodImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.fraAlfa.SuspendLayout()
        CType(Me.picTransf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNum.SuspendLayout()
        Me.fraCtaDes.SuspendLayout()
        CType(Me.grdCdxD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCtaFue.SuspendLayout()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdxF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Blue
        Me.GroupBox2.Controls.Add(Me.PicLogo)
        Me.GroupBox2.Controls.Add(Me.PicFle)
        Me.GroupBox2.Controls.Add(Me.btnAmes)
        Me.GroupBox2.Controls.Add(Me.btnDeMes)
        Me.GroupBox2.Controls.Add(Me.btnCambTur)
        Me.GroupBox2.Controls.Add(Me.cmbWebColor)
        Me.GroupBox2.Controls.Add(Me.btnNvaTransf)
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 673)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1010, 82)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 35)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 139
        Me.PicLogo.TabStop = False
        '
        'PicFle
        '
        Me.PicFle.Image = CType(resources.GetObject("PicFle.Image"), System.Drawing.Image)
        Me.PicFle.Location = New System.Drawing.Point(438, 36)
        Me.PicFle.Name = "PicFle"
        Me.PicFle.Size = New System.Drawing.Size(55, 17)
        Me.PicFle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFle.TabIndex = 138
        Me.PicFle.TabStop = False
        Me.PicFle.Visible = False
        '
        'btnAmes
        '
        Me.btnAmes.BackColor = System.Drawing.Color.Blue
        Me.btnAmes.BackgroundImage = CType(resources.GetObject("btnAmes.BackgroundImage"), System.Drawing.Image)
        Me.btnAmes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAmes.FlatAppearance.BorderSize = 0
        Me.btnAmes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAmes.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAmes.ForeColor = System.Drawing.Color.White
        Me.btnAmes.Location = New System.Drawing.Point(499, 23)
        Me.btnAmes.Name = "btnAmes"
        Me.btnAmes.Size = New System.Drawing.Size(93, 43)
        Me.btnAmes.TabIndex = 137
        Me.btnAmes.Text = "A mesero"
        Me.btnAmes.UseVisualStyleBackColor = False
        Me.btnAmes.Visible = False
        '
        'btnDeMes
        '
        Me.btnDeMes.BackColor = System.Drawing.Color.Blue
        Me.btnDeMes.BackgroundImage = CType(resources.GetObject("btnDeMes.BackgroundImage"), System.Drawing.Image)
        Me.btnDeMes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeMes.FlatAppearance.BorderSize = 0
        Me.btnDeMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeMes.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeMes.ForeColor = System.Drawing.Color.White
        Me.btnDeMes.Location = New System.Drawing.Point(339, 23)
        Me.btnDeMes.Name = "btnDeMes"
        Me.btnDeMes.Size = New System.Drawing.Size(93, 43)
        Me.btnDeMes.TabIndex = 136
        Me.btnDeMes.Text = "De mesero"
        Me.btnDeMes.UseVisualStyleBackColor = False
        Me.btnDeMes.Visible = False
        '
        'btnCambTur
        '
        Me.btnCambTur.BackColor = System.Drawing.Color.Blue
        Me.btnCambTur.BackgroundImage = CType(resources.GetObject("btnCambTur.BackgroundImage"), System.Drawing.Image)
        Me.btnCambTur.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCambTur.FlatAppearance.BorderSize = 0
        Me.btnCambTur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCambTur.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCambTur.ForeColor = System.Drawing.Color.White
        Me.btnCambTur.Location = New System.Drawing.Point(192, 11)
        Me.btnCambTur.Name = "btnCambTur"
        Me.btnCambTur.Size = New System.Drawing.Size(124, 65)
        Me.btnCambTur.TabIndex = 135
        Me.btnCambTur.Text = "Cambio de turno"
        Me.btnCambTur.UseVisualStyleBackColor = False
        Me.btnCambTur.Visible = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(115, 36)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'btnNvaTransf
        '
        Me.btnNvaTransf.BackColor = System.Drawing.Color.Blue
        Me.btnNvaTransf.BackgroundImage = CType(resources.GetObject("btnNvaTransf.BackgroundImage"), System.Drawing.Image)
        Me.btnNvaTransf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNvaTransf.FlatAppearance.BorderSize = 0
        Me.btnNvaTransf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNvaTransf.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNvaTransf.ForeColor = System.Drawing.Color.White
        Me.btnNvaTransf.Location = New System.Drawing.Point(723, 11)
        Me.btnNvaTransf.Name = "btnNvaTransf"
        Me.btnNvaTransf.Size = New System.Drawing.Size(124, 65)
        Me.btnNvaTransf.TabIndex = 21
        Me.btnNvaTransf.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.Color.Blue
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.Location = New System.Drawing.Point(872, 11)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(124, 65)
        Me.btnSalir.TabIndex = 20
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox3.Controls.Add(Me.fraAlfa)
        Me.GroupBox3.Controls.Add(Me.picTransf)
        Me.GroupBox3.Controls.Add(Me.fraNum)
        Me.GroupBox3.Controls.Add(Me.fraCtaDes)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.fraCtaFue)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1010, 667)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'fraAlfa
        '
        Me.fraAlfa.BackColor = System.Drawing.Color.White
        Me.fraAlfa.Controls.Add(Me.btnJ)
        Me.fraAlfa.Controls.Add(Me.btnK)
        Me.fraAlfa.Controls.Add(Me.btnL)
        Me.fraAlfa.Controls.Add(Me.btnM)
        Me.fraAlfa.Controls.Add(Me.btnZ)
        Me.fraAlfa.Controls.Add(Me.btnY)
        Me.fraAlfa.Controls.Add(Me.btnX)
        Me.fraAlfa.Controls.Add(Me.btnW)
        Me.fraAlfa.Controls.Add(Me.btnV)
        Me.fraAlfa.Controls.Add(Me.btnU)
        Me.fraAlfa.Controls.Add(Me.btnT)
        Me.fraAlfa.Controls.Add(Me.btnS)
        Me.fraAlfa.Controls.Add(Me.btnR)
        Me.fraAlfa.Controls.Add(Me.btnQ)
        Me.fraAlfa.Controls.Add(Me.btnP)
        Me.fraAlfa.Controls.Add(Me.btnO)
        Me.fraAlfa.Controls.Add(Me.btnN)
        Me.fraAlfa.Controls.Add(Me.btnI)
        Me.fraAlfa.Controls.Add(Me.btnH)
        Me.fraAlfa.Controls.Add(Me.btnG)
        Me.fraAlfa.Controls.Add(Me.btnF)
        Me.fraAlfa.Controls.Add(Me.btnE)
        Me.fraAlfa.Controls.Add(Me.btnD)
        Me.fraAlfa.Controls.Add(Me.btnC)
        Me.fraAlfa.Controls.Add(Me.btnB)
        Me.fraAlfa.Controls.Add(Me.btnA)
        Me.fraAlfa.Location = New System.Drawing.Point(451, 79)
        Me.fraAlfa.Name = "fraAlfa"
        Me.fraAlfa.Size = New System.Drawing.Size(553, 101)
        Me.fraAlfa.TabIndex = 130
        Me.fraAlfa.TabStop = False
        Me.fraAlfa.Visible = False
        '
        'btnJ
        '
        Me.btnJ.BackColor = System.Drawing.SystemColors.Control
        Me.btnJ.BackgroundImage = CType(resources.GetObject("btnJ.BackgroundImage"), System.Drawing.Image)
        Me.btnJ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJ.FlatAppearance.BorderSize = 0
        Me.btnJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJ.Location = New System.Drawing.Point(383, 11)
        Me.btnJ.Name = "btnJ"
        Me.btnJ.Size = New System.Drawing.Size(38, 38)
        Me.btnJ.TabIndex = 74
        Me.btnJ.Text = "J"
        Me.btnJ.UseVisualStyleBackColor = False
        '
        'btnK
        '
        Me.btnK.BackColor = System.Drawing.SystemColors.Control
        Me.btnK.BackgroundImage = CType(resources.GetObject("btnK.BackgroundImage"), System.Drawing.Image)
        Me.btnK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnK.FlatAppearance.BorderSize = 0
        Me.btnK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnK.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnK.Location = New System.Drawing.Point(425, 11)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(38, 38)
        Me.btnK.TabIndex = 71
        Me.btnK.Text = "K"
        Me.btnK.UseVisualStyleBackColor = False
        '
        'btnL
        '
        Me.btnL.BackColor = System.Drawing.SystemColors.Control
        Me.btnL.BackgroundImage = CType(resources.GetObject("btnL.BackgroundImage"), System.Drawing.Image)
        Me.btnL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnL.FlatAppearance.BorderSize = 0
        Me.btnL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnL.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL.Location = New System.Drawing.Point(468, 10)
        Me.btnL.Name = "btnL"
        Me.btnL.Size = New System.Drawing.Size(38, 38)
        Me.btnL.TabIndex = 72
        Me.btnL.Text = "L"
        Me.btnL.UseVisualStyleBackColor = False
        '
        'btnM
        '
        Me.btnM.BackColor = System.Drawing.SystemColors.Control
        Me.btnM.BackgroundImage = CType(resources.GetObject("btnM.BackgroundImage"), System.Drawing.Image)
        Me.btnM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnM.FlatAppearance.BorderSize = 0
        Me.btnM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnM.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnM.Location = New System.Drawing.Point(509, 10)
        Me.btnM.Name = "btnM"
        Me.btnM.Size = New System.Drawing.Size(38, 38)
        Me.btnM.TabIndex = 73
        Me.btnM.Text = "M"
        Me.btnM.UseVisualStyleBackColor = False
        '
        'btnZ
        '
        Me.btnZ.BackColor = System.Drawing.SystemColors.Control
        Me.btnZ.BackgroundImage = CType(resources.GetObject("btnZ.BackgroundImage"), System.Drawing.Image)
        Me.btnZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnZ.FlatAppearance.BorderSize = 0
        Me.btnZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZ.Location = New System.Drawing.Point(509, 55)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(38, 38)
        Me.btnZ.TabIndex = 70
        Me.btnZ.Text = "Z"
        Me.btnZ.UseVisualStyleBackColor = False
        '
        'btnY
        '
        Me.btnY.BackColor = System.Drawing.SystemColors.Control
        Me.btnY.BackgroundImage = CType(resources.GetObject("btnY.BackgroundImage"), System.Drawing.Image)
        Me.btnY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnY.FlatAppearance.BorderSize = 0
        Me.btnY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnY.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnY.Location = New System.Drawing.Point(468, 55)
        Me.btnY.Name = "btnY"
        Me.btnY.Size = New System.Drawing.Size(38, 38)
        Me.btnY.TabIndex = 69
        Me.btnY.Text = "Y"
        Me.btnY.UseVisualStyleBackColor = False
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.SystemColors.Control
        Me.btnX.BackgroundImage = CType(resources.GetObject("btnX.BackgroundImage"), System.Drawing.Image)
        Me.btnX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnX.FlatAppearance.BorderSize = 0
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnX.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(425, 55)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(38, 38)
        Me.btnX.TabIndex = 68
        Me.btnX.Text = "X"
        Me.btnX.UseVisualStyleBackColor = False
        '
        'btnW
        '
        Me.btnW.BackColor = System.Drawing.SystemColors.Control
        Me.btnW.BackgroundImage = CType(resources.GetObject("btnW.BackgroundImage"), System.Drawing.Image)
        Me.btnW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnW.FlatAppearance.BorderSize = 0
        Me.btnW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnW.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnW.Location = New System.Drawing.Point(383, 55)
        Me.btnW.Name = "btnW"
        Me.btnW.Size = New System.Drawing.Size(38, 38)
        Me.btnW.TabIndex = 67
        Me.btnW.Text = "W"
        Me.btnW.UseVisualStyleBackColor = False
        '
        'btnV
        '
        Me.btnV.BackColor = System.Drawing.SystemColors.Control
        Me.btnV.BackgroundImage = CType(resources.GetObject("btnV.BackgroundImage"), System.Drawing.Image)
        Me.btnV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnV.FlatAppearance.BorderSize = 0
        Me.btnV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnV.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnV.Location = New System.Drawing.Point(341, 55)
        Me.btnV.Name = "btnV"
        Me.btnV.Size = New System.Drawing.Size(38, 38)
        Me.btnV.TabIndex = 66
        Me.btnV.Text = "V"
        Me.btnV.UseVisualStyleBackColor = False
        '
        'btnU
        '
        Me.btnU.BackColor = System.Drawing.SystemColors.Control
        Me.btnU.BackgroundImage = CType(resources.GetObject("btnU.BackgroundImage"), System.Drawing.Image)
        Me.btnU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnU.FlatAppearance.BorderSize = 0
        Me.btnU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnU.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnU.Location = New System.Drawing.Point(299, 55)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(38, 38)
        Me.btnU.TabIndex = 65
        Me.btnU.Text = "U"
        Me.btnU.UseVisualStyleBackColor = False
        '
        'btnT
        '
        Me.btnT.BackColor = System.Drawing.SystemColors.Control
        Me.btnT.BackgroundImage = CType(resources.GetObject("btnT.BackgroundImage"), System.Drawing.Image)
        Me.btnT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnT.FlatAppearance.BorderSize = 0
        Me.btnT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnT.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT.Location = New System.Drawing.Point(257, 55)
        Me.btnT.Name = "btnT"
        Me.btnT.Size = New System.Drawing.Size(38, 38)
        Me.btnT.TabIndex = 64
        Me.btnT.Text = "T"
        Me.btnT.UseVisualStyleBackColor = False
        '
        'btnS
        '
        Me.btnS.BackColor = System.Drawing.SystemColors.Control
        Me.btnS.BackgroundImage = CType(resources.GetObject("btnS.BackgroundImage"), System.Drawing.Image)
        Me.btnS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnS.FlatAppearance.BorderSize = 0
        Me.btnS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnS.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnS.Location = New System.Drawing.Point(215, 55)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(38, 38)
        Me.btnS.TabIndex = 63
        Me.btnS.Text = "S"
        Me.btnS.UseVisualStyleBackColor = False
        '
        'btnR
        '
        Me.btnR.BackColor = System.Drawing.SystemColors.Control
        Me.btnR.BackgroundImage = CType(resources.GetObject("btnR.BackgroundImage"), System.Drawing.Image)
        Me.btnR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnR.FlatAppearance.BorderSize = 0
        Me.btnR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnR.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnR.Location = New System.Drawing.Point(173, 55)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(38, 38)
        Me.btnR.TabIndex = 62
        Me.btnR.Text = "R"
        Me.btnR.UseVisualStyleBackColor = False
        '
        'btnQ
        '
        Me.btnQ.BackColor = System.Drawing.SystemColors.Control
        Me.btnQ.BackgroundImage = CType(resources.GetObject("btnQ.BackgroundImage"), System.Drawing.Image)
        Me.btnQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnQ.FlatAppearance.BorderSize = 0
        Me.btnQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQ.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQ.Location = New System.Drawing.Point(131, 55)
        Me.btnQ.Name = "btnQ"
        Me.btnQ.Size = New System.Drawing.Size(38, 38)
        Me.btnQ.TabIndex = 61
        Me.btnQ.Text = "Q"
        Me.btnQ.UseVisualStyleBackColor = False
        '
        'btnP
        '
        Me.btnP.BackColor = System.Drawing.SystemColors.Control
        Me.btnP.BackgroundImage = CType(resources.GetObject("btnP.BackgroundImage"), System.Drawing.Image)
        Me.btnP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnP.FlatAppearance.BorderSize = 0
        Me.btnP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnP.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnP.Location = New System.Drawing.Point(89, 55)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(38, 38)
        Me.btnP.TabIndex = 60
        Me.btnP.Text = "P"
        Me.btnP.UseVisualStyleBackColor = False
        '
        'btnO
        '
        Me.btnO.BackColor = System.Drawing.SystemColors.Control
        Me.btnO.BackgroundImage = CType(resources.GetObject("btnO.BackgroundImage"), System.Drawing.Image)
        Me.btnO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnO.FlatAppearance.BorderSize = 0
        Me.btnO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnO.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnO.Location = New System.Drawing.Point(47, 55)
        Me.btnO.Name = "btnO"
        Me.btnO.Size = New System.Drawing.Size(38, 38)
        Me.btnO.TabIndex = 59
        Me.btnO.Text = "O"
        Me.btnO.UseVisualStyleBackColor = False
        '
        'btnN
        '
        Me.btnN.BackColor = System.Drawing.SystemColors.Control
        Me.btnN.BackgroundImage = CType(resources.GetObject("btnN.BackgroundImage"), System.Drawing.Image)
        Me.btnN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN.FlatAppearance.BorderSize = 0
        Me.btnN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN.Font = New System.Drawing.Font("Arial Black", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN.Location = New System.Drawing.Point(5, 55)
        Me.btnN.Name = "btnN"
        Me.btnN.Size = New System.Drawing.Size(38, 38)
        Me.btnN.TabIndex = 58
        Me.btnN.Text = "N"
        Me.btnN.UseVisualStyleBackColor = False
        '
        'btnI
        '
        Me.btnI.BackColor = System.Drawing.SystemColors.Control
        Me.btnI.BackgroundImage = CType(resources.GetObject("btnI.BackgroundImage"), System.Drawing.Image)
        Me.btnI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnI.FlatAppearance.BorderSize = 0
        Me.btnI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnI.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnI.Location = New System.Drawing.Point(341, 11)
        Me.btnI.Name = "btnI"
        Me.btnI.Size = New System.Drawing.Size(38, 38)
        Me.btnI.TabIndex = 15
        Me.btnI.Text = "I"
        Me.btnI.UseVisualStyleBackColor = False
        '
        'btnH
        '
        Me.btnH.BackColor = System.Drawing.SystemColors.Control
        Me.btnH.BackgroundImage = CType(resources.GetObject("btnH.BackgroundImage"), System.Drawing.Image)
        Me.btnH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnH.FlatAppearance.BorderSize = 0
        Me.btnH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnH.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnH.Location = New System.Drawing.Point(299, 10)
        Me.btnH.Name = "btnH"
        Me.btnH.Size = New System.Drawing.Size(38, 38)
        Me.btnH.TabIndex = 14
        Me.btnH.Text = "H"
        Me.btnH.UseVisualStyleBackColor = False
        '
        'btnG
        '
        Me.btnG.BackColor = System.Drawing.SystemColors.Control
        Me.btnG.BackgroundImage = CType(resources.GetObject("btnG.BackgroundImage"), System.Drawing.Image)
        Me.btnG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnG.FlatAppearance.BorderSize = 0
        Me.btnG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnG.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnG.Location = New System.Drawing.Point(257, 11)
        Me.btnG.Name = "btnG"
        Me.btnG.Size = New System.Drawing.Size(38, 38)
        Me.btnG.TabIndex = 13
        Me.btnG.Text = "G"
        Me.btnG.UseVisualStyleBackColor = False
        '
        'btnF
        '
        Me.btnF.BackColor = System.Drawing.SystemColors.Control
        Me.btnF.BackgroundImage = CType(resources.GetObject("btnF.BackgroundImage"), System.Drawing.Image)
        Me.btnF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF.FlatAppearance.BorderSize = 0
        Me.btnF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnF.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnF.Location = New System.Drawing.Point(215, 11)
        Me.btnF.Name = "btnF"
        Me.btnF.Size = New System.Drawing.Size(38, 38)
        Me.btnF.TabIndex = 12
        Me.btnF.Text = "F"
        Me.btnF.UseVisualStyleBackColor = False
        '
        'btnE
        '
        Me.btnE.BackColor = System.Drawing.SystemColors.Control
        Me.btnE.BackgroundImage = CType(resources.GetObject("btnE.BackgroundImage"), System.Drawing.Image)
        Me.btnE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnE.FlatAppearance.BorderSize = 0
        Me.btnE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnE.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnE.Location = New System.Drawing.Point(173, 11)
        Me.btnE.Name = "btnE"
        Me.btnE.Size = New System.Drawing.Size(38, 38)
        Me.btnE.TabIndex = 11
        Me.btnE.Text = "E"
        Me.btnE.UseVisualStyleBackColor = False
        '
        'btnD
        '
        Me.btnD.BackColor = System.Drawing.SystemColors.Control
        Me.btnD.BackgroundImage = CType(resources.GetObject("btnD.BackgroundImage"), System.Drawing.Image)
        Me.btnD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnD.FlatAppearance.BorderSize = 0
        Me.btnD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnD.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnD.Location = New System.Drawing.Point(131, 10)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(38, 38)
        Me.btnD.TabIndex = 10
        Me.btnD.Text = "D"
        Me.btnD.UseVisualStyleBackColor = False
        '
        'btnC
        '
        Me.btnC.BackColor = System.Drawing.SystemColors.Control
        Me.btnC.BackgroundImage = CType(resources.GetObject("btnC.BackgroundImage"), System.Drawing.Image)
        Me.btnC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC.FlatAppearance.BorderSize = 0
        Me.btnC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnC.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnC.Location = New System.Drawing.Point(89, 11)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(38, 38)
        Me.btnC.TabIndex = 9
        Me.btnC.Text = "C"
        Me.btnC.UseVisualStyleBackColor = False
        '
        'btnB
        '
        Me.btnB.BackColor = System.Drawing.SystemColors.Control
        Me.btnB.BackgroundImage = CType(resources.GetObject("btnB.BackgroundImage"), System.Drawing.Image)
        Me.btnB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnB.FlatAppearance.BorderSize = 0
        Me.btnB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnB.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnB.Location = New System.Drawing.Point(47, 11)
        Me.btnB.Name = "btnB"
        Me.btnB.Size = New System.Drawing.Size(38, 38)
        Me.btnB.TabIndex = 8
        Me.btnB.Text = "B"
        Me.btnB.UseVisualStyleBackColor = False
        '
        'btnA
        '
        Me.btnA.BackColor = System.Drawing.SystemColors.Control
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnA.FlatAppearance.BorderSize = 0
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnA.Font = New System.Drawing.Font("Arial Black", 14.0!)
        Me.btnA.Location = New System.Drawing.Point(5, 11)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(38, 38)
        Me.btnA.TabIndex = 7
        Me.btnA.Text = "A"
        Me.btnA.UseVisualStyleBackColor = False
        '
        'picTransf
        '
        Me.picTransf.Image = CType(resources.GetObject("picTransf.Image"), System.Drawing.Image)
        Me.picTransf.Location = New System.Drawing.Point(451, 349)
        Me.picTransf.Name = "picTransf"
        Me.picTransf.Size = New System.Drawing.Size(109, 45)
        Me.picTransf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTransf.TabIndex = 129
        Me.picTransf.TabStop = False
        '
        'fraNum
        '
        Me.fraNum.BackColor = System.Drawing.Color.White
        Me.fraNum.Controls.Add(Me.btnProRep)
        Me.fraNum.Controls.Add(Me.Label1)
        Me.fraNum.Controls.Add(Me.btnEnter)
        Me.fraNum.Controls.Add(Me.btnBack)
        Me.fraNum.Controls.Add(Me.btn00)
        Me.fraNum.Controls.Add(Me.btn0)
        Me.fraNum.Controls.Add(Me.btn9)
        Me.fraNum.Controls.Add(Me.txtCve)
        Me.fraNum.Controls.Add(Me.btn8)
        Me.fraNum.Controls.Add(Me.btn7)
        Me.fraNum.Controls.Add(Me.btn6)
        Me.fraNum.Controls.Add(Me.btn5)
        Me.fraNum.Controls.Add(Me.btn4)
        Me.fraNum.Controls.Add(Me.btn3)
        Me.fraNum.Controls.Add(Me.btn2)
        Me.fraNum.Controls.Add(Me.btn1)
        Me.fraNum.Location = New System.Drawing.Point(566, 183)
        Me.fraNum.Name = "fraNum"
        Me.fraNum.Size = New System.Drawing.Size(332, 439)
        Me.fraNum.TabIndex = 128
        Me.fraNum.TabStop = False
        '
        'btnProRep
        '
        Me.btnProRep.BackColor = System.Drawing.SystemColors.Control
        Me.btnProRep.BackgroundImage = CType(resources.GetObject("btnProRep.BackgroundImage"), System.Drawing.Image)
        Me.btnProRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProRep.FlatAppearance.BorderSize = 0
        Me.btnProRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProRep.ForeColor = System.Drawing.Color.Black
        Me.btnProRep.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnProRep.Location = New System.Drawing.Point(115, 51)
        Me.btnProRep.Name = "btnProRep"
        Me.btnProRep.Size = New System.Drawing.Size(100, 35)
        Me.btnProRep.TabIndex = 15
        Me.btnProRep.Text = "Empleados"
        Me.btnProRep.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 18)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Ingresar  número de cuenta"
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(221, 352)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(100, 80)
        Me.btnEnter.TabIndex = 12
        Me.btnEnter.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackgroundImage = CType(resources.GetObject("btnBack.BackgroundImage"), System.Drawing.Image)
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBack.Location = New System.Drawing.Point(221, 52)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(100, 35)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btn00
        '
        Me.btn00.BackColor = System.Drawing.SystemColors.Control
        Me.btn00.BackgroundImage = CType(resources.GetObject("btn00.BackgroundImage"), System.Drawing.Image)
        Me.btn00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn00.FlatAppearance.BorderSize = 0
        Me.btn00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn00.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn00.Location = New System.Drawing.Point(115, 351)
        Me.btn00.Name = "btn00"
        Me.btn00.Size = New System.Drawing.Size(100, 80)
        Me.btn00.TabIndex = 11
        Me.btn00.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(9, 351)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(100, 80)
        Me.btn0.TabIndex = 10
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.SystemColors.Control
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn9.FlatAppearance.BorderSize = 0
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(221, 93)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(100, 80)
        Me.btn9.TabIndex = 9
        Me.btn9.UseVisualStyleBackColor = False
        '
        'txtCve
        '
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(9, 52)
        Me.txtCve.MaxLength = 6
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(100, 35)
        Me.txtCve.TabIndex = 0
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(115, 93)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(100, 80)
        Me.btn8.TabIndex = 8
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.SystemColors.Control
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn7.FlatAppearance.BorderSize = 0
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(9, 93)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(100, 80)
        Me.btn7.TabIndex = 7
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.SystemColors.Control
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn6.FlatAppearance.BorderSize = 0
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(221, 179)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(100, 80)
        Me.btn6.TabIndex = 6
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.SystemColors.Control
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn5.FlatAppearance.BorderSize = 0
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(115, 179)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(100, 80)
        Me.btn5.TabIndex = 5
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.SystemColors.Control
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn4.FlatAppearance.BorderSize = 0
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(9, 179)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(100, 80)
        Me.btn4.TabIndex = 4
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.SystemColors.Control
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn3.FlatAppearance.BorderSize = 0
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(221, 265)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(100, 80)
        Me.btn3.TabIndex = 3
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.SystemColors.Control
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn2.FlatAppearance.BorderSize = 0
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(115, 265)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(100, 80)
        Me.btn2.TabIndex = 2
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.SystemColors.Control
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn1.FlatAppearance.BorderSize = 0
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(9, 265)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(100, 80)
        Me.btn1.TabIndex = 1
        Me.btn1.UseVisualStyleBackColor = False
        '
        'fraCtaDes
        '
        Me.fraCtaDes.BackColor = System.Drawing.SystemColors.Control
        Me.fraCtaDes.Controls.Add(Me.btnDes)
        Me.fraCtaDes.Controls.Add(Me.grdCdxD)
        Me.fraCtaDes.Location = New System.Drawing.Point(566, 79)
        Me.fraCtaDes.Name = "fraCtaDes"
        Me.fraCtaDes.Size = New System.Drawing.Size(436, 582)
        Me.fraCtaDes.TabIndex = 126
        Me.fraCtaDes.TabStop = False
        '
        'btnDes
        '
        Me.btnDes.BackgroundImage = CType(resources.GetObject("btnDes.BackgroundImage"), System.Drawing.Image)
        Me.btnDes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDes.Location = New System.Drawing.Point(6, 11)
        Me.btnDes.Name = "btnDes"
        Me.btnDes.Size = New System.Drawing.Size(424, 40)
        Me.btnDes.TabIndex = 124
        Me.btnDes.Text = "CUENTA  000010          Mesero  1070"
        Me.btnDes.UseVisualStyleBackColor = True
        '
        'grdCdxD
        '
        Me.grdCdxD.AllowUserToAddRows = False
        Me.grdCdxD.BackgroundColor = System.Drawing.Color.White
        Me.grdCdxD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdxD.ColumnHeadersHeight = 24
        Me.grdCdxD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCdxD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.Propina, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.SkuD, Me.Column4, Me.Column5, Me.Column6, Me.Column12, Me.Column13, Me.Column17, Me.Column18, Me.Column23, Me.Column25, Me.Column32, Me.Column33, Me.Column34, Me.Column35, Me.Column36, Me.Column37, Me.Column44, Me.Column45, Me.Column46, Me.Column47, Me.Column48})
        Me.grdCdxD.Location = New System.Drawing.Point(6, 51)
        Me.grdCdxD.Name = "grdCdxD"
        Me.grdCdxD.RowHeadersVisible = False
        Me.grdCdxD.RowTemplate.Height = 30
        Me.grdCdxD.Size = New System.Drawing.Size(424, 525)
        Me.grdCdxD.TabIndex = 66
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "aCan2"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn7.HeaderText = "  C"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 37
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "aNomL"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn8.HeaderText = "                   Descripción"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 285
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "aExt2"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn9.HeaderText = "       Total"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "aStaEnv"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn10.HeaderText = ""
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 28
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "aHor"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.HeaderText = "  Hora"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 54
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "aPlu"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn12.HeaderText = "   Plu"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 58
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "aVod"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn13.HeaderText = "V"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 28
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "aMotCanc"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn14.HeaderText = " M"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 33
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "aGteCanc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn15.HeaderText = " GteC"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 53
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "aHorCanc"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn16.HeaderText = " HorC"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 53
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "aUni2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn17.HeaderText = "  Unitario"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Visible = False
        Me.DataGridViewTextBoxColumn17.Width = 75
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "aNot"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn18.HeaderText = "N"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Visible = False
        Me.DataGridViewTextBoxColumn18.Width = 28
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "aLoc"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn19.HeaderText = " L"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        Me.DataGridViewTextBoxColumn19.Width = 28
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "aPos"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn20.HeaderText = " Pos"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn20.Width = 45
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "aAbr"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn21.HeaderText = " Abre"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        Me.DataGridViewTextBoxColumn21.Width = 51
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "aMeo"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn22.HeaderText = " Orde"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Visible = False
        Me.DataGridViewTextBoxColumn22.Width = 51
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "aPtr"
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn23.HeaderText = "Ptr"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Visible = False
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "aCan"
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn24.HeaderText = "Can"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "aUni"
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn25.HeaderText = "Uni"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Visible = False
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "aExt"
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn26.HeaderText = "Ext"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "aNomC"
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn27.HeaderText = "NomC"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Visible = False
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "aDls"
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn28.HeaderText = "Dls"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "aMod"
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn29.HeaderText = "Mod"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "aImp"
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn30.HeaderText = "Imp"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Visible = False
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "aNomImp"
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn31.HeaderText = "NomImp"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Visible = False
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "aStaMod"
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn32.HeaderText = "StaMod"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Visible = False
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "aReo"
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn33.HeaderText = "Reo"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.Visible = False
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "aTabPre"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn34.HeaderText = "P"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Visible = False
        Me.DataGridViewTextBoxColumn34.Width = 28
        '
        'Propina
        '
        Me.Propina.DataPropertyName = "aPro"
        Me.Propina.HeaderText = "Pro"
        Me.Propina.Name = "Propina"
        Me.Propina.Visible = False
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "aVec"
        Me.DataGridViewTextBoxColumn35.HeaderText = "Vec"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Visible = False
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "aVodImp"
        Me.DataGridViewTextBoxColumn36.HeaderText = "VodImp"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Visible = False
        '
        'SkuD
        '
        Me.SkuD.DataPropertyName = "aSku"
        Me.SkuD.HeaderText = "SkuD"
        Me.SkuD.Name = "SkuD"
        Me.SkuD.Visible = False
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "aNumVen"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "aBono"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "aImp2"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'Column12
        '
        Me.Column12.DataPropertyName = "aNumPro"
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        Me.Column12.Visible = False
        '
        'Column13
        '
        Me.Column13.DataPropertyName = "aCve"
        Me.Column13.HeaderText = "Column13"
        Me.Column13.Name = "Column13"
        Me.Column13.Visible = False
        '
        'Column17
        '
        Me.Column17.DataPropertyName = "aIva2"
        Me.Column17.HeaderText = "Column17"
        Me.Column17.Name = "Column17"
        Me.Column17.Visible = False
        '
        'Column18
        '
        Me.Column18.DataPropertyName = "aTabIva"
        Me.Column18.HeaderText = "Column18"
        Me.Column18.Name = "Column18"
        Me.Column18.Visible = False
        '
        'Column23
        '
        Me.Column23.DataPropertyName = "aStaWeb"
        Me.Column23.HeaderText = "Column23"
        Me.Column23.Name = "Column23"
        Me.Column23.Visible = False
        '
        'Column25
        '
        Me.Column25.DataPropertyName = "aFecImp"
        Me.Column25.HeaderText = "Column25"
        Me.Column25.Name = "Column25"
        Me.Column25.Visible = False
        '
        'Column32
        '
        Me.Column32.DataPropertyName = "aTarCer"
        Me.Column32.HeaderText = "Column32"
        Me.Column32.Name = "Column32"
        Me.Column32.Visible = False
        '
        'Column33
        '
        Me.Column33.DataPropertyName = "aSalCer"
        Me.Column33.HeaderText = "Column33"
        Me.Column33.Name = "Column33"
        Me.Column33.Visible = False
        '
        'Column34
        '
        Me.Column34.DataPropertyName = "aPagCer"
        Me.Column34.HeaderText = "Column34"
        Me.Column34.Name = "Column34"
        Me.Column34.Visible = False
        '
        'Column35
        '
        Me.Column35.DataPropertyName = "aTarPun"
        Me.Column35.HeaderText = "Column35"
        Me.Column35.Name = "Column35"
        Me.Column35.Visible = False
        '
        'Column36
        '
        Me.Column36.DataPropertyName = "aSalPun"
        Me.Column36.HeaderText = "Column36"
        Me.Column36.Name = "Column36"
        Me.Column36.Visible = False
        '
        'Column37
        '
        Me.Column37.DataPropertyName = "aStaMan"
        Me.Column37.HeaderText = "Column37"
        Me.Column37.Name = "Column37"
        Me.Column37.Visible = False
        '
        'Column44
        '
        Me.Column44.DataPropertyName = "aImg"
        Me.Column44.HeaderText = "Column44"
        Me.Column44.Name = "Column44"
        Me.Column44.Visible = False
        '
        'Column45
        '
        Me.Column45.DataPropertyName = "aTxt"
        Me.Column45.HeaderText = "Column45"
        Me.Column45.Name = "Column45"
        Me.Column45.Visible = False
        '
        'Column46
        '
        Me.Column46.DataPropertyName = "aNegBla"
        Me.Column46.HeaderText = "Column46"
        Me.Column46.Name = "Column46"
        Me.Column46.Visible = False
        '
        'Column47
        '
        Me.Column47.DataPropertyName = "aNorNeg"
        Me.Column47.HeaderText = "Column47"
        Me.Column47.Name = "Column47"
        Me.Column47.Visible = False
        '
        'Column48
        '
        Me.Column48.DataPropertyName = "aTamLet"
        Me.Column48.HeaderText = "Column48"
        Me.Column48.Name = "Column48"
        Me.Column48.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(326, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(348, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 124
        Me.PictureBox1.TabStop = False
        '
        'fraCtaFue
        '
        Me.fraCtaFue.BackColor = System.Drawing.SystemColors.Control
        Me.fraCtaFue.Controls.Add(Me.btnFue)
        Me.fraCtaFue.Controls.Add(Me.grdCta)
        Me.fraCtaFue.Controls.Add(Me.grdCdxF)
        Me.fraCtaFue.Location = New System.Drawing.Point(6, 79)
        Me.fraCtaFue.Name = "fraCtaFue"
        Me.fraCtaFue.Size = New System.Drawing.Size(439, 582)
        Me.fraCtaFue.TabIndex = 122
        Me.fraCtaFue.TabStop = False
        '
        'btnFue
        '
        Me.btnFue.BackgroundImage = CType(resources.GetObject("btnFue.BackgroundImage"), System.Drawing.Image)
        Me.btnFue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFue.Location = New System.Drawing.Point(6, 11)
        Me.btnFue.Name = "btnFue"
        Me.btnFue.Size = New System.Drawing.Size(427, 40)
        Me.btnFue.TabIndex = 124
        Me.btnFue.Text = "CUENTA  000010          Mesero  1070"
        Me.btnFue.UseVisualStyleBackColor = True
        '
        'grdCta
        '
        Me.grdCta.AllowUserToAddRows = False
        Me.grdCta.BackgroundColor = System.Drawing.Color.White
        Me.grdCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cta, Me.Hora, Me.MinEsp, Me.NomCta, Me.Posc, Me.Per, Me.NotC, Me.LocC, Me.AbrC, Me.NomC, Me.Dia, Me.Fec, Me.Con, Me.Cla, Me.Soc, Me.Subt, Me.Iva, Me.Cre, Me.Cam, Me.Caj, Me.Fol, Me.HorC, Me.StaCta, Me.DataGridViewTextBoxColumn6, Me.StaEmp, Me.Env, Me.NumImp, Me.Cli, Me.TipVta, Me.StaAbi, Me.FolTxt, Me.Prop, Me.c91, Me.c92, Me.c93, Me.c94, Me.c95, Me.c96, Me.c97, Me.c98, Me.c99, Me.VtaTot, Me.VtaNet, Me.EfeNet, Me.Tip, Me.DesTip, Me.Hom, Me.Muj, Me.Fwd, Me.NotaS, Me.Column1, Me.Column2, Me.Column3, Me.Column7, Me.Column11, Me.Column19, Me.Column20, Me.Column21, Me.Column22, Me.Column24, Me.Column26, Me.Column27, Me.Column28, Me.Column29, Me.Column30, Me.Column31, Me.Column38})
        Me.grdCta.Location = New System.Drawing.Point(6, 52)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.RowHeadersVisible = False
        Me.grdCta.RowHeadersWidth = 24
        Me.grdCta.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCta.RowTemplate.Height = 30
        Me.grdCta.RowTemplate.ReadOnly = True
        Me.grdCta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCta.Size = New System.Drawing.Size(425, 528)
        Me.grdCta.TabIndex = 125
        '
        'Cta
        '
        Me.Cta.DataPropertyName = "aCta"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cta.DefaultCellStyle = DataGridViewCellStyle29
        Me.Cta.HeaderText = "  Cuenta"
        Me.Cta.Name = "Cta"
        Me.Cta.Width = 72
        '
        'Hora
        '
        Me.Hora.DataPropertyName = "aHor"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle30
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        Me.Hora.Width = 50
        '
        'MinEsp
        '
        Me.MinEsp.DataPropertyName = "aMinEsp"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinEsp.DefaultCellStyle = DataGridViewCellStyle31
        Me.MinEsp.HeaderText = "Min"
        Me.MinEsp.Name = "MinEsp"
        Me.MinEsp.Visible = False
        Me.MinEsp.Width = 50
        '
        'NomCta
        '
        Me.NomCta.DataPropertyName = "aNomCta"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomCta.DefaultCellStyle = DataGridViewCellStyle32
        Me.NomCta.HeaderText = "Nombre de la cuenta"
        Me.NomCta.Name = "NomCta"
        Me.NomCta.Width = 178
        '
        'Posc
        '
        Me.Posc.DataPropertyName = "aPos"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Posc.DefaultCellStyle = DataGridViewCellStyle33
        Me.Posc.HeaderText = "Pos"
        Me.Posc.Name = "Posc"
        Me.Posc.Visible = False
        Me.Posc.Width = 45
        '
        'Per
        '
        Me.Per.DataPropertyName = "aPer"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Per.DefaultCellStyle = DataGridViewCellStyle34
        Me.Per.HeaderText = "Per"
        Me.Per.Name = "Per"
        Me.Per.Width = 45
        '
        'NotC
        '
        Me.NotC.DataPropertyName = "aNot"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NotC.DefaultCellStyle = DataGridViewCellStyle35
        Me.NotC.HeaderText = "Not"
        Me.NotC.Name = "NotC"
        Me.NotC.Visible = False
        Me.NotC.Width = 45
        '
        'LocC
        '
        Me.LocC.DataPropertyName = "aLoc"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LocC.DefaultCellStyle = DataGridViewCellStyle36
        Me.LocC.HeaderText = "Loc"
        Me.LocC.Name = "LocC"
        Me.LocC.Visible = False
        Me.LocC.Width = 45
        '
        'AbrC
        '
        Me.AbrC.DataPropertyName = "aAbr"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AbrC.DefaultCellStyle = DataGridViewCellStyle37
        Me.AbrC.HeaderText = "Abre"
        Me.AbrC.Name = "AbrC"
        Me.AbrC.Width = 57
        '
        'NomC
        '
        Me.NomC.DataPropertyName = "aNomC"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomC.DefaultCellStyle = DataGridViewCellStyle38
        Me.NomC.HeaderText = "Nombre"
        Me.NomC.Name = "NomC"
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
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle39
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.Name = "Fec"
        Me.Fec.Visible = False
        Me.Fec.Width = 105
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
        Me.Cla.HeaderText = "Cla"
        Me.Cla.Name = "Cla"
        Me.Cla.Visible = False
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
        Me.HorC.HeaderText = "HoraC"
        Me.HorC.Name = "HorC"
        Me.HorC.Visible = False
        '
        'StaCta
        '
        Me.StaCta.DataPropertyName = "aStaCta"
        Me.StaCta.HeaderText = "StaCta"
        Me.StaCta.Name = "StaCta"
        Me.StaCta.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "aNomL"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Nombre"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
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
        Me.FolTxt.HeaderText = "FolTxt"
        Me.FolTxt.Name = "FolTxt"
        Me.FolTxt.Visible = False
        '
        'Prop
        '
        Me.Prop.DataPropertyName = "aPro"
        Me.Prop.HeaderText = "Prop"
        Me.Prop.Name = "Prop"
        Me.Prop.Visible = False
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
        Me.VtaTot.HeaderText = "VtaTot"
        Me.VtaTot.Name = "VtaTot"
        Me.VtaTot.Visible = False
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
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Tip.DefaultCellStyle = DataGridViewCellStyle40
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
        Me.Fwd.HeaderText = "Fwd"
        Me.Fwd.Name = "Fwd"
        Me.Fwd.Visible = False
        '
        'NotaS
        '
        Me.NotaS.DataPropertyName = "aNota"
        Me.NotaS.HeaderText = "NotaS"
        Me.NotaS.Name = "NotaS"
        Me.NotaS.Visible = False
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "aNumVen"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "aBono"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "aImp2"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "aStaEsEfe"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.Visible = False
        '
        'Column11
        '
        Me.Column11.DataPropertyName = "aNumPro"
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        Me.Column11.Visible = False
        '
        'Column19
        '
        Me.Column19.DataPropertyName = "aAbr"
        Me.Column19.HeaderText = "Column19"
        Me.Column19.Name = "Column19"
        Me.Column19.Visible = False
        '
        'Column20
        '
        Me.Column20.DataPropertyName = "aSubCalc"
        Me.Column20.HeaderText = "Column20"
        Me.Column20.Name = "Column20"
        Me.Column20.Visible = False
        '
        'Column21
        '
        Me.Column21.DataPropertyName = "aIvaCalc"
        Me.Column21.HeaderText = "Column21"
        Me.Column21.Name = "Column21"
        Me.Column21.Visible = False
        '
        'Column22
        '
        Me.Column22.DataPropertyName = "aStaWeb"
        Me.Column22.HeaderText = "Column22"
        Me.Column22.Name = "Column22"
        Me.Column22.Visible = False
        '
        'Column24
        '
        Me.Column24.DataPropertyName = "aFecImp"
        Me.Column24.HeaderText = "Column24"
        Me.Column24.Name = "Column24"
        Me.Column24.Visible = False
        '
        'Column26
        '
        Me.Column26.DataPropertyName = "aTarCer"
        Me.Column26.HeaderText = "Column26"
        Me.Column26.Name = "Column26"
        Me.Column26.Visible = False
        '
        'Column27
        '
        Me.Column27.DataPropertyName = "aSalCer"
        Me.Column27.HeaderText = "Column27"
        Me.Column27.Name = "Column27"
        Me.Column27.Visible = False
        '
        'Column28
        '
        Me.Column28.DataPropertyName = "aPagCer"
        Me.Column28.HeaderText = "Column28"
        Me.Column28.Name = "Column28"
        Me.Column28.Visible = False
        '
        'Column29
        '
        Me.Column29.DataPropertyName = "aTarPun"
        Me.Column29.HeaderText = "Column29"
        Me.Column29.Name = "Column29"
        Me.Column29.Visible = False
        '
        'Column30
        '
        Me.Column30.DataPropertyName = "aSalPun"
        Me.Column30.HeaderText = "Column30"
        Me.Column30.Name = "Column30"
        Me.Column30.Visible = False
        '
        'Column31
        '
        Me.Column31.DataPropertyName = "aStaMan"
        Me.Column31.HeaderText = "Column31"
        Me.Column31.Name = "Column31"
        Me.Column31.Visible = False
        '
        'Column38
        '
        Me.Column38.DataPropertyName = "aHorTot"
        Me.Column38.HeaderText = "Column38"
        Me.Column38.Name = "Column38"
        Me.Column38.Visible = False
        '
        'grdCdxF
        '
        Me.grdCdxF.AllowUserToAddRows = False
        Me.grdCdxF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdxF.ColumnHeadersHeight = 24
        Me.grdCdxF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCdxF.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Can2, Me.NomL, Me.Ext2, Me.StaEnv, Me.Hor, Me.Plu, Me.Vod, Me.MotCanc, Me.GteCanc, Me.HorCanc, Me.Uni2, Me.Nota, Me.Loc, Me.Pos, Me.Abr, Me.Extx, Me.Meo, Me.Ptr, Me.Canx, Me.Unix, Me.NomCx, Me.Dlsx, Me.Modx, Me.Impx, Me.NomImpx, Me.StaModx, Me.Reox, Me.TabPre, Me.Vec, Me.VodImp, Me.Pro, Me.Sku, Me.Column8, Me.Column9, Me.Column10, Me.Column14, Me.Column15, Me.Column16, Me.Column39, Me.Column40, Me.Column41, Me.Column42, Me.Column43})
        Me.grdCdxF.Location = New System.Drawing.Point(6, 51)
        Me.grdCdxF.Name = "grdCdxF"
        Me.grdCdxF.RowHeadersVisible = False
        Me.grdCdxF.Size = New System.Drawing.Size(427, 525)
        Me.grdCdxF.TabIndex = 66
        '
        'Can2
        '
        Me.Can2.DataPropertyName = "aCan2"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Can2.DefaultCellStyle = DataGridViewCellStyle41
        Me.Can2.HeaderText = "  C"
        Me.Can2.Name = "Can2"
        Me.Can2.Width = 37
        '
        'NomL
        '
        Me.NomL.DataPropertyName = "aNomL"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomL.DefaultCellStyle = DataGridViewCellStyle42
        Me.NomL.HeaderText = "                   Descripción"
        Me.NomL.Name = "NomL"
        Me.NomL.Width = 288
        '
        'Ext2
        '
        Me.Ext2.DataPropertyName = "aExt2"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle43.Format = "N2"
        DataGridViewCellStyle43.NullValue = Nothing
        Me.Ext2.DefaultCellStyle = DataGridViewCellStyle43
        Me.Ext2.HeaderText = "       Total"
        Me.Ext2.Name = "Ext2"
        Me.Ext2.Width = 80
        '
        'StaEnv
        '
        Me.StaEnv.DataPropertyName = "aStaEnv"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StaEnv.DefaultCellStyle = DataGridViewCellStyle44
        Me.StaEnv.HeaderText = ""
        Me.StaEnv.Name = "StaEnv"
        Me.StaEnv.Visible = False
        Me.StaEnv.Width = 28
        '
        'Hor
        '
        Me.Hor.DataPropertyName = "aHor"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hor.DefaultCellStyle = DataGridViewCellStyle45
        Me.Hor.HeaderText = "  Hora"
        Me.Hor.Name = "Hor"
        Me.Hor.Visible = False
        Me.Hor.Width = 54
        '
        'Plu
        '
        Me.Plu.DataPropertyName = "aPlu"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Plu.DefaultCellStyle = DataGridViewCellStyle46
        Me.Plu.HeaderText = "   Plu"
        Me.Plu.Name = "Plu"
        Me.Plu.Visible = False
        Me.Plu.Width = 58
        '
        'Vod
        '
        Me.Vod.DataPropertyName = "aVod"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Vod.DefaultCellStyle = DataGridViewCellStyle47
        Me.Vod.HeaderText = "V"
        Me.Vod.Name = "Vod"
        Me.Vod.Visible = False
        Me.Vod.Width = 28
        '
        'MotCanc
        '
        Me.MotCanc.DataPropertyName = "aMotCanc"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MotCanc.DefaultCellStyle = DataGridViewCellStyle48
        Me.MotCanc.HeaderText = " M"
        Me.MotCanc.Name = "MotCanc"
        Me.MotCanc.Visible = False
        Me.MotCanc.Width = 33
        '
        'GteCanc
        '
        Me.GteCanc.DataPropertyName = "aGteCanc"
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GteCanc.DefaultCellStyle = DataGridViewCellStyle49
        Me.GteCanc.HeaderText = " GteC"
        Me.GteCanc.Name = "GteCanc"
        Me.GteCanc.Visible = False
        Me.GteCanc.Width = 53
        '
        'HorCanc
        '
        Me.HorCanc.DataPropertyName = "aHorCanc"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HorCanc.DefaultCellStyle = DataGridViewCellStyle50
        Me.HorCanc.HeaderText = " HorC"
        Me.HorCanc.Name = "HorCanc"
        Me.HorCanc.Visible = False
        Me.HorCanc.Width = 53
        '
        'Uni2
        '
        Me.Uni2.DataPropertyName = "aUni2"
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle51.Format = "N2"
        DataGridViewCellStyle51.NullValue = Nothing
        Me.Uni2.DefaultCellStyle = DataGridViewCellStyle51
        Me.Uni2.HeaderText = "  Unitario"
        Me.Uni2.Name = "Uni2"
        Me.Uni2.Visible = False
        Me.Uni2.Width = 75
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle52
        Me.Nota.HeaderText = "N"
        Me.Nota.Name = "Nota"
        Me.Nota.Visible = False
        Me.Nota.Width = 28
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle53
        Me.Loc.HeaderText = " L"
        Me.Loc.Name = "Loc"
        Me.Loc.Visible = False
        Me.Loc.Width = 28
        '
        'Pos
        '
        Me.Pos.DataPropertyName = "aPos"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pos.DefaultCellStyle = DataGridViewCellStyle54
        Me.Pos.HeaderText = " Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.Visible = False
        Me.Pos.Width = 45
        '
        'Abr
        '
        Me.Abr.DataPropertyName = "aAbr"
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abr.DefaultCellStyle = DataGridViewCellStyle55
        Me.Abr.HeaderText = " Abre"
        Me.Abr.Name = "Abr"
        Me.Abr.Visible = False
        Me.Abr.Width = 51
        '
        'Extx
        '
        Me.Extx.DataPropertyName = "aExt"
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Extx.DefaultCellStyle = DataGridViewCellStyle56
        Me.Extx.HeaderText = "Ext"
        Me.Extx.Name = "Extx"
        Me.Extx.Visible = False
        '
        'Meo
        '
        Me.Meo.DataPropertyName = "aMeo"
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meo.DefaultCellStyle = DataGridViewCellStyle57
        Me.Meo.HeaderText = " Orde"
        Me.Meo.Name = "Meo"
        Me.Meo.Visible = False
        Me.Meo.Width = 51
        '
        'Ptr
        '
        Me.Ptr.DataPropertyName = "aPtr"
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ptr.DefaultCellStyle = DataGridViewCellStyle58
        Me.Ptr.HeaderText = "Ptr"
        Me.Ptr.Name = "Ptr"
        Me.Ptr.Visible = False
        '
        'Canx
        '
        Me.Canx.DataPropertyName = "aCan"
        DataGridViewCellStyle59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Canx.DefaultCellStyle = DataGridViewCellStyle59
        Me.Canx.HeaderText = "Can"
        Me.Canx.Name = "Canx"
        Me.Canx.Visible = False
        '
        'Unix
        '
        Me.Unix.DataPropertyName = "aUni"
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unix.DefaultCellStyle = DataGridViewCellStyle60
        Me.Unix.HeaderText = "Uni"
        Me.Unix.Name = "Unix"
        Me.Unix.Visible = False
        '
        'NomCx
        '
        Me.NomCx.DataPropertyName = "aNomC"
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomCx.DefaultCellStyle = DataGridViewCellStyle61
        Me.NomCx.HeaderText = "NomC"
        Me.NomCx.Name = "NomCx"
        Me.NomCx.Visible = False
        '
        'Dlsx
        '
        Me.Dlsx.DataPropertyName = "aDls"
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dlsx.DefaultCellStyle = DataGridViewCellStyle62
        Me.Dlsx.HeaderText = "Dls"
        Me.Dlsx.Name = "Dlsx"
        Me.Dlsx.Visible = False
        '
        'Modx
        '
        Me.Modx.DataPropertyName = "aMod"
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modx.DefaultCellStyle = DataGridViewCellStyle63
        Me.Modx.HeaderText = "Mod"
        Me.Modx.Name = "Modx"
        Me.Modx.Visible = False
        '
        'Impx
        '
        Me.Impx.DataPropertyName = "aImp"
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Impx.DefaultCellStyle = DataGridViewCellStyle64
        Me.Impx.HeaderText = "Imp"
        Me.Impx.Name = "Impx"
        Me.Impx.Visible = False
        '
        'NomImpx
        '
        Me.NomImpx.DataPropertyName = "aNomImp"
        DataGridViewCellStyle65.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomImpx.DefaultCellStyle = DataGridViewCellStyle65
        Me.NomImpx.HeaderText = "NomImp"
        Me.NomImpx.Name = "NomImpx"
        Me.NomImpx.Visible = False
        '
        'StaModx
        '
        Me.StaModx.DataPropertyName = "aStaMod"
        DataGridViewCellStyle66.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StaModx.DefaultCellStyle = DataGridViewCellStyle66
        Me.StaModx.HeaderText = "StaMod"
        Me.StaModx.Name = "StaModx"
        Me.StaModx.Visible = False
        '
        'Reox
        '
        Me.Reox.DataPropertyName = "aReo"
        DataGridViewCellStyle67.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Reox.DefaultCellStyle = DataGridViewCellStyle67
        Me.Reox.HeaderText = "Reo"
        Me.Reox.Name = "Reox"
        Me.Reox.Visible = False
        '
        'TabPre
        '
        Me.TabPre.DataPropertyName = "aTabPre"
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle68.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPre.DefaultCellStyle = DataGridViewCellStyle68
        Me.TabPre.HeaderText = "P"
        Me.TabPre.Name = "TabPre"
        Me.TabPre.Visible = False
        Me.TabPre.Width = 28
        '
        'Vec
        '
        Me.Vec.DataPropertyName = "aVec"
        Me.Vec.HeaderText = "Vec"
        Me.Vec.Name = "Vec"
        Me.Vec.Visible = False
        '
        'VodImp
        '
        Me.VodImp.DataPropertyName = "aVodImp"
        Me.VodImp.HeaderText = "VodImp"
        Me.VodImp.Name = "VodImp"
        Me.VodImp.Visible = False
        '
        'Pro
        '
        Me.Pro.DataPropertyName = "aPro"
        Me.Pro.HeaderText = "Pro"
        Me.Pro.Name = "Pro"
        Me.Pro.Visible = False
        '
        'Sku
        '
        Me.Sku.DataPropertyName = "aSku"
        Me.Sku.HeaderText = "Sku"
        Me.Sku.Name = "Sku"
        Me.Sku.Visible = False
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "aNumVen"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column8.Visible = False
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "aBono"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.Visible = False
        '
        'Column10
        '
        Me.Column10.DataPropertyName = "aImp2"
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        Me.Column10.Visible = False
        '
        'Column14
        '
        Me.Column14.DataPropertyName = "aCve"
        Me.Column14.HeaderText = "Column14"
        Me.Column14.Name = "Column14"
        Me.Column14.Visible = False
        '
        'Column15
        '
        Me.Column15.DataPropertyName = "aIva2"
        Me.Column15.HeaderText = "Column15"
        Me.Column15.Name = "Column15"
        Me.Column15.Visible = False
        '
        'Column16
        '
        Me.Column16.DataPropertyName = "aTabIva"
        Me.Column16.HeaderText = "Column16"
        Me.Column16.Name = "Column16"
        Me.Column16.Visible = False
        '
        'Column39
        '
        Me.Column39.DataPropertyName = "aImg"
        DataGridViewCellStyle69.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column39.DefaultCellStyle = DataGridViewCellStyle69
        Me.Column39.HeaderText = "Column39"
        Me.Column39.Name = "Column39"
        Me.Column39.Visible = False
        '
        'Column40
        '
        Me.Column40.DataPropertyName = "atxt"
        DataGridViewCellStyle70.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column40.DefaultCellStyle = DataGridViewCellStyle70
        Me.Column40.HeaderText = "Column40"
        Me.Column40.Name = "Column40"
        Me.Column40.Visible = False
        '
        'Column41
        '
        Me.Column41.DataPropertyName = "aNegBla"
        DataGridViewCellStyle71.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column41.DefaultCellStyle = DataGridViewCellStyle71
        Me.Column41.HeaderText = "Column41"
        Me.Column41.Name = "Column41"
        Me.Column41.Visible = False
        '
        'Column42
        '
        Me.Column42.DataPropertyName = "aNorNeg"
        DataGridViewCellStyle72.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column42.DefaultCellStyle = DataGridViewCellStyle72
        Me.Column42.HeaderText = "Column42"
        Me.Column42.Name = "Column42"
        Me.Column42.Visible = False
        '
        'Column43
        '
        Me.Column43.DataPropertyName = "aTamLet"
        DataGridViewCellStyle73.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column43.DefaultCellStyle = DataGridViewCellStyle73
        Me.Column43.HeaderText = "Column43"
        Me.Column43.Name = "Column43"
        Me.Column43.Visible = False
        '
        'frmPos_Transferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_Transferencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.fraAlfa.ResumeLayout(False)
        CType(Me.picTransf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraNum.ResumeLayout(False)
        Me.fraNum.PerformLayout()
        Me.fraCtaDes.ResumeLayout(False)
        CType(Me.grdCdxD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCtaFue.ResumeLayout(False)
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdxF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
