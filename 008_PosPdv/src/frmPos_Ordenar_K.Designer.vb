Partial Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_Ordenar_K))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnContinuar = New System.Windows.Forms.Button()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.fraTeclado = New System.Windows.Forms.GroupBox()
        Me.btnPun = New System.Windows.Forms.Button()
        Me.lblTeclado = New System.Windows.Forms.Label()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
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
        Me.btn10 = New System.Windows.Forms.Button()
        Me.btn20 = New System.Windows.Forms.Button()
        Me.btn50 = New System.Windows.Forms.Button()
        Me.btn49 = New System.Windows.Forms.Button()
        Me.btn48 = New System.Windows.Forms.Button()
        Me.btn47 = New System.Windows.Forms.Button()
        Me.btn46 = New System.Windows.Forms.Button()
        Me.btn45 = New System.Windows.Forms.Button()
        Me.btn42 = New System.Windows.Forms.Button()
        Me.btn44 = New System.Windows.Forms.Button()
        Me.btn43 = New System.Windows.Forms.Button()
        Me.btn40 = New System.Windows.Forms.Button()
        Me.btn39 = New System.Windows.Forms.Button()
        Me.btn38 = New System.Windows.Forms.Button()
        Me.btn37 = New System.Windows.Forms.Button()
        Me.btn36 = New System.Windows.Forms.Button()
        Me.btn35 = New System.Windows.Forms.Button()
        Me.btn32 = New System.Windows.Forms.Button()
        Me.btn34 = New System.Windows.Forms.Button()
        Me.btn33 = New System.Windows.Forms.Button()
        Me.btn30 = New System.Windows.Forms.Button()
        Me.btn29 = New System.Windows.Forms.Button()
        Me.btn28 = New System.Windows.Forms.Button()
        Me.btn27 = New System.Windows.Forms.Button()
        Me.btn26 = New System.Windows.Forms.Button()
        Me.btn25 = New System.Windows.Forms.Button()
        Me.btn24 = New System.Windows.Forms.Button()
        Me.btn23 = New System.Windows.Forms.Button()
        Me.btn19 = New System.Windows.Forms.Button()
        Me.btn09 = New System.Windows.Forms.Button()
        Me.btn08 = New System.Windows.Forms.Button()
        Me.btn06 = New System.Windows.Forms.Button()
        Me.btn05 = New System.Windows.Forms.Button()
        Me.btn04 = New System.Windows.Forms.Button()
        Me.btn03 = New System.Windows.Forms.Button()
        Me.btn02 = New System.Windows.Forms.Button()
        Me.btn18 = New System.Windows.Forms.Button()
        Me.btn17 = New System.Windows.Forms.Button()
        Me.btn16 = New System.Windows.Forms.Button()
        Me.btn15 = New System.Windows.Forms.Button()
        Me.btn21 = New System.Windows.Forms.Button()
        Me.btn01 = New System.Windows.Forms.Button()
        Me.btn12 = New System.Windows.Forms.Button()
        Me.btn41 = New System.Windows.Forms.Button()
        Me.btn31 = New System.Windows.Forms.Button()
        Me.btn14 = New System.Windows.Forms.Button()
        Me.btn13 = New System.Windows.Forms.Button()
        Me.btn22 = New System.Windows.Forms.Button()
        Me.btn07 = New System.Windows.Forms.Button()
        Me.btn11 = New System.Windows.Forms.Button()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.tmrHora = New System.Windows.Forms.Timer(Me.components)
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblNom = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnIzq = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnMas = New System.Windows.Forms.Button()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.btnMenos = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnAsiRep = New System.Windows.Forms.Button()
        Me.btnAsiNom = New System.Windows.Forms.Button()
        Me.grdCdx3 = New System.Windows.Forms.DataGridView()
        Me.Boton9 = New System.Windows.Forms.Button()
        Me.Boton8 = New System.Windows.Forms.Button()
        Me.Boton7 = New System.Windows.Forms.Button()
        Me.btnEfectivo = New System.Windows.Forms.Button()
        Me.Boton6 = New System.Windows.Forms.Button()
        Me.Boton5 = New System.Windows.Forms.Button()
        Me.Boton4 = New System.Windows.Forms.Button()
        Me.Boton3 = New System.Windows.Forms.Button()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.Boton2 = New System.Windows.Forms.Button()
        Me.Boton1 = New System.Windows.Forms.Button()
        Me.Boton0 = New System.Windows.Forms.Button()
        Me.btnExhTab = New System.Windows.Forms.Button()
        Me.btnReord = New System.Windows.Forms.Button()
        Me.btnOcuTab = New System.Windows.Forms.Button()
        Me.btnDer = New System.Windows.Forms.Button()
        Me.btnBorCan = New System.Windows.Forms.Button()
        Me.btnTotal = New System.Windows.Forms.Button()
        Me.btnTabIni = New System.Windows.Forms.Button()
        Me.btnMasOpc = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lblTotSinEnv = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblSubTot = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSku = New System.Windows.Forms.TextBox()
        Me.lblCta = New System.Windows.Forms.Label()
        Me.lblloc = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNot = New System.Windows.Forms.Label()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.lblCan = New System.Windows.Forms.Label()
        Me.lblPan = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPos = New System.Windows.Forms.Label()
        Me.lblTitTot = New System.Windows.Forms.Label()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.lblSelPlu = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.lblCredito = New System.Windows.Forms.Label()
        Me.lblPago = New System.Windows.Forms.Label()
        Me.grdCdx2 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.fraTotPagos = New System.Windows.Forms.GroupBox()
        Me.lblTotPro = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTotPag = New System.Windows.Forms.Label()
        Me.lblTotDeb = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTotCta = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGridView()
        Me.Can2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ext2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaEnv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MotCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GteCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorCanc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Uni2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Meo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ptr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Canx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Extx = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.Sku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VecPlu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumVen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bono = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imp2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cve = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Img = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Txt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NegBla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorNeg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TamLet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fraNotas = New System.Windows.Forms.GroupBox()
        Me.btnConNotSep = New System.Windows.Forms.Button()
        Me.btnN9 = New System.Windows.Forms.Button()
        Me.btnN8 = New System.Windows.Forms.Button()
        Me.btnN7 = New System.Windows.Forms.Button()
        Me.btnN6 = New System.Windows.Forms.Button()
        Me.btnN5 = New System.Windows.Forms.Button()
        Me.btnN4 = New System.Windows.Forms.Button()
        Me.btnN3 = New System.Windows.Forms.Button()
        Me.btnN2 = New System.Windows.Forms.Button()
        Me.btnN1 = New System.Windows.Forms.Button()
        Me.lblMsgCamb = New System.Windows.Forms.Label()
        Me.fraCambio = New System.Windows.Forms.GroupBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fraTeclado.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTotPagos.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNotas.SuspendLayout()
        Me.fraCambio.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.fraTeclado)
        Me.GroupBox1.Controls.Add(Me.btn10)
        Me.GroupBox1.Controls.Add(Me.btn20)
        Me.GroupBox1.Controls.Add(Me.btn50)
        Me.GroupBox1.Controls.Add(Me.btn49)
        Me.GroupBox1.Controls.Add(Me.btn48)
        Me.GroupBox1.Controls.Add(Me.btn47)
        Me.GroupBox1.Controls.Add(Me.btn46)
        Me.GroupBox1.Controls.Add(Me.btn45)
        Me.GroupBox1.Controls.Add(Me.btn42)
        Me.GroupBox1.Controls.Add(Me.btn44)
        Me.GroupBox1.Controls.Add(Me.btn43)
        Me.GroupBox1.Controls.Add(Me.btn40)
        Me.GroupBox1.Controls.Add(Me.btn39)
        Me.GroupBox1.Controls.Add(Me.btn38)
        Me.GroupBox1.Controls.Add(Me.btn37)
        Me.GroupBox1.Controls.Add(Me.btn36)
        Me.GroupBox1.Controls.Add(Me.btn35)
        Me.GroupBox1.Controls.Add(Me.btn32)
        Me.GroupBox1.Controls.Add(Me.btn34)
        Me.GroupBox1.Controls.Add(Me.btn33)
        Me.GroupBox1.Controls.Add(Me.btn30)
        Me.GroupBox1.Controls.Add(Me.btn29)
        Me.GroupBox1.Controls.Add(Me.btn28)
        Me.GroupBox1.Controls.Add(Me.btn27)
        Me.GroupBox1.Controls.Add(Me.btn26)
        Me.GroupBox1.Controls.Add(Me.btn25)
        Me.GroupBox1.Controls.Add(Me.btn24)
        Me.GroupBox1.Controls.Add(Me.btn23)
        Me.GroupBox1.Controls.Add(Me.btn19)
        Me.GroupBox1.Controls.Add(Me.btn09)
        Me.GroupBox1.Controls.Add(Me.btn08)
        Me.GroupBox1.Controls.Add(Me.btn06)
        Me.GroupBox1.Controls.Add(Me.btn05)
        Me.GroupBox1.Controls.Add(Me.btn04)
        Me.GroupBox1.Controls.Add(Me.btn03)
        Me.GroupBox1.Controls.Add(Me.btn02)
        Me.GroupBox1.Controls.Add(Me.btn18)
        Me.GroupBox1.Controls.Add(Me.btn17)
        Me.GroupBox1.Controls.Add(Me.btn16)
        Me.GroupBox1.Controls.Add(Me.btn15)
        Me.GroupBox1.Controls.Add(Me.btn21)
        Me.GroupBox1.Controls.Add(Me.btn01)
        Me.GroupBox1.Controls.Add(Me.btn12)
        Me.GroupBox1.Controls.Add(Me.btn41)
        Me.GroupBox1.Controls.Add(Me.btn31)
        Me.GroupBox1.Controls.Add(Me.btn14)
        Me.GroupBox1.Controls.Add(Me.btn13)
        Me.GroupBox1.Controls.Add(Me.btn22)
        Me.GroupBox1.Controls.Add(Me.btn07)
        Me.GroupBox1.Controls.Add(Me.btn11)
        Me.GroupBox1.Location = New System.Drawing.Point(397, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(611, 622)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.btnContinuar)
        Me.Panel2.Controls.Add(Me.btnConfirmar)
        Me.Panel2.Controls.Add(Me.BtnCancelar)
        Me.Panel2.Location = New System.Drawing.Point(20, 145)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 346)
        Me.Panel2.TabIndex = 69
        Me.Panel2.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Roboto", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Orange
        Me.Label13.Location = New System.Drawing.Point(74, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(430, 44)
        Me.Label13.TabIndex = 139
        Me.Label13.Text = "$125.00"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Roboto", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(74, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(430, 33)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "Desea confirmar la orden?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnContinuar
        '
        Me.btnContinuar.BackgroundImage = CType(resources.GetObject("btnContinuar.BackgroundImage"), System.Drawing.Image)
        Me.btnContinuar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnContinuar.FlatAppearance.BorderSize = 0
        Me.btnContinuar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnContinuar.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuar.ForeColor = System.Drawing.Color.White
        Me.btnContinuar.Location = New System.Drawing.Point(74, 220)
        Me.btnContinuar.Name = "btnContinuar"
        Me.btnContinuar.Size = New System.Drawing.Size(140, 65)
        Me.btnContinuar.TabIndex = 137
        Me.btnContinuar.UseVisualStyleBackColor = True
        '
        'btnConfirmar
        '
        Me.btnConfirmar.BackgroundImage = CType(resources.GetObject("btnConfirmar.BackgroundImage"), System.Drawing.Image)
        Me.btnConfirmar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConfirmar.FlatAppearance.BorderSize = 0
        Me.btnConfirmar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfirmar.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfirmar.ForeColor = System.Drawing.Color.Black
        Me.btnConfirmar.Location = New System.Drawing.Point(364, 220)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(140, 65)
        Me.btnConfirmar.TabIndex = 136
        Me.btnConfirmar.Text = "Confirmar Orden"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'BtnCancelar
        '
        Me.BtnCancelar.BackgroundImage = CType(resources.GetObject("BtnCancelar.BackgroundImage"), System.Drawing.Image)
        Me.BtnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCancelar.FlatAppearance.BorderSize = 0
        Me.BtnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancelar.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancelar.ForeColor = System.Drawing.Color.Black
        Me.BtnCancelar.Location = New System.Drawing.Point(219, 220)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(140, 65)
        Me.BtnCancelar.TabIndex = 135
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'fraTeclado
        '
        Me.fraTeclado.BackColor = System.Drawing.Color.White
        Me.fraTeclado.Controls.Add(Me.btnPun)
        Me.fraTeclado.Controls.Add(Me.lblTeclado)
        Me.fraTeclado.Controls.Add(Me.btnEnter)
        Me.fraTeclado.Controls.Add(Me.btnBack)
        Me.fraTeclado.Controls.Add(Me.btn0)
        Me.fraTeclado.Controls.Add(Me.btn9)
        Me.fraTeclado.Controls.Add(Me.txtCve)
        Me.fraTeclado.Controls.Add(Me.btn8)
        Me.fraTeclado.Controls.Add(Me.btn7)
        Me.fraTeclado.Controls.Add(Me.btn6)
        Me.fraTeclado.Controls.Add(Me.btn5)
        Me.fraTeclado.Controls.Add(Me.btn4)
        Me.fraTeclado.Controls.Add(Me.btn3)
        Me.fraTeclado.Controls.Add(Me.btn2)
        Me.fraTeclado.Controls.Add(Me.btn1)
        Me.fraTeclado.Location = New System.Drawing.Point(198, 110)
        Me.fraTeclado.Name = "fraTeclado"
        Me.fraTeclado.Size = New System.Drawing.Size(390, 509)
        Me.fraTeclado.TabIndex = 55
        Me.fraTeclado.TabStop = False
        Me.fraTeclado.Visible = False
        '
        'btnPun
        '
        Me.btnPun.BackColor = System.Drawing.SystemColors.Control
        Me.btnPun.BackgroundImage = CType(resources.GetObject("btnPun.BackgroundImage"), System.Drawing.Image)
        Me.btnPun.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPun.FlatAppearance.BorderSize = 0
        Me.btnPun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPun.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPun.Location = New System.Drawing.Point(135, 402)
        Me.btnPun.Name = "btnPun"
        Me.btnPun.Size = New System.Drawing.Size(120, 100)
        Me.btnPun.TabIndex = 14
        Me.btnPun.UseVisualStyleBackColor = False
        '
        'lblTeclado
        '
        Me.lblTeclado.AutoSize = True
        Me.lblTeclado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeclado.ForeColor = System.Drawing.Color.Black
        Me.lblTeclado.Location = New System.Drawing.Point(11, 21)
        Me.lblTeclado.Name = "lblTeclado"
        Me.lblTeclado.Size = New System.Drawing.Size(261, 18)
        Me.lblTeclado.TabIndex = 13
        Me.lblTeclado.Text = "Ingresar importe o [Total], para cobrar."
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial Black", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(258, 402)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(120, 100)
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
        Me.btnBack.Location = New System.Drawing.Point(258, 52)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(120, 35)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(12, 402)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(120, 100)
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
        Me.btn9.Location = New System.Drawing.Point(258, 93)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(120, 100)
        Me.btn9.TabIndex = 9
        Me.btn9.UseVisualStyleBackColor = False
        '
        'txtCve
        '
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(12, 52)
        Me.txtCve.MaxLength = 10
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(243, 35)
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
        Me.btn8.Location = New System.Drawing.Point(135, 93)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(120, 100)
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
        Me.btn7.Location = New System.Drawing.Point(12, 93)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(120, 100)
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
        Me.btn6.Location = New System.Drawing.Point(258, 196)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(120, 100)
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
        Me.btn5.Location = New System.Drawing.Point(135, 196)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(120, 100)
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
        Me.btn4.Location = New System.Drawing.Point(12, 196)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(120, 100)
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
        Me.btn3.Location = New System.Drawing.Point(258, 299)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(120, 100)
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
        Me.btn2.Location = New System.Drawing.Point(135, 299)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(120, 100)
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
        Me.btn1.Location = New System.Drawing.Point(12, 299)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(120, 100)
        Me.btn1.TabIndex = 1
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn10
        '
        Me.btn10.BackColor = System.Drawing.SystemColors.Control
        Me.btn10.BackgroundImage = CType(resources.GetObject("btn10.BackgroundImage"), System.Drawing.Image)
        Me.btn10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn10.FlatAppearance.BorderSize = 0
        Me.btn10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn10.Location = New System.Drawing.Point(3, 558)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(120, 60)
        Me.btn10.TabIndex = 54
        Me.btn10.Text = "CARNES"
        Me.btn10.UseMnemonic = False
        Me.btn10.UseVisualStyleBackColor = False
        '
        'btn20
        '
        Me.btn20.BackColor = System.Drawing.SystemColors.Control
        Me.btn20.BackgroundImage = CType(resources.GetObject("btn20.BackgroundImage"), System.Drawing.Image)
        Me.btn20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn20.FlatAppearance.BorderSize = 0
        Me.btn20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn20.Location = New System.Drawing.Point(124, 558)
        Me.btn20.Name = "btn20"
        Me.btn20.Size = New System.Drawing.Size(120, 60)
        Me.btn20.TabIndex = 53
        Me.btn20.Text = "POLLO"
        Me.btn20.UseMnemonic = False
        Me.btn20.UseVisualStyleBackColor = False
        '
        'btn50
        '
        Me.btn50.BackColor = System.Drawing.SystemColors.Control
        Me.btn50.BackgroundImage = CType(resources.GetObject("btn50.BackgroundImage"), System.Drawing.Image)
        Me.btn50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn50.FlatAppearance.BorderSize = 0
        Me.btn50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn50.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn50.Location = New System.Drawing.Point(488, 558)
        Me.btn50.Name = "btn50"
        Me.btn50.Size = New System.Drawing.Size(120, 60)
        Me.btn50.TabIndex = 52
        Me.btn50.Text = "CIGARROS"
        Me.btn50.UseMnemonic = False
        Me.btn50.UseVisualStyleBackColor = False
        '
        'btn49
        '
        Me.btn49.BackColor = System.Drawing.SystemColors.Control
        Me.btn49.BackgroundImage = CType(resources.GetObject("btn49.BackgroundImage"), System.Drawing.Image)
        Me.btn49.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn49.FlatAppearance.BorderSize = 0
        Me.btn49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn49.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn49.Location = New System.Drawing.Point(488, 497)
        Me.btn49.Name = "btn49"
        Me.btn49.Size = New System.Drawing.Size(120, 60)
        Me.btn49.TabIndex = 51
        Me.btn49.Text = "SOPAS Y ENSALADAS"
        Me.btn49.UseMnemonic = False
        Me.btn49.UseVisualStyleBackColor = False
        '
        'btn48
        '
        Me.btn48.BackColor = System.Drawing.SystemColors.Control
        Me.btn48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn48.FlatAppearance.BorderSize = 0
        Me.btn48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn48.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn48.Location = New System.Drawing.Point(488, 436)
        Me.btn48.Name = "btn48"
        Me.btn48.Size = New System.Drawing.Size(120, 60)
        Me.btn48.TabIndex = 50
        Me.btn48.UseMnemonic = False
        Me.btn48.UseVisualStyleBackColor = False
        '
        'btn47
        '
        Me.btn47.BackColor = System.Drawing.SystemColors.Control
        Me.btn47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn47.FlatAppearance.BorderSize = 0
        Me.btn47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn47.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn47.Location = New System.Drawing.Point(488, 375)
        Me.btn47.Name = "btn47"
        Me.btn47.Size = New System.Drawing.Size(120, 60)
        Me.btn47.TabIndex = 49
        Me.btn47.UseMnemonic = False
        Me.btn47.UseVisualStyleBackColor = False
        '
        'btn46
        '
        Me.btn46.BackColor = System.Drawing.SystemColors.Control
        Me.btn46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn46.FlatAppearance.BorderSize = 0
        Me.btn46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn46.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn46.Location = New System.Drawing.Point(488, 314)
        Me.btn46.Name = "btn46"
        Me.btn46.Size = New System.Drawing.Size(120, 60)
        Me.btn46.TabIndex = 48
        Me.btn46.UseMnemonic = False
        Me.btn46.UseVisualStyleBackColor = False
        '
        'btn45
        '
        Me.btn45.BackColor = System.Drawing.SystemColors.Control
        Me.btn45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn45.FlatAppearance.BorderSize = 0
        Me.btn45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn45.Location = New System.Drawing.Point(488, 253)
        Me.btn45.Name = "btn45"
        Me.btn45.Size = New System.Drawing.Size(120, 60)
        Me.btn45.TabIndex = 47
        Me.btn45.UseMnemonic = False
        Me.btn45.UseVisualStyleBackColor = False
        '
        'btn42
        '
        Me.btn42.BackColor = System.Drawing.SystemColors.Control
        Me.btn42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn42.FlatAppearance.BorderSize = 0
        Me.btn42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn42.Location = New System.Drawing.Point(488, 70)
        Me.btn42.Name = "btn42"
        Me.btn42.Size = New System.Drawing.Size(120, 60)
        Me.btn42.TabIndex = 46
        Me.btn42.UseMnemonic = False
        Me.btn42.UseVisualStyleBackColor = False
        '
        'btn44
        '
        Me.btn44.BackColor = System.Drawing.SystemColors.Control
        Me.btn44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn44.FlatAppearance.BorderSize = 0
        Me.btn44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn44.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn44.Location = New System.Drawing.Point(488, 192)
        Me.btn44.Name = "btn44"
        Me.btn44.Size = New System.Drawing.Size(120, 60)
        Me.btn44.TabIndex = 45
        Me.btn44.UseMnemonic = False
        Me.btn44.UseVisualStyleBackColor = False
        '
        'btn43
        '
        Me.btn43.BackColor = System.Drawing.SystemColors.Control
        Me.btn43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn43.FlatAppearance.BorderSize = 0
        Me.btn43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn43.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn43.Location = New System.Drawing.Point(488, 131)
        Me.btn43.Name = "btn43"
        Me.btn43.Size = New System.Drawing.Size(120, 60)
        Me.btn43.TabIndex = 44
        Me.btn43.UseMnemonic = False
        Me.btn43.UseVisualStyleBackColor = False
        '
        'btn40
        '
        Me.btn40.BackColor = System.Drawing.SystemColors.Control
        Me.btn40.BackgroundImage = CType(resources.GetObject("btn40.BackgroundImage"), System.Drawing.Image)
        Me.btn40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn40.FlatAppearance.BorderSize = 0
        Me.btn40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn40.Location = New System.Drawing.Point(366, 558)
        Me.btn40.Name = "btn40"
        Me.btn40.Size = New System.Drawing.Size(120, 60)
        Me.btn40.TabIndex = 43
        Me.btn40.Text = "POSTRES"
        Me.btn40.UseMnemonic = False
        Me.btn40.UseVisualStyleBackColor = False
        '
        'btn39
        '
        Me.btn39.BackColor = System.Drawing.SystemColors.Control
        Me.btn39.BackgroundImage = CType(resources.GetObject("btn39.BackgroundImage"), System.Drawing.Image)
        Me.btn39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn39.FlatAppearance.BorderSize = 0
        Me.btn39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn39.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn39.Location = New System.Drawing.Point(366, 497)
        Me.btn39.Name = "btn39"
        Me.btn39.Size = New System.Drawing.Size(120, 60)
        Me.btn39.TabIndex = 42
        Me.btn39.Text = "CERVEZAS"
        Me.btn39.UseMnemonic = False
        Me.btn39.UseVisualStyleBackColor = False
        '
        'btn38
        '
        Me.btn38.BackColor = System.Drawing.SystemColors.Control
        Me.btn38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn38.FlatAppearance.BorderSize = 0
        Me.btn38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn38.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn38.Location = New System.Drawing.Point(366, 436)
        Me.btn38.Name = "btn38"
        Me.btn38.Size = New System.Drawing.Size(120, 60)
        Me.btn38.TabIndex = 41
        Me.btn38.UseMnemonic = False
        Me.btn38.UseVisualStyleBackColor = False
        '
        'btn37
        '
        Me.btn37.BackColor = System.Drawing.SystemColors.Control
        Me.btn37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn37.FlatAppearance.BorderSize = 0
        Me.btn37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn37.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn37.Location = New System.Drawing.Point(366, 375)
        Me.btn37.Name = "btn37"
        Me.btn37.Size = New System.Drawing.Size(120, 60)
        Me.btn37.TabIndex = 40
        Me.btn37.UseMnemonic = False
        Me.btn37.UseVisualStyleBackColor = False
        '
        'btn36
        '
        Me.btn36.BackColor = System.Drawing.SystemColors.Control
        Me.btn36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn36.FlatAppearance.BorderSize = 0
        Me.btn36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn36.Location = New System.Drawing.Point(366, 314)
        Me.btn36.Name = "btn36"
        Me.btn36.Size = New System.Drawing.Size(120, 60)
        Me.btn36.TabIndex = 39
        Me.btn36.UseMnemonic = False
        Me.btn36.UseVisualStyleBackColor = False
        '
        'btn35
        '
        Me.btn35.BackColor = System.Drawing.SystemColors.Control
        Me.btn35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn35.FlatAppearance.BorderSize = 0
        Me.btn35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn35.Location = New System.Drawing.Point(366, 253)
        Me.btn35.Name = "btn35"
        Me.btn35.Size = New System.Drawing.Size(120, 60)
        Me.btn35.TabIndex = 38
        Me.btn35.UseMnemonic = False
        Me.btn35.UseVisualStyleBackColor = False
        '
        'btn32
        '
        Me.btn32.BackColor = System.Drawing.SystemColors.Control
        Me.btn32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn32.FlatAppearance.BorderSize = 0
        Me.btn32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn32.Location = New System.Drawing.Point(366, 70)
        Me.btn32.Name = "btn32"
        Me.btn32.Size = New System.Drawing.Size(120, 60)
        Me.btn32.TabIndex = 37
        Me.btn32.UseMnemonic = False
        Me.btn32.UseVisualStyleBackColor = False
        '
        'btn34
        '
        Me.btn34.BackColor = System.Drawing.SystemColors.Control
        Me.btn34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn34.FlatAppearance.BorderSize = 0
        Me.btn34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn34.Location = New System.Drawing.Point(366, 192)
        Me.btn34.Name = "btn34"
        Me.btn34.Size = New System.Drawing.Size(120, 60)
        Me.btn34.TabIndex = 36
        Me.btn34.UseMnemonic = False
        Me.btn34.UseVisualStyleBackColor = False
        '
        'btn33
        '
        Me.btn33.BackColor = System.Drawing.SystemColors.Control
        Me.btn33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn33.FlatAppearance.BorderSize = 0
        Me.btn33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn33.Location = New System.Drawing.Point(366, 131)
        Me.btn33.Name = "btn33"
        Me.btn33.Size = New System.Drawing.Size(120, 60)
        Me.btn33.TabIndex = 35
        Me.btn33.UseMnemonic = False
        Me.btn33.UseVisualStyleBackColor = False
        '
        'btn30
        '
        Me.btn30.BackColor = System.Drawing.SystemColors.Control
        Me.btn30.BackgroundImage = CType(resources.GetObject("btn30.BackgroundImage"), System.Drawing.Image)
        Me.btn30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn30.FlatAppearance.BorderSize = 0
        Me.btn30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn30.Location = New System.Drawing.Point(245, 558)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(120, 60)
        Me.btn30.TabIndex = 34
        Me.btn30.Text = "PESCADO"
        Me.btn30.UseMnemonic = False
        Me.btn30.UseVisualStyleBackColor = False
        '
        'btn29
        '
        Me.btn29.BackColor = System.Drawing.SystemColors.Control
        Me.btn29.BackgroundImage = CType(resources.GetObject("btn29.BackgroundImage"), System.Drawing.Image)
        Me.btn29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn29.FlatAppearance.BorderSize = 0
        Me.btn29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn29.Location = New System.Drawing.Point(245, 497)
        Me.btn29.Name = "btn29"
        Me.btn29.Size = New System.Drawing.Size(120, 60)
        Me.btn29.TabIndex = 33
        Me.btn29.Text = "VINOS"
        Me.btn29.UseMnemonic = False
        Me.btn29.UseVisualStyleBackColor = False
        '
        'btn28
        '
        Me.btn28.BackColor = System.Drawing.SystemColors.Control
        Me.btn28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn28.FlatAppearance.BorderSize = 0
        Me.btn28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn28.Location = New System.Drawing.Point(245, 436)
        Me.btn28.Name = "btn28"
        Me.btn28.Size = New System.Drawing.Size(120, 60)
        Me.btn28.TabIndex = 32
        Me.btn28.UseMnemonic = False
        Me.btn28.UseVisualStyleBackColor = False
        '
        'btn27
        '
        Me.btn27.BackColor = System.Drawing.SystemColors.Control
        Me.btn27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn27.FlatAppearance.BorderSize = 0
        Me.btn27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn27.Location = New System.Drawing.Point(245, 375)
        Me.btn27.Name = "btn27"
        Me.btn27.Size = New System.Drawing.Size(120, 60)
        Me.btn27.TabIndex = 31
        Me.btn27.UseMnemonic = False
        Me.btn27.UseVisualStyleBackColor = False
        '
        'btn26
        '
        Me.btn26.BackColor = System.Drawing.SystemColors.Control
        Me.btn26.BackgroundImage = CType(resources.GetObject("btn26.BackgroundImage"), System.Drawing.Image)
        Me.btn26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn26.FlatAppearance.BorderSize = 0
        Me.btn26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn26.Location = New System.Drawing.Point(245, 314)
        Me.btn26.Name = "btn26"
        Me.btn26.Size = New System.Drawing.Size(120, 60)
        Me.btn26.TabIndex = 30
        Me.btn26.Text = "PESCADO AL MOJO DE AJO"
        Me.btn26.UseMnemonic = False
        Me.btn26.UseVisualStyleBackColor = False
        '
        'btn25
        '
        Me.btn25.BackColor = System.Drawing.SystemColors.Control
        Me.btn25.BackgroundImage = CType(resources.GetObject("btn25.BackgroundImage"), System.Drawing.Image)
        Me.btn25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn25.FlatAppearance.BorderSize = 0
        Me.btn25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn25.Location = New System.Drawing.Point(245, 253)
        Me.btn25.Name = "btn25"
        Me.btn25.Size = New System.Drawing.Size(120, 60)
        Me.btn25.TabIndex = 29
        Me.btn25.Text = "PESCADO A LA MEXICANA"
        Me.btn25.UseMnemonic = False
        Me.btn25.UseVisualStyleBackColor = False
        '
        'btn24
        '
        Me.btn24.BackColor = System.Drawing.SystemColors.Control
        Me.btn24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn24.FlatAppearance.BorderSize = 0
        Me.btn24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn24.Location = New System.Drawing.Point(245, 192)
        Me.btn24.Name = "btn24"
        Me.btn24.Size = New System.Drawing.Size(120, 60)
        Me.btn24.TabIndex = 27
        Me.btn24.UseMnemonic = False
        Me.btn24.UseVisualStyleBackColor = False
        '
        'btn23
        '
        Me.btn23.BackColor = System.Drawing.SystemColors.Control
        Me.btn23.BackgroundImage = CType(resources.GetObject("btn23.BackgroundImage"), System.Drawing.Image)
        Me.btn23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn23.FlatAppearance.BorderSize = 0
        Me.btn23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn23.Location = New System.Drawing.Point(245, 131)
        Me.btn23.Name = "btn23"
        Me.btn23.Size = New System.Drawing.Size(120, 60)
        Me.btn23.TabIndex = 26
        Me.btn23.UseMnemonic = False
        Me.btn23.UseVisualStyleBackColor = False
        '
        'btn19
        '
        Me.btn19.BackColor = System.Drawing.SystemColors.Control
        Me.btn19.BackgroundImage = CType(resources.GetObject("btn19.BackgroundImage"), System.Drawing.Image)
        Me.btn19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn19.FlatAppearance.BorderSize = 0
        Me.btn19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn19.Location = New System.Drawing.Point(124, 497)
        Me.btn19.Name = "btn19"
        Me.btn19.Size = New System.Drawing.Size(120, 60)
        Me.btn19.TabIndex = 24
        Me.btn19.Text = "BEBIDAS"
        Me.btn19.UseMnemonic = False
        Me.btn19.UseVisualStyleBackColor = False
        '
        'btn09
        '
        Me.btn09.BackColor = System.Drawing.SystemColors.Control
        Me.btn09.BackgroundImage = CType(resources.GetObject("btn09.BackgroundImage"), System.Drawing.Image)
        Me.btn09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn09.FlatAppearance.BorderSize = 0
        Me.btn09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn09.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn09.Location = New System.Drawing.Point(3, 497)
        Me.btn09.Name = "btn09"
        Me.btn09.Size = New System.Drawing.Size(120, 60)
        Me.btn09.TabIndex = 22
        Me.btn09.Text = "LICORES"
        Me.btn09.UseMnemonic = False
        Me.btn09.UseVisualStyleBackColor = False
        '
        'btn08
        '
        Me.btn08.BackColor = System.Drawing.SystemColors.Control
        Me.btn08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn08.FlatAppearance.BorderSize = 0
        Me.btn08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn08.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn08.Location = New System.Drawing.Point(3, 436)
        Me.btn08.Name = "btn08"
        Me.btn08.Size = New System.Drawing.Size(120, 60)
        Me.btn08.TabIndex = 1
        Me.btn08.UseMnemonic = False
        Me.btn08.UseVisualStyleBackColor = False
        '
        'btn06
        '
        Me.btn06.BackColor = System.Drawing.SystemColors.Control
        Me.btn06.BackgroundImage = CType(resources.GetObject("btn06.BackgroundImage"), System.Drawing.Image)
        Me.btn06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn06.FlatAppearance.BorderSize = 0
        Me.btn06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn06.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn06.Location = New System.Drawing.Point(3, 314)
        Me.btn06.Name = "btn06"
        Me.btn06.Size = New System.Drawing.Size(120, 60)
        Me.btn06.TabIndex = 19
        Me.btn06.Text = "RIB EYE"
        Me.btn06.UseMnemonic = False
        Me.btn06.UseVisualStyleBackColor = False
        '
        'btn05
        '
        Me.btn05.BackColor = System.Drawing.SystemColors.Control
        Me.btn05.BackgroundImage = CType(resources.GetObject("btn05.BackgroundImage"), System.Drawing.Image)
        Me.btn05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn05.FlatAppearance.BorderSize = 0
        Me.btn05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn05.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn05.Location = New System.Drawing.Point(3, 253)
        Me.btn05.Name = "btn05"
        Me.btn05.Size = New System.Drawing.Size(120, 60)
        Me.btn05.TabIndex = 18
        Me.btn05.Text = "CARNE ASADA"
        Me.btn05.UseMnemonic = False
        Me.btn05.UseVisualStyleBackColor = False
        '
        'btn04
        '
        Me.btn04.BackColor = System.Drawing.SystemColors.Control
        Me.btn04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn04.FlatAppearance.BorderSize = 0
        Me.btn04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn04.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn04.Location = New System.Drawing.Point(3, 192)
        Me.btn04.Name = "btn04"
        Me.btn04.Size = New System.Drawing.Size(120, 60)
        Me.btn04.TabIndex = 17
        Me.btn04.UseMnemonic = False
        Me.btn04.UseVisualStyleBackColor = False
        '
        'btn03
        '
        Me.btn03.BackColor = System.Drawing.SystemColors.Control
        Me.btn03.BackgroundImage = CType(resources.GetObject("btn03.BackgroundImage"), System.Drawing.Image)
        Me.btn03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn03.FlatAppearance.BorderSize = 0
        Me.btn03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn03.Location = New System.Drawing.Point(3, 131)
        Me.btn03.Name = "btn03"
        Me.btn03.Size = New System.Drawing.Size(120, 60)
        Me.btn03.TabIndex = 16
        Me.btn03.UseMnemonic = False
        Me.btn03.UseVisualStyleBackColor = False
        '
        'btn02
        '
        Me.btn02.BackColor = System.Drawing.SystemColors.Control
        Me.btn02.BackgroundImage = CType(resources.GetObject("btn02.BackgroundImage"), System.Drawing.Image)
        Me.btn02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn02.FlatAppearance.BorderSize = 0
        Me.btn02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn02.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn02.Location = New System.Drawing.Point(3, 70)
        Me.btn02.Name = "btn02"
        Me.btn02.Size = New System.Drawing.Size(120, 60)
        Me.btn02.TabIndex = 15
        Me.btn02.UseMnemonic = False
        Me.btn02.UseVisualStyleBackColor = False
        '
        'btn18
        '
        Me.btn18.BackColor = System.Drawing.SystemColors.Control
        Me.btn18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn18.FlatAppearance.BorderSize = 0
        Me.btn18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn18.Location = New System.Drawing.Point(124, 436)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(120, 60)
        Me.btn18.TabIndex = 14
        Me.btn18.UseMnemonic = False
        Me.btn18.UseVisualStyleBackColor = False
        '
        'btn17
        '
        Me.btn17.BackColor = System.Drawing.SystemColors.Control
        Me.btn17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn17.FlatAppearance.BorderSize = 0
        Me.btn17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn17.Location = New System.Drawing.Point(124, 375)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(120, 60)
        Me.btn17.TabIndex = 12
        Me.btn17.UseMnemonic = False
        Me.btn17.UseVisualStyleBackColor = False
        '
        'btn16
        '
        Me.btn16.BackColor = System.Drawing.SystemColors.Control
        Me.btn16.BackgroundImage = CType(resources.GetObject("btn16.BackgroundImage"), System.Drawing.Image)
        Me.btn16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn16.FlatAppearance.BorderSize = 0
        Me.btn16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn16.Location = New System.Drawing.Point(124, 314)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(120, 60)
        Me.btn16.TabIndex = 11
        Me.btn16.Text = "FAJITAS DE POLLO"
        Me.btn16.UseMnemonic = False
        Me.btn16.UseVisualStyleBackColor = False
        '
        'btn15
        '
        Me.btn15.BackColor = System.Drawing.SystemColors.Control
        Me.btn15.BackgroundImage = CType(resources.GetObject("btn15.BackgroundImage"), System.Drawing.Image)
        Me.btn15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn15.FlatAppearance.BorderSize = 0
        Me.btn15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn15.Location = New System.Drawing.Point(124, 253)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(120, 60)
        Me.btn15.TabIndex = 10
        Me.btn15.Text = "POLLO MARSALLA"
        Me.btn15.UseMnemonic = False
        Me.btn15.UseVisualStyleBackColor = False
        '
        'btn21
        '
        Me.btn21.BackColor = System.Drawing.SystemColors.Control
        Me.btn21.BackgroundImage = CType(resources.GetObject("btn21.BackgroundImage"), System.Drawing.Image)
        Me.btn21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn21.FlatAppearance.BorderSize = 0
        Me.btn21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn21.Location = New System.Drawing.Point(245, 9)
        Me.btn21.Name = "btn21"
        Me.btn21.Size = New System.Drawing.Size(120, 60)
        Me.btn21.TabIndex = 9
        Me.btn21.UseMnemonic = False
        Me.btn21.UseVisualStyleBackColor = False
        '
        'btn01
        '
        Me.btn01.BackColor = System.Drawing.SystemColors.Control
        Me.btn01.BackgroundImage = CType(resources.GetObject("btn01.BackgroundImage"), System.Drawing.Image)
        Me.btn01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn01.FlatAppearance.BorderSize = 0
        Me.btn01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn01.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn01.Location = New System.Drawing.Point(3, 9)
        Me.btn01.Name = "btn01"
        Me.btn01.Size = New System.Drawing.Size(120, 60)
        Me.btn01.TabIndex = 7
        Me.btn01.UseMnemonic = False
        Me.btn01.UseVisualStyleBackColor = False
        '
        'btn12
        '
        Me.btn12.BackColor = System.Drawing.SystemColors.Control
        Me.btn12.BackgroundImage = CType(resources.GetObject("btn12.BackgroundImage"), System.Drawing.Image)
        Me.btn12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn12.FlatAppearance.BorderSize = 0
        Me.btn12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn12.Location = New System.Drawing.Point(124, 70)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(120, 60)
        Me.btn12.TabIndex = 6
        Me.btn12.UseMnemonic = False
        Me.btn12.UseVisualStyleBackColor = False
        '
        'btn41
        '
        Me.btn41.BackColor = System.Drawing.SystemColors.Control
        Me.btn41.BackgroundImage = CType(resources.GetObject("btn41.BackgroundImage"), System.Drawing.Image)
        Me.btn41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn41.FlatAppearance.BorderSize = 0
        Me.btn41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn41.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn41.Location = New System.Drawing.Point(488, 9)
        Me.btn41.Name = "btn41"
        Me.btn41.Size = New System.Drawing.Size(120, 60)
        Me.btn41.TabIndex = 5
        Me.btn41.UseMnemonic = False
        Me.btn41.UseVisualStyleBackColor = False
        '
        'btn31
        '
        Me.btn31.BackColor = System.Drawing.SystemColors.Control
        Me.btn31.BackgroundImage = CType(resources.GetObject("btn31.BackgroundImage"), System.Drawing.Image)
        Me.btn31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn31.FlatAppearance.BorderSize = 0
        Me.btn31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn31.Location = New System.Drawing.Point(366, 9)
        Me.btn31.Name = "btn31"
        Me.btn31.Size = New System.Drawing.Size(120, 60)
        Me.btn31.TabIndex = 4
        Me.btn31.UseMnemonic = False
        Me.btn31.UseVisualStyleBackColor = False
        '
        'btn14
        '
        Me.btn14.BackColor = System.Drawing.SystemColors.Control
        Me.btn14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn14.FlatAppearance.BorderSize = 0
        Me.btn14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn14.Location = New System.Drawing.Point(124, 192)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(120, 60)
        Me.btn14.TabIndex = 3
        Me.btn14.UseMnemonic = False
        Me.btn14.UseVisualStyleBackColor = False
        '
        'btn13
        '
        Me.btn13.BackColor = System.Drawing.SystemColors.Control
        Me.btn13.BackgroundImage = CType(resources.GetObject("btn13.BackgroundImage"), System.Drawing.Image)
        Me.btn13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn13.FlatAppearance.BorderSize = 0
        Me.btn13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn13.Location = New System.Drawing.Point(124, 131)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(120, 60)
        Me.btn13.TabIndex = 2
        Me.btn13.UseMnemonic = False
        Me.btn13.UseVisualStyleBackColor = False
        '
        'btn22
        '
        Me.btn22.BackColor = System.Drawing.SystemColors.Control
        Me.btn22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn22.FlatAppearance.BorderSize = 0
        Me.btn22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn22.Location = New System.Drawing.Point(245, 70)
        Me.btn22.Name = "btn22"
        Me.btn22.Size = New System.Drawing.Size(120, 60)
        Me.btn22.TabIndex = 56
        Me.btn22.UseMnemonic = False
        Me.btn22.UseVisualStyleBackColor = False
        '
        'btn07
        '
        Me.btn07.BackColor = System.Drawing.SystemColors.Control
        Me.btn07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn07.FlatAppearance.BorderSize = 0
        Me.btn07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn07.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn07.Location = New System.Drawing.Point(3, 375)
        Me.btn07.Name = "btn07"
        Me.btn07.Size = New System.Drawing.Size(120, 60)
        Me.btn07.TabIndex = 20
        Me.btn07.UseMnemonic = False
        Me.btn07.UseVisualStyleBackColor = False
        '
        'btn11
        '
        Me.btn11.BackColor = System.Drawing.SystemColors.Control
        Me.btn11.BackgroundImage = CType(resources.GetObject("btn11.BackgroundImage"), System.Drawing.Image)
        Me.btn11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn11.FlatAppearance.BorderSize = 0
        Me.btn11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn11.Location = New System.Drawing.Point(124, 9)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(120, 60)
        Me.btn11.TabIndex = 8
        Me.btn11.UseMnemonic = False
        Me.btn11.UseVisualStyleBackColor = False
        '
        'lblHora
        '
        Me.lblHora.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblHora.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.White
        Me.lblHora.Location = New System.Drawing.Point(128, 9)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(125, 21)
        Me.lblHora.TabIndex = 54
        Me.lblHora.Text = "03:49:43 p.m."
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHora.Visible = False
        '
        'tmrHora
        '
        Me.tmrHora.Interval = 1000
        '
        'lblFecha
        '
        Me.lblFecha.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblFecha.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.White
        Me.lblFecha.Location = New System.Drawing.Point(18, 9)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(110, 21)
        Me.lblFecha.TabIndex = 55
        Me.lblFecha.Text = "06/01/2016"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFecha.Visible = False
        '
        'lblNom
        '
        Me.lblNom.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblNom.Font = New System.Drawing.Font("Roboto", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNom.ForeColor = System.Drawing.Color.White
        Me.lblNom.Location = New System.Drawing.Point(14, 30)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(371, 15)
        Me.lblNom.TabIndex = 58
        Me.lblNom.Text = "1070  EMPLEADO DE EJEMPLO"
        Me.lblNom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNom.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.btnSalir)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.btnIzq)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.cmbWebColor)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.btnAsiRep)
        Me.GroupBox2.Controls.Add(Me.btnAsiNom)
        Me.GroupBox2.Controls.Add(Me.grdCdx3)
        Me.GroupBox2.Controls.Add(Me.Boton9)
        Me.GroupBox2.Controls.Add(Me.Boton8)
        Me.GroupBox2.Controls.Add(Me.Boton7)
        Me.GroupBox2.Controls.Add(Me.btnEfectivo)
        Me.GroupBox2.Controls.Add(Me.Boton6)
        Me.GroupBox2.Controls.Add(Me.Boton5)
        Me.GroupBox2.Controls.Add(Me.Boton4)
        Me.GroupBox2.Controls.Add(Me.Boton3)
        Me.GroupBox2.Controls.Add(Me.btnEnviar)
        Me.GroupBox2.Controls.Add(Me.Boton2)
        Me.GroupBox2.Controls.Add(Me.Boton1)
        Me.GroupBox2.Controls.Add(Me.Boton0)
        Me.GroupBox2.Controls.Add(Me.btnExhTab)
        Me.GroupBox2.Controls.Add(Me.btnReord)
        Me.GroupBox2.Controls.Add(Me.btnOcuTab)
        Me.GroupBox2.Controls.Add(Me.btnDer)
        Me.GroupBox2.Controls.Add(Me.btnBorCan)
        Me.GroupBox2.Controls.Add(Me.btnTotal)
        Me.GroupBox2.Controls.Add(Me.btnTabIni)
        Me.GroupBox2.Controls.Add(Me.btnMasOpc)
        Me.GroupBox2.Controls.Add(Me.btnImprimir)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 544)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1005, 213)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(398, 127)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(232, 79)
        Me.btnSalir.TabIndex = 18
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(634, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(129, 37)
        Me.Button1.TabIndex = 135
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnIzq
        '
        Me.btnIzq.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzq.BackgroundImage = CType(resources.GetObject("btnIzq.BackgroundImage"), System.Drawing.Image)
        Me.btnIzq.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIzq.FlatAppearance.BorderSize = 0
        Me.btnIzq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIzq.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzq.ForeColor = System.Drawing.Color.White
        Me.btnIzq.Location = New System.Drawing.Point(398, 88)
        Me.btnIzq.Name = "btnIzq"
        Me.btnIzq.Size = New System.Drawing.Size(232, 37)
        Me.btnIzq.TabIndex = 22
        Me.btnIzq.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnMas)
        Me.Panel1.Controls.Add(Me.lblNum)
        Me.Panel1.Controls.Add(Me.btnMenos)
        Me.Panel1.Location = New System.Drawing.Point(246, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(142, 58)
        Me.Panel1.TabIndex = 134
        Me.Panel1.Visible = False
        '
        'btnMas
        '
        Me.btnMas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMas.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMas.Location = New System.Drawing.Point(92, 5)
        Me.btnMas.Name = "btnMas"
        Me.btnMas.Size = New System.Drawing.Size(43, 46)
        Me.btnMas.TabIndex = 2
        Me.btnMas.Text = "+"
        Me.btnMas.UseVisualStyleBackColor = True
        '
        'lblNum
        '
        Me.lblNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNum.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.Location = New System.Drawing.Point(49, 5)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(43, 46)
        Me.lblNum.TabIndex = 0
        Me.lblNum.Text = "1"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMenos
        '
        Me.btnMenos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenos.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenos.Location = New System.Drawing.Point(5, 5)
        Me.btnMenos.Name = "btnMenos"
        Me.btnMenos.Size = New System.Drawing.Size(43, 46)
        Me.btnMenos.TabIndex = 1
        Me.btnMenos.Text = "-"
        Me.btnMenos.UseVisualStyleBackColor = True
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(974, 185)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(0, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(393, 213)
        Me.PictureBox1.TabIndex = 69
        Me.PictureBox1.TabStop = False
        '
        'btnAsiRep
        '
        Me.btnAsiRep.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsiRep.BackgroundImage = CType(resources.GetObject("btnAsiRep.BackgroundImage"), System.Drawing.Image)
        Me.btnAsiRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsiRep.FlatAppearance.BorderSize = 0
        Me.btnAsiRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsiRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsiRep.ForeColor = System.Drawing.Color.White
        Me.btnAsiRep.Location = New System.Drawing.Point(135, 145)
        Me.btnAsiRep.Name = "btnAsiRep"
        Me.btnAsiRep.Size = New System.Drawing.Size(122, 65)
        Me.btnAsiRep.TabIndex = 44
        Me.btnAsiRep.UseVisualStyleBackColor = False
        Me.btnAsiRep.Visible = False
        '
        'btnAsiNom
        '
        Me.btnAsiNom.BackColor = System.Drawing.SystemColors.Control
        Me.btnAsiNom.BackgroundImage = CType(resources.GetObject("btnAsiNom.BackgroundImage"), System.Drawing.Image)
        Me.btnAsiNom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAsiNom.FlatAppearance.BorderSize = 0
        Me.btnAsiNom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAsiNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAsiNom.ForeColor = System.Drawing.Color.Black
        Me.btnAsiNom.Location = New System.Drawing.Point(259, 11)
        Me.btnAsiNom.Name = "btnAsiNom"
        Me.btnAsiNom.Size = New System.Drawing.Size(122, 65)
        Me.btnAsiNom.TabIndex = 36
        Me.btnAsiNom.UseVisualStyleBackColor = False
        Me.btnAsiNom.Visible = False
        '
        'grdCdx3
        '
        Me.grdCdx3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCdx3.Location = New System.Drawing.Point(378, 191)
        Me.grdCdx3.Name = "grdCdx3"
        Me.grdCdx3.Size = New System.Drawing.Size(10, 15)
        Me.grdCdx3.TabIndex = 34
        Me.grdCdx3.Visible = False
        '
        'Boton9
        '
        Me.Boton9.BackColor = System.Drawing.Color.White
        Me.Boton9.BackgroundImage = CType(resources.GetObject("Boton9.BackgroundImage"), System.Drawing.Image)
        Me.Boton9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton9.FlatAppearance.BorderSize = 0
        Me.Boton9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton9.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton9.ForeColor = System.Drawing.Color.White
        Me.Boton9.Location = New System.Drawing.Point(399, 94)
        Me.Boton9.Name = "Boton9"
        Me.Boton9.Size = New System.Drawing.Size(50, 38)
        Me.Boton9.TabIndex = 33
        Me.Boton9.UseVisualStyleBackColor = False
        Me.Boton9.Visible = False
        '
        'Boton8
        '
        Me.Boton8.BackColor = System.Drawing.Color.White
        Me.Boton8.BackgroundImage = CType(resources.GetObject("Boton8.BackgroundImage"), System.Drawing.Image)
        Me.Boton8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton8.FlatAppearance.BorderSize = 0
        Me.Boton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton8.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton8.ForeColor = System.Drawing.Color.White
        Me.Boton8.Location = New System.Drawing.Point(399, 92)
        Me.Boton8.Name = "Boton8"
        Me.Boton8.Size = New System.Drawing.Size(50, 38)
        Me.Boton8.TabIndex = 32
        Me.Boton8.UseVisualStyleBackColor = False
        Me.Boton8.Visible = False
        '
        'Boton7
        '
        Me.Boton7.BackColor = System.Drawing.Color.White
        Me.Boton7.BackgroundImage = CType(resources.GetObject("Boton7.BackgroundImage"), System.Drawing.Image)
        Me.Boton7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton7.FlatAppearance.BorderSize = 0
        Me.Boton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton7.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton7.ForeColor = System.Drawing.Color.White
        Me.Boton7.Location = New System.Drawing.Point(399, 94)
        Me.Boton7.Name = "Boton7"
        Me.Boton7.Size = New System.Drawing.Size(50, 38)
        Me.Boton7.TabIndex = 31
        Me.Boton7.UseVisualStyleBackColor = False
        Me.Boton7.Visible = False
        '
        'btnEfectivo
        '
        Me.btnEfectivo.BackColor = System.Drawing.SystemColors.Control
        Me.btnEfectivo.BackgroundImage = CType(resources.GetObject("btnEfectivo.BackgroundImage"), System.Drawing.Image)
        Me.btnEfectivo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEfectivo.FlatAppearance.BorderSize = 0
        Me.btnEfectivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEfectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEfectivo.ForeColor = System.Drawing.Color.White
        Me.btnEfectivo.Location = New System.Drawing.Point(131, 11)
        Me.btnEfectivo.Name = "btnEfectivo"
        Me.btnEfectivo.Size = New System.Drawing.Size(122, 65)
        Me.btnEfectivo.TabIndex = 26
        Me.btnEfectivo.UseVisualStyleBackColor = False
        Me.btnEfectivo.Visible = False
        '
        'Boton6
        '
        Me.Boton6.BackColor = System.Drawing.Color.White
        Me.Boton6.BackgroundImage = CType(resources.GetObject("Boton6.BackgroundImage"), System.Drawing.Image)
        Me.Boton6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton6.FlatAppearance.BorderSize = 0
        Me.Boton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton6.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton6.ForeColor = System.Drawing.Color.White
        Me.Boton6.Location = New System.Drawing.Point(399, 92)
        Me.Boton6.Name = "Boton6"
        Me.Boton6.Size = New System.Drawing.Size(50, 38)
        Me.Boton6.TabIndex = 30
        Me.Boton6.UseVisualStyleBackColor = False
        Me.Boton6.Visible = False
        '
        'Boton5
        '
        Me.Boton5.BackColor = System.Drawing.Color.White
        Me.Boton5.BackgroundImage = CType(resources.GetObject("Boton5.BackgroundImage"), System.Drawing.Image)
        Me.Boton5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton5.FlatAppearance.BorderSize = 0
        Me.Boton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton5.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton5.ForeColor = System.Drawing.Color.White
        Me.Boton5.Location = New System.Drawing.Point(399, 92)
        Me.Boton5.Name = "Boton5"
        Me.Boton5.Size = New System.Drawing.Size(50, 38)
        Me.Boton5.TabIndex = 29
        Me.Boton5.UseVisualStyleBackColor = False
        Me.Boton5.Visible = False
        '
        'Boton4
        '
        Me.Boton4.BackColor = System.Drawing.Color.White
        Me.Boton4.BackgroundImage = CType(resources.GetObject("Boton4.BackgroundImage"), System.Drawing.Image)
        Me.Boton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton4.FlatAppearance.BorderSize = 0
        Me.Boton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton4.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton4.ForeColor = System.Drawing.Color.White
        Me.Boton4.Location = New System.Drawing.Point(399, 94)
        Me.Boton4.Name = "Boton4"
        Me.Boton4.Size = New System.Drawing.Size(50, 38)
        Me.Boton4.TabIndex = 28
        Me.Boton4.UseVisualStyleBackColor = False
        Me.Boton4.Visible = False
        '
        'Boton3
        '
        Me.Boton3.BackColor = System.Drawing.Color.White
        Me.Boton3.BackgroundImage = CType(resources.GetObject("Boton3.BackgroundImage"), System.Drawing.Image)
        Me.Boton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton3.FlatAppearance.BorderSize = 0
        Me.Boton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton3.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton3.ForeColor = System.Drawing.Color.White
        Me.Boton3.Location = New System.Drawing.Point(399, 94)
        Me.Boton3.Name = "Boton3"
        Me.Boton3.Size = New System.Drawing.Size(50, 38)
        Me.Boton3.TabIndex = 27
        Me.Boton3.UseVisualStyleBackColor = False
        Me.Boton3.Visible = False
        '
        'btnEnviar
        '
        Me.btnEnviar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnviar.BackgroundImage = CType(resources.GetObject("btnEnviar.BackgroundImage"), System.Drawing.Image)
        Me.btnEnviar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnviar.FlatAppearance.BorderSize = 0
        Me.btnEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviar.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviar.ForeColor = System.Drawing.Color.Black
        Me.btnEnviar.Location = New System.Drawing.Point(767, 127)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(232, 79)
        Me.btnEnviar.TabIndex = 19
        Me.btnEnviar.Text = "Enviar Orden"
        Me.btnEnviar.UseVisualStyleBackColor = False
        '
        'Boton2
        '
        Me.Boton2.BackColor = System.Drawing.Color.White
        Me.Boton2.BackgroundImage = CType(resources.GetObject("Boton2.BackgroundImage"), System.Drawing.Image)
        Me.Boton2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton2.FlatAppearance.BorderSize = 0
        Me.Boton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton2.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton2.ForeColor = System.Drawing.Color.White
        Me.Boton2.Location = New System.Drawing.Point(399, 94)
        Me.Boton2.Name = "Boton2"
        Me.Boton2.Size = New System.Drawing.Size(50, 38)
        Me.Boton2.TabIndex = 26
        Me.Boton2.UseVisualStyleBackColor = False
        Me.Boton2.Visible = False
        '
        'Boton1
        '
        Me.Boton1.BackColor = System.Drawing.Color.White
        Me.Boton1.BackgroundImage = CType(resources.GetObject("Boton1.BackgroundImage"), System.Drawing.Image)
        Me.Boton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton1.FlatAppearance.BorderSize = 0
        Me.Boton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton1.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton1.ForeColor = System.Drawing.Color.White
        Me.Boton1.Location = New System.Drawing.Point(399, 94)
        Me.Boton1.Name = "Boton1"
        Me.Boton1.Size = New System.Drawing.Size(50, 38)
        Me.Boton1.TabIndex = 25
        Me.Boton1.UseVisualStyleBackColor = False
        Me.Boton1.Visible = False
        '
        'Boton0
        '
        Me.Boton0.BackColor = System.Drawing.Color.White
        Me.Boton0.BackgroundImage = CType(resources.GetObject("Boton0.BackgroundImage"), System.Drawing.Image)
        Me.Boton0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Boton0.FlatAppearance.BorderSize = 0
        Me.Boton0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boton0.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Boton0.ForeColor = System.Drawing.Color.White
        Me.Boton0.Location = New System.Drawing.Point(399, 94)
        Me.Boton0.Name = "Boton0"
        Me.Boton0.Size = New System.Drawing.Size(50, 38)
        Me.Boton0.TabIndex = 24
        Me.Boton0.UseVisualStyleBackColor = False
        Me.Boton0.Visible = False
        '
        'btnExhTab
        '
        Me.btnExhTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnExhTab.BackgroundImage = CType(resources.GetObject("btnExhTab.BackgroundImage"), System.Drawing.Image)
        Me.btnExhTab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExhTab.FlatAppearance.BorderSize = 0
        Me.btnExhTab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExhTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExhTab.ForeColor = System.Drawing.Color.White
        Me.btnExhTab.Location = New System.Drawing.Point(7, 145)
        Me.btnExhTab.Name = "btnExhTab"
        Me.btnExhTab.Size = New System.Drawing.Size(122, 65)
        Me.btnExhTab.TabIndex = 69
        Me.btnExhTab.UseVisualStyleBackColor = False
        '
        'btnReord
        '
        Me.btnReord.BackColor = System.Drawing.SystemColors.Control
        Me.btnReord.BackgroundImage = CType(resources.GetObject("btnReord.BackgroundImage"), System.Drawing.Image)
        Me.btnReord.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReord.FlatAppearance.BorderSize = 0
        Me.btnReord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReord.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReord.ForeColor = System.Drawing.Color.White
        Me.btnReord.Location = New System.Drawing.Point(7, 77)
        Me.btnReord.Name = "btnReord"
        Me.btnReord.Size = New System.Drawing.Size(122, 65)
        Me.btnReord.TabIndex = 25
        Me.btnReord.UseVisualStyleBackColor = False
        '
        'btnOcuTab
        '
        Me.btnOcuTab.BackColor = System.Drawing.SystemColors.Control
        Me.btnOcuTab.BackgroundImage = CType(resources.GetObject("btnOcuTab.BackgroundImage"), System.Drawing.Image)
        Me.btnOcuTab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOcuTab.FlatAppearance.BorderSize = 0
        Me.btnOcuTab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOcuTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOcuTab.ForeColor = System.Drawing.Color.White
        Me.btnOcuTab.Location = New System.Drawing.Point(7, 145)
        Me.btnOcuTab.Name = "btnOcuTab"
        Me.btnOcuTab.Size = New System.Drawing.Size(122, 65)
        Me.btnOcuTab.TabIndex = 24
        Me.btnOcuTab.UseVisualStyleBackColor = False
        '
        'btnDer
        '
        Me.btnDer.BackColor = System.Drawing.SystemColors.Control
        Me.btnDer.BackgroundImage = CType(resources.GetObject("btnDer.BackgroundImage"), System.Drawing.Image)
        Me.btnDer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDer.FlatAppearance.BorderSize = 0
        Me.btnDer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDer.Location = New System.Drawing.Point(767, 88)
        Me.btnDer.Name = "btnDer"
        Me.btnDer.Size = New System.Drawing.Size(232, 37)
        Me.btnDer.TabIndex = 23
        Me.btnDer.UseVisualStyleBackColor = False
        '
        'btnBorCan
        '
        Me.btnBorCan.BackColor = System.Drawing.SystemColors.Control
        Me.btnBorCan.BackgroundImage = CType(resources.GetObject("btnBorCan.BackgroundImage"), System.Drawing.Image)
        Me.btnBorCan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorCan.FlatAppearance.BorderSize = 0
        Me.btnBorCan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorCan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorCan.ForeColor = System.Drawing.Color.White
        Me.btnBorCan.Location = New System.Drawing.Point(399, 95)
        Me.btnBorCan.Name = "btnBorCan"
        Me.btnBorCan.Size = New System.Drawing.Size(50, 38)
        Me.btnBorCan.TabIndex = 16
        Me.btnBorCan.UseVisualStyleBackColor = False
        Me.btnBorCan.Visible = False
        '
        'btnTotal
        '
        Me.btnTotal.BackColor = System.Drawing.SystemColors.Control
        Me.btnTotal.BackgroundImage = CType(resources.GetObject("btnTotal.BackgroundImage"), System.Drawing.Image)
        Me.btnTotal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTotal.FlatAppearance.BorderSize = 0
        Me.btnTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTotal.ForeColor = System.Drawing.Color.White
        Me.btnTotal.Location = New System.Drawing.Point(7, 11)
        Me.btnTotal.Name = "btnTotal"
        Me.btnTotal.Size = New System.Drawing.Size(122, 65)
        Me.btnTotal.TabIndex = 15
        Me.btnTotal.UseVisualStyleBackColor = False
        '
        'btnTabIni
        '
        Me.btnTabIni.BackColor = System.Drawing.SystemColors.Control
        Me.btnTabIni.BackgroundImage = CType(resources.GetObject("btnTabIni.BackgroundImage"), System.Drawing.Image)
        Me.btnTabIni.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTabIni.FlatAppearance.BorderSize = 0
        Me.btnTabIni.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTabIni.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTabIni.ForeColor = System.Drawing.Color.Black
        Me.btnTabIni.Location = New System.Drawing.Point(634, 127)
        Me.btnTabIni.Name = "btnTabIni"
        Me.btnTabIni.Size = New System.Drawing.Size(129, 79)
        Me.btnTabIni.TabIndex = 14
        Me.btnTabIni.UseVisualStyleBackColor = False
        '
        'btnMasOpc
        '
        Me.btnMasOpc.BackColor = System.Drawing.SystemColors.Control
        Me.btnMasOpc.BackgroundImage = CType(resources.GetObject("btnMasOpc.BackgroundImage"), System.Drawing.Image)
        Me.btnMasOpc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMasOpc.FlatAppearance.BorderSize = 0
        Me.btnMasOpc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMasOpc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMasOpc.ForeColor = System.Drawing.Color.Black
        Me.btnMasOpc.Location = New System.Drawing.Point(259, 77)
        Me.btnMasOpc.Name = "btnMasOpc"
        Me.btnMasOpc.Size = New System.Drawing.Size(122, 65)
        Me.btnMasOpc.TabIndex = 13
        Me.btnMasOpc.UseVisualStyleBackColor = False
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
        Me.btnImprimir.Location = New System.Drawing.Point(133, 77)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(122, 65)
        Me.btnImprimir.TabIndex = 12
        Me.btnImprimir.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.ListBox1)
        Me.GroupBox3.Controls.Add(Me.lblTotSinEnv)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.txtSku)
        Me.GroupBox3.Controls.Add(Me.lblCta)
        Me.GroupBox3.Controls.Add(Me.lblloc)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblNot)
        Me.GroupBox3.Controls.Add(Me.lblPer)
        Me.GroupBox3.Controls.Add(Me.lblCan)
        Me.GroupBox3.Controls.Add(Me.lblPan)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lblPos)
        Me.GroupBox3.Controls.Add(Me.lblTitTot)
        Me.GroupBox3.Controls.Add(Me.lblTot)
        Me.GroupBox3.Controls.Add(Me.lblSelPlu)
        Me.GroupBox3.Controls.Add(Me.lblHora)
        Me.GroupBox3.Controls.Add(Me.lblFecha)
        Me.GroupBox3.Controls.Add(Me.lblNom)
        Me.GroupBox3.Controls.Add(Me.cmbTipo)
        Me.GroupBox3.Controls.Add(Me.lblTipo)
        Me.GroupBox3.Controls.Add(Me.lblCredito)
        Me.GroupBox3.Controls.Add(Me.lblPago)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1000, 147)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(78, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(202, 15)
        Me.Label11.TabIndex = 96
        Me.Label11.Text = "Clic en PLU para modificar o quitar."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Roboto", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(81, 79)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 33)
        Me.Label10.TabIndex = 95
        Me.Label10.Text = "Orden"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(276, 96)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(28, 30)
        Me.ListBox1.TabIndex = 57
        Me.ListBox1.Visible = False
        '
        'lblTotSinEnv
        '
        Me.lblTotSinEnv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotSinEnv.Location = New System.Drawing.Point(321, 126)
        Me.lblTotSinEnv.Name = "lblTotSinEnv"
        Me.lblTotSinEnv.Size = New System.Drawing.Size(71, 20)
        Me.lblTotSinEnv.TabIndex = 94
        Me.lblTotSinEnv.Text = "9,999.99"
        Me.lblTotSinEnv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotSinEnv.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.lblTotal)
        Me.GroupBox4.Controls.Add(Me.lblIva)
        Me.GroupBox4.Controls.Add(Me.lblSubTot)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(454, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(514, 85)
        Me.GroupBox4.TabIndex = 93
        Me.GroupBox4.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 31)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "SubTotal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(340, 41)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(166, 37)
        Me.lblTotal.TabIndex = 87
        Me.lblTotal.Text = "250.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIva
        '
        Me.lblIva.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIva.ForeColor = System.Drawing.Color.White
        Me.lblIva.Location = New System.Drawing.Point(172, 41)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(166, 37)
        Me.lblIva.TabIndex = 88
        Me.lblIva.Text = "250.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubTot
        '
        Me.lblSubTot.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblSubTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTot.ForeColor = System.Drawing.Color.White
        Me.lblSubTot.Location = New System.Drawing.Point(6, 41)
        Me.lblSubTot.Name = "lblSubTot"
        Me.lblSubTot.Size = New System.Drawing.Size(166, 37)
        Me.lblSubTot.TabIndex = 89
        Me.lblSubTot.Text = "250.00"
        Me.lblSubTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(340, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 31)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Total"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(172, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 31)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSku
        '
        Me.txtSku.BackColor = System.Drawing.Color.LightSteelBlue
        Me.txtSku.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSku.ForeColor = System.Drawing.Color.White
        Me.txtSku.Location = New System.Drawing.Point(7, 125)
        Me.txtSku.MaxLength = 20
        Me.txtSku.Name = "txtSku"
        Me.txtSku.Size = New System.Drawing.Size(121, 19)
        Me.txtSku.TabIndex = 0
        Me.txtSku.Text = "123456789012"
        Me.txtSku.Visible = False
        '
        'lblCta
        '
        Me.lblCta.Font = New System.Drawing.Font("Roboto", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCta.ForeColor = System.Drawing.Color.Red
        Me.lblCta.Location = New System.Drawing.Point(172, 79)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(111, 30)
        Me.lblCta.TabIndex = 83
        Me.lblCta.Text = "000010"
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblloc
        '
        Me.lblloc.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblloc.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblloc.ForeColor = System.Drawing.Color.White
        Me.lblloc.Location = New System.Drawing.Point(361, 9)
        Me.lblloc.Name = "lblloc"
        Me.lblloc.Size = New System.Drawing.Size(19, 21)
        Me.lblloc.TabIndex = 80
        Me.lblloc.Text = "1"
        Me.lblloc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblloc.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(325, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 21)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Loc"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'lblNot
        '
        Me.lblNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNot.ForeColor = System.Drawing.Color.White
        Me.lblNot.Location = New System.Drawing.Point(267, 126)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(22, 18)
        Me.lblNot.TabIndex = 66
        Me.lblNot.Text = "1n"
        Me.lblNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNot.Visible = False
        '
        'lblPer
        '
        Me.lblPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPer.ForeColor = System.Drawing.Color.White
        Me.lblPer.Location = New System.Drawing.Point(231, 126)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(31, 18)
        Me.lblPer.TabIndex = 65
        Me.lblPer.Text = "12p"
        Me.lblPer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPer.Visible = False
        '
        'lblCan
        '
        Me.lblCan.Font = New System.Drawing.Font("Roboto", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCan.ForeColor = System.Drawing.Color.Black
        Me.lblCan.Location = New System.Drawing.Point(309, 93)
        Me.lblCan.Name = "lblCan"
        Me.lblCan.Size = New System.Drawing.Size(53, 30)
        Me.lblCan.TabIndex = 63
        Me.lblCan.Text = "999"
        Me.lblCan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCan.Visible = False
        '
        'lblPan
        '
        Me.lblPan.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPan.ForeColor = System.Drawing.Color.White
        Me.lblPan.Location = New System.Drawing.Point(366, 63)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(14, 21)
        Me.lblPan.TabIndex = 64
        Me.lblPan.Text = "2"
        Me.lblPan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPan.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label5.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(253, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 21)
        Me.Label5.TabIndex = 63
        Me.Label5.Text = "Pos"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'lblPos
        '
        Me.lblPos.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblPos.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.ForeColor = System.Drawing.Color.White
        Me.lblPos.Location = New System.Drawing.Point(289, 9)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(36, 21)
        Me.lblPos.TabIndex = 62
        Me.lblPos.Text = " 05"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPos.Visible = False
        '
        'lblTitTot
        '
        Me.lblTitTot.BackColor = System.Drawing.Color.White
        Me.lblTitTot.Font = New System.Drawing.Font("Roboto", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitTot.Location = New System.Drawing.Point(34, 27)
        Me.lblTitTot.Name = "lblTitTot"
        Me.lblTitTot.Size = New System.Drawing.Size(143, 39)
        Me.lblTitTot.TabIndex = 61
        Me.lblTitTot.Text = "TOTAL"
        Me.lblTitTot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTot
        '
        Me.lblTot.BackColor = System.Drawing.Color.White
        Me.lblTot.Font = New System.Drawing.Font("Roboto", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.Location = New System.Drawing.Point(177, 27)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(184, 39)
        Me.lblTot.TabIndex = 60
        Me.lblTot.Text = "$250.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSelPlu
        '
        Me.lblSelPlu.BackColor = System.Drawing.Color.MediumBlue
        Me.lblSelPlu.Font = New System.Drawing.Font("Roboto", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelPlu.ForeColor = System.Drawing.Color.White
        Me.lblSelPlu.Location = New System.Drawing.Point(76, 96)
        Me.lblSelPlu.Name = "lblSelPlu"
        Me.lblSelPlu.Size = New System.Drawing.Size(24, 29)
        Me.lblSelPlu.TabIndex = 59
        Me.lblSelPlu.Text = "SELECCIONAR PLU"
        Me.lblSelPlu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSelPlu.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Location = New System.Drawing.Point(6, 63)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(19, 21)
        Me.cmbTipo.TabIndex = 57
        Me.cmbTipo.ValueMember = "0"
        Me.cmbTipo.Visible = False
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.ForeColor = System.Drawing.Color.White
        Me.lblTipo.Location = New System.Drawing.Point(4, 107)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(69, 15)
        Me.lblTipo.TabIndex = 85
        Me.lblTipo.Text = "A Domicilio"
        Me.lblTipo.Visible = False
        '
        'lblCredito
        '
        Me.lblCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredito.ForeColor = System.Drawing.Color.White
        Me.lblCredito.Location = New System.Drawing.Point(4, 93)
        Me.lblCredito.Name = "lblCredito"
        Me.lblCredito.Size = New System.Drawing.Size(66, 15)
        Me.lblCredito.TabIndex = 86
        Me.lblCredito.Text = "Crédito"
        Me.lblCredito.Visible = False
        '
        'lblPago
        '
        Me.lblPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPago.ForeColor = System.Drawing.Color.White
        Me.lblPago.Location = New System.Drawing.Point(322, 89)
        Me.lblPago.Name = "lblPago"
        Me.lblPago.Size = New System.Drawing.Size(71, 20)
        Me.lblPago.TabIndex = 81
        Me.lblPago.Text = "9,999.99"
        Me.lblPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPago.Visible = False
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx2.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx2.CaptionText = "Cobros"
        Me.grdCdx2.CaptionVisible = False
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(5, 153)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(1000, 371)
        Me.grdCdx2.TabIndex = 63
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.TabStop = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'fraTotPagos
        '
        Me.fraTotPagos.BackColor = System.Drawing.Color.White
        Me.fraTotPagos.Controls.Add(Me.lblTotPro)
        Me.fraTotPagos.Controls.Add(Me.Label7)
        Me.fraTotPagos.Controls.Add(Me.lblTotPag)
        Me.fraTotPagos.Controls.Add(Me.lblTotDeb)
        Me.fraTotPagos.Controls.Add(Me.Label9)
        Me.fraTotPagos.Controls.Add(Me.Label8)
        Me.fraTotPagos.Controls.Add(Me.lblTotCta)
        Me.fraTotPagos.Controls.Add(Me.Label6)
        Me.fraTotPagos.Location = New System.Drawing.Point(5, 434)
        Me.fraTotPagos.Name = "fraTotPagos"
        Me.fraTotPagos.Size = New System.Drawing.Size(393, 113)
        Me.fraTotPagos.TabIndex = 64
        Me.fraTotPagos.TabStop = False
        '
        'lblTotPro
        '
        Me.lblTotPro.BackColor = System.Drawing.Color.White
        Me.lblTotPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotPro.ForeColor = System.Drawing.Color.Black
        Me.lblTotPro.Location = New System.Drawing.Point(232, 37)
        Me.lblTotPro.Name = "lblTotPro"
        Me.lblTotPro.Size = New System.Drawing.Size(154, 24)
        Me.lblTotPro.TabIndex = 69
        Me.lblTotPro.Text = "10.00"
        Me.lblTotPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(225, 24)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "                 Propina"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotPag
        '
        Me.lblTotPag.BackColor = System.Drawing.Color.White
        Me.lblTotPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotPag.ForeColor = System.Drawing.Color.Black
        Me.lblTotPag.Location = New System.Drawing.Point(232, 61)
        Me.lblTotPag.Name = "lblTotPag"
        Me.lblTotPag.Size = New System.Drawing.Size(154, 24)
        Me.lblTotPag.TabIndex = 67
        Me.lblTotPag.Text = "100.00"
        Me.lblTotPag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotDeb
        '
        Me.lblTotDeb.BackColor = System.Drawing.Color.Blue
        Me.lblTotDeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotDeb.ForeColor = System.Drawing.Color.White
        Me.lblTotDeb.Location = New System.Drawing.Point(232, 85)
        Me.lblTotDeb.Name = "lblTotDeb"
        Me.lblTotDeb.Size = New System.Drawing.Size(155, 24)
        Me.lblTotDeb.TabIndex = 66
        Me.lblTotDeb.Text = "150.00"
        Me.lblTotDeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Blue
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(226, 24)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "            Total Debe"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(225, 24)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "                 PAGOS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotCta
        '
        Me.lblTotCta.BackColor = System.Drawing.Color.Blue
        Me.lblTotCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCta.ForeColor = System.Drawing.Color.White
        Me.lblTotCta.Location = New System.Drawing.Point(232, 11)
        Me.lblTotCta.Name = "lblTotCta"
        Me.lblTotCta.Size = New System.Drawing.Size(155, 24)
        Me.lblTotCta.TabIndex = 63
        Me.lblTotCta.Text = "250.00"
        Me.lblTotCta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Blue
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(7, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(225, 24)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "            Total Cuenta"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdCdx
        '
        Me.grdCdx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCdx.BackgroundColor = System.Drawing.Color.White
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdx.ColumnHeadersHeight = 24
        Me.grdCdx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Can2, Me.NomL, Me.Ext2, Me.StaEnv, Me.Iva, Me.TabIva, Me.Hor, Me.Plu, Me.Vod, Me.Nota, Me.MotCanc, Me.GteCanc, Me.HorCanc, Me.Uni2, Me.Loc, Me.Pos, Me.Abr, Me.Meo, Me.Ptr, Me.Canx, Me.Unix, Me.Extx, Me.NomCx, Me.Dlsx, Me.Modx, Me.Impx, Me.NomImpx, Me.StaModx, Me.Reox, Me.TabPre, Me.Vec, Me.VodImp, Me.Sku, Me.Pro, Me.VecPlu, Me.NumVen, Me.Bono, Me.Imp2, Me.Cve, Me.Img, Me.Txt, Me.NegBla, Me.NorNeg, Me.TamLet})
        Me.grdCdx.Location = New System.Drawing.Point(5, 158)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.RowTemplate.Height = 35
        Me.grdCdx.Size = New System.Drawing.Size(1003, 412)
        Me.grdCdx.TabIndex = 65
        '
        'Can2
        '
        Me.Can2.DataPropertyName = "aCan2"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Can2.DefaultCellStyle = DataGridViewCellStyle1
        Me.Can2.HeaderText = "  C"
        Me.Can2.Name = "Can2"
        Me.Can2.ReadOnly = True
        Me.Can2.Width = 47
        '
        'NomL
        '
        Me.NomL.DataPropertyName = "aNomL"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomL.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomL.HeaderText = "                   Descripción"
        Me.NomL.Name = "NomL"
        Me.NomL.ReadOnly = True
        Me.NomL.Width = 235
        '
        'Ext2
        '
        Me.Ext2.DataPropertyName = "aExt2"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.Ext2.DefaultCellStyle = DataGridViewCellStyle20
        Me.Ext2.HeaderText = "       Total"
        Me.Ext2.Name = "Ext2"
        Me.Ext2.ReadOnly = True
        Me.Ext2.Width = 80
        '
        'StaEnv
        '
        Me.StaEnv.DataPropertyName = "aStaEnv"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StaEnv.DefaultCellStyle = DataGridViewCellStyle21
        Me.StaEnv.HeaderText = ""
        Me.StaEnv.Name = "StaEnv"
        Me.StaEnv.ReadOnly = True
        Me.StaEnv.Width = 28
        '
        'Iva
        '
        Me.Iva.DataPropertyName = "aIva2"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.Format = "N4"
        DataGridViewCellStyle22.NullValue = Nothing
        Me.Iva.DefaultCellStyle = DataGridViewCellStyle22
        Me.Iva.HeaderText = "       Iva"
        Me.Iva.Name = "Iva"
        Me.Iva.Width = 65
        '
        'TabIva
        '
        Me.TabIva.DataPropertyName = "aTabIva"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TabIva.DefaultCellStyle = DataGridViewCellStyle23
        Me.TabIva.HeaderText = "T"
        Me.TabIva.Name = "TabIva"
        Me.TabIva.Width = 15
        '
        'Hor
        '
        Me.Hor.DataPropertyName = "aHor"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hor.DefaultCellStyle = DataGridViewCellStyle24
        Me.Hor.HeaderText = "  Hora"
        Me.Hor.Name = "Hor"
        Me.Hor.ReadOnly = True
        Me.Hor.Width = 54
        '
        'Plu
        '
        Me.Plu.DataPropertyName = "aPlu"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Plu.DefaultCellStyle = DataGridViewCellStyle25
        Me.Plu.HeaderText = "   Plu"
        Me.Plu.Name = "Plu"
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 58
        '
        'Vod
        '
        Me.Vod.DataPropertyName = "aVod"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Vod.DefaultCellStyle = DataGridViewCellStyle3
        Me.Vod.HeaderText = "V"
        Me.Vod.Name = "Vod"
        Me.Vod.ReadOnly = True
        Me.Vod.Width = 28
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle4
        Me.Nota.HeaderText = "N"
        Me.Nota.Name = "Nota"
        Me.Nota.ReadOnly = True
        Me.Nota.Width = 28
        '
        'MotCanc
        '
        Me.MotCanc.DataPropertyName = "aMotCanc"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MotCanc.DefaultCellStyle = DataGridViewCellStyle5
        Me.MotCanc.HeaderText = " M"
        Me.MotCanc.Name = "MotCanc"
        Me.MotCanc.ReadOnly = True
        Me.MotCanc.Width = 33
        '
        'GteCanc
        '
        Me.GteCanc.DataPropertyName = "aGteCanc"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GteCanc.DefaultCellStyle = DataGridViewCellStyle6
        Me.GteCanc.HeaderText = " GteC"
        Me.GteCanc.Name = "GteCanc"
        Me.GteCanc.ReadOnly = True
        Me.GteCanc.Width = 53
        '
        'HorCanc
        '
        Me.HorCanc.DataPropertyName = "aHorCanc"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HorCanc.DefaultCellStyle = DataGridViewCellStyle7
        Me.HorCanc.HeaderText = " HorC"
        Me.HorCanc.Name = "HorCanc"
        Me.HorCanc.ReadOnly = True
        Me.HorCanc.Width = 53
        '
        'Uni2
        '
        Me.Uni2.DataPropertyName = "aUni2"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Uni2.DefaultCellStyle = DataGridViewCellStyle8
        Me.Uni2.HeaderText = "  Unitario"
        Me.Uni2.Name = "Uni2"
        Me.Uni2.ReadOnly = True
        Me.Uni2.Width = 75
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle9
        Me.Loc.HeaderText = " L"
        Me.Loc.Name = "Loc"
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 28
        '
        'Pos
        '
        Me.Pos.DataPropertyName = "aPos"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pos.DefaultCellStyle = DataGridViewCellStyle10
        Me.Pos.HeaderText = " Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 45
        '
        'Abr
        '
        Me.Abr.DataPropertyName = "aAbr"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abr.DefaultCellStyle = DataGridViewCellStyle11
        Me.Abr.HeaderText = " Abre"
        Me.Abr.Name = "Abr"
        Me.Abr.ReadOnly = True
        Me.Abr.Visible = False
        Me.Abr.Width = 51
        '
        'Meo
        '
        Me.Meo.DataPropertyName = "aMeo"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Meo.DefaultCellStyle = DataGridViewCellStyle12
        Me.Meo.HeaderText = " Orde"
        Me.Meo.Name = "Meo"
        Me.Meo.ReadOnly = True
        Me.Meo.Width = 51
        '
        'Ptr
        '
        Me.Ptr.DataPropertyName = "aPtr"
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ptr.DefaultCellStyle = DataGridViewCellStyle13
        Me.Ptr.HeaderText = "Ptr"
        Me.Ptr.Name = "Ptr"
        Me.Ptr.ReadOnly = True
        Me.Ptr.Visible = False
        '
        'Canx
        '
        Me.Canx.DataPropertyName = "aCan"
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Canx.DefaultCellStyle = DataGridViewCellStyle14
        Me.Canx.HeaderText = "Can"
        Me.Canx.Name = "Canx"
        Me.Canx.Visible = False
        '
        'Unix
        '
        Me.Unix.DataPropertyName = "aUni"
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unix.DefaultCellStyle = DataGridViewCellStyle15
        Me.Unix.HeaderText = "Uni"
        Me.Unix.Name = "Unix"
        Me.Unix.Visible = False
        '
        'Extx
        '
        Me.Extx.DataPropertyName = "aExt"
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Extx.DefaultCellStyle = DataGridViewCellStyle16
        Me.Extx.HeaderText = "Ext"
        Me.Extx.Name = "Extx"
        Me.Extx.Visible = False
        '
        'NomCx
        '
        Me.NomCx.DataPropertyName = "aNomC"
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomCx.DefaultCellStyle = DataGridViewCellStyle17
        Me.NomCx.HeaderText = "NomC"
        Me.NomCx.Name = "NomCx"
        Me.NomCx.Visible = False
        '
        'Dlsx
        '
        Me.Dlsx.DataPropertyName = "aDls"
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dlsx.DefaultCellStyle = DataGridViewCellStyle18
        Me.Dlsx.HeaderText = "Dls"
        Me.Dlsx.Name = "Dlsx"
        Me.Dlsx.Visible = False
        '
        'Modx
        '
        Me.Modx.DataPropertyName = "aMod"
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modx.DefaultCellStyle = DataGridViewCellStyle19
        Me.Modx.HeaderText = "Mod"
        Me.Modx.Name = "Modx"
        Me.Modx.Visible = False
        '
        'Impx
        '
        Me.Impx.DataPropertyName = "aImp"
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Impx.DefaultCellStyle = DataGridViewCellStyle26
        Me.Impx.HeaderText = "Imp"
        Me.Impx.Name = "Impx"
        Me.Impx.Visible = False
        '
        'NomImpx
        '
        Me.NomImpx.DataPropertyName = "aNomImp"
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomImpx.DefaultCellStyle = DataGridViewCellStyle27
        Me.NomImpx.HeaderText = "NomImp"
        Me.NomImpx.Name = "NomImpx"
        Me.NomImpx.Visible = False
        '
        'StaModx
        '
        Me.StaModx.DataPropertyName = "aStaMod"
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StaModx.DefaultCellStyle = DataGridViewCellStyle28
        Me.StaModx.HeaderText = "StaMod"
        Me.StaModx.Name = "StaModx"
        Me.StaModx.Visible = False
        '
        'Reox
        '
        Me.Reox.DataPropertyName = "aReo"
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Reox.DefaultCellStyle = DataGridViewCellStyle29
        Me.Reox.HeaderText = "Reo"
        Me.Reox.Name = "Reox"
        Me.Reox.Visible = False
        '
        'TabPre
        '
        Me.TabPre.DataPropertyName = "aTabPre"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPre.DefaultCellStyle = DataGridViewCellStyle30
        Me.TabPre.HeaderText = "P"
        Me.TabPre.Name = "TabPre"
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
        'Sku
        '
        Me.Sku.DataPropertyName = "aSku"
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sku.DefaultCellStyle = DataGridViewCellStyle31
        Me.Sku.HeaderText = "        Sku"
        Me.Sku.Name = "Sku"
        Me.Sku.Width = 105
        '
        'Pro
        '
        Me.Pro.DataPropertyName = "aPro"
        Me.Pro.HeaderText = "Propina"
        Me.Pro.Name = "Pro"
        Me.Pro.Visible = False
        Me.Pro.Width = 70
        '
        'VecPlu
        '
        Me.VecPlu.HeaderText = "VecPlu"
        Me.VecPlu.Name = "VecPlu"
        Me.VecPlu.Visible = False
        '
        'NumVen
        '
        Me.NumVen.DataPropertyName = "aNumVen"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumVen.DefaultCellStyle = DataGridViewCellStyle32
        Me.NumVen.HeaderText = "Vendedor"
        Me.NumVen.Name = "NumVen"
        Me.NumVen.ReadOnly = True
        Me.NumVen.Width = 60
        '
        'Bono
        '
        Me.Bono.DataPropertyName = "aBono"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.Format = "N2"
        DataGridViewCellStyle33.NullValue = Nothing
        Me.Bono.DefaultCellStyle = DataGridViewCellStyle33
        Me.Bono.HeaderText = "Bono"
        Me.Bono.Name = "Bono"
        Me.Bono.ReadOnly = True
        Me.Bono.Width = 75
        '
        'Imp2
        '
        Me.Imp2.DataPropertyName = "aImp2"
        Me.Imp2.HeaderText = "Imp2"
        Me.Imp2.Name = "Imp2"
        Me.Imp2.Visible = False
        '
        'Cve
        '
        Me.Cve.DataPropertyName = "aCve"
        Me.Cve.HeaderText = "Cve"
        Me.Cve.Name = "Cve"
        Me.Cve.Visible = False
        '
        'Img
        '
        Me.Img.DataPropertyName = "aImg"
        Me.Img.HeaderText = "Img"
        Me.Img.Name = "Img"
        '
        'Txt
        '
        Me.Txt.DataPropertyName = "aTxt"
        Me.Txt.HeaderText = "Txt"
        Me.Txt.Name = "Txt"
        Me.Txt.Visible = False
        '
        'NegBla
        '
        Me.NegBla.DataPropertyName = "aNegBla"
        Me.NegBla.HeaderText = "NegBla"
        Me.NegBla.Name = "NegBla"
        Me.NegBla.Visible = False
        '
        'NorNeg
        '
        Me.NorNeg.DataPropertyName = "aNorNeg"
        Me.NorNeg.HeaderText = "NorNeg"
        Me.NorNeg.Name = "NorNeg"
        Me.NorNeg.Visible = False
        '
        'TamLet
        '
        Me.TamLet.DataPropertyName = "aTamLet"
        Me.TamLet.HeaderText = "TamLet"
        Me.TamLet.Name = "TamLet"
        Me.TamLet.Visible = False
        '
        'fraNotas
        '
        Me.fraNotas.BackColor = System.Drawing.Color.White
        Me.fraNotas.Controls.Add(Me.btnConNotSep)
        Me.fraNotas.Controls.Add(Me.btnN9)
        Me.fraNotas.Controls.Add(Me.btnN8)
        Me.fraNotas.Controls.Add(Me.btnN7)
        Me.fraNotas.Controls.Add(Me.btnN6)
        Me.fraNotas.Controls.Add(Me.btnN5)
        Me.fraNotas.Controls.Add(Me.btnN4)
        Me.fraNotas.Controls.Add(Me.btnN3)
        Me.fraNotas.Controls.Add(Me.btnN2)
        Me.fraNotas.Controls.Add(Me.btnN1)
        Me.fraNotas.Location = New System.Drawing.Point(5, 489)
        Me.fraNotas.Name = "fraNotas"
        Me.fraNotas.Size = New System.Drawing.Size(393, 60)
        Me.fraNotas.TabIndex = 66
        Me.fraNotas.TabStop = False
        Me.fraNotas.Text = "Nota"
        Me.fraNotas.Visible = False
        '
        'btnConNotSep
        '
        Me.btnConNotSep.BackColor = System.Drawing.Color.Blue
        Me.btnConNotSep.BackgroundImage = CType(resources.GetObject("btnConNotSep.BackgroundImage"), System.Drawing.Image)
        Me.btnConNotSep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnConNotSep.FlatAppearance.BorderSize = 0
        Me.btnConNotSep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConNotSep.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConNotSep.ForeColor = System.Drawing.Color.White
        Me.btnConNotSep.Image = CType(resources.GetObject("btnConNotSep.Image"), System.Drawing.Image)
        Me.btnConNotSep.Location = New System.Drawing.Point(354, 17)
        Me.btnConNotSep.Name = "btnConNotSep"
        Me.btnConNotSep.Size = New System.Drawing.Size(38, 38)
        Me.btnConNotSep.TabIndex = 35
        Me.btnConNotSep.UseVisualStyleBackColor = False
        Me.btnConNotSep.Visible = False
        '
        'btnN9
        '
        Me.btnN9.BackColor = System.Drawing.Color.Blue
        Me.btnN9.BackgroundImage = CType(resources.GetObject("btnN9.BackgroundImage"), System.Drawing.Image)
        Me.btnN9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN9.FlatAppearance.BorderSize = 0
        Me.btnN9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN9.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN9.ForeColor = System.Drawing.Color.White
        Me.btnN9.Location = New System.Drawing.Point(315, 17)
        Me.btnN9.Name = "btnN9"
        Me.btnN9.Size = New System.Drawing.Size(38, 38)
        Me.btnN9.TabIndex = 34
        Me.btnN9.UseVisualStyleBackColor = False
        '
        'btnN8
        '
        Me.btnN8.BackColor = System.Drawing.Color.Blue
        Me.btnN8.BackgroundImage = CType(resources.GetObject("btnN8.BackgroundImage"), System.Drawing.Image)
        Me.btnN8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN8.FlatAppearance.BorderSize = 0
        Me.btnN8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN8.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN8.ForeColor = System.Drawing.Color.White
        Me.btnN8.Location = New System.Drawing.Point(276, 17)
        Me.btnN8.Name = "btnN8"
        Me.btnN8.Size = New System.Drawing.Size(38, 38)
        Me.btnN8.TabIndex = 33
        Me.btnN8.UseVisualStyleBackColor = False
        '
        'btnN7
        '
        Me.btnN7.BackColor = System.Drawing.Color.Blue
        Me.btnN7.BackgroundImage = CType(resources.GetObject("btnN7.BackgroundImage"), System.Drawing.Image)
        Me.btnN7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN7.FlatAppearance.BorderSize = 0
        Me.btnN7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN7.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN7.ForeColor = System.Drawing.Color.White
        Me.btnN7.Location = New System.Drawing.Point(237, 17)
        Me.btnN7.Name = "btnN7"
        Me.btnN7.Size = New System.Drawing.Size(38, 38)
        Me.btnN7.TabIndex = 32
        Me.btnN7.UseVisualStyleBackColor = False
        '
        'btnN6
        '
        Me.btnN6.BackColor = System.Drawing.Color.Blue
        Me.btnN6.BackgroundImage = CType(resources.GetObject("btnN6.BackgroundImage"), System.Drawing.Image)
        Me.btnN6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN6.FlatAppearance.BorderSize = 0
        Me.btnN6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN6.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN6.ForeColor = System.Drawing.Color.White
        Me.btnN6.Location = New System.Drawing.Point(198, 17)
        Me.btnN6.Name = "btnN6"
        Me.btnN6.Size = New System.Drawing.Size(38, 38)
        Me.btnN6.TabIndex = 31
        Me.btnN6.UseVisualStyleBackColor = False
        '
        'btnN5
        '
        Me.btnN5.BackColor = System.Drawing.Color.Blue
        Me.btnN5.BackgroundImage = CType(resources.GetObject("btnN5.BackgroundImage"), System.Drawing.Image)
        Me.btnN5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN5.FlatAppearance.BorderSize = 0
        Me.btnN5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN5.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN5.ForeColor = System.Drawing.Color.White
        Me.btnN5.Location = New System.Drawing.Point(159, 17)
        Me.btnN5.Name = "btnN5"
        Me.btnN5.Size = New System.Drawing.Size(38, 38)
        Me.btnN5.TabIndex = 30
        Me.btnN5.UseVisualStyleBackColor = False
        '
        'btnN4
        '
        Me.btnN4.BackColor = System.Drawing.Color.Blue
        Me.btnN4.BackgroundImage = CType(resources.GetObject("btnN4.BackgroundImage"), System.Drawing.Image)
        Me.btnN4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN4.FlatAppearance.BorderSize = 0
        Me.btnN4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN4.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN4.ForeColor = System.Drawing.Color.White
        Me.btnN4.Location = New System.Drawing.Point(120, 17)
        Me.btnN4.Name = "btnN4"
        Me.btnN4.Size = New System.Drawing.Size(38, 38)
        Me.btnN4.TabIndex = 29
        Me.btnN4.UseVisualStyleBackColor = False
        '
        'btnN3
        '
        Me.btnN3.BackColor = System.Drawing.Color.Blue
        Me.btnN3.BackgroundImage = CType(resources.GetObject("btnN3.BackgroundImage"), System.Drawing.Image)
        Me.btnN3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN3.FlatAppearance.BorderSize = 0
        Me.btnN3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN3.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN3.ForeColor = System.Drawing.Color.White
        Me.btnN3.Location = New System.Drawing.Point(81, 17)
        Me.btnN3.Name = "btnN3"
        Me.btnN3.Size = New System.Drawing.Size(38, 38)
        Me.btnN3.TabIndex = 28
        Me.btnN3.UseVisualStyleBackColor = False
        '
        'btnN2
        '
        Me.btnN2.BackColor = System.Drawing.Color.Blue
        Me.btnN2.BackgroundImage = CType(resources.GetObject("btnN2.BackgroundImage"), System.Drawing.Image)
        Me.btnN2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN2.FlatAppearance.BorderSize = 0
        Me.btnN2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN2.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN2.ForeColor = System.Drawing.Color.White
        Me.btnN2.Location = New System.Drawing.Point(42, 17)
        Me.btnN2.Name = "btnN2"
        Me.btnN2.Size = New System.Drawing.Size(38, 38)
        Me.btnN2.TabIndex = 27
        Me.btnN2.UseVisualStyleBackColor = False
        '
        'btnN1
        '
        Me.btnN1.BackColor = System.Drawing.Color.Blue
        Me.btnN1.BackgroundImage = CType(resources.GetObject("btnN1.BackgroundImage"), System.Drawing.Image)
        Me.btnN1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnN1.FlatAppearance.BorderSize = 0
        Me.btnN1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnN1.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnN1.ForeColor = System.Drawing.Color.White
        Me.btnN1.Location = New System.Drawing.Point(3, 17)
        Me.btnN1.Name = "btnN1"
        Me.btnN1.Size = New System.Drawing.Size(38, 38)
        Me.btnN1.TabIndex = 26
        Me.btnN1.UseVisualStyleBackColor = False
        '
        'lblMsgCamb
        '
        Me.lblMsgCamb.BackColor = System.Drawing.Color.Red
        Me.lblMsgCamb.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgCamb.ForeColor = System.Drawing.Color.White
        Me.lblMsgCamb.Location = New System.Drawing.Point(11, 26)
        Me.lblMsgCamb.Name = "lblMsgCamb"
        Me.lblMsgCamb.Size = New System.Drawing.Size(357, 53)
        Me.lblMsgCamb.TabIndex = 67
        Me.lblMsgCamb.Text = "Cambio  -9,999,999.00"
        Me.lblMsgCamb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraCambio
        '
        Me.fraCambio.BackColor = System.Drawing.Color.LightYellow
        Me.fraCambio.Controls.Add(Me.lblMsgCamb)
        Me.fraCambio.Location = New System.Drawing.Point(12, 261)
        Me.fraCambio.Name = "fraCambio"
        Me.fraCambio.Size = New System.Drawing.Size(378, 100)
        Me.fraCambio.TabIndex = 68
        Me.fraCambio.TabStop = False
        Me.fraCambio.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmPos_Ordenar_K
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraCambio)
        Me.Controls.Add(Me.fraNotas)
        Me.Controls.Add(Me.fraTotPagos)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.grdCdx2)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_Ordenar_K"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.fraTeclado.ResumeLayout(False)
        Me.fraTeclado.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTotPagos.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraNotas.ResumeLayout(False)
        Me.fraCambio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
