Partial Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaClientes))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCveCiu = New ControlTextBoxString.clase_TextBoxString()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtNum = New ControlTextBoxString.clase_TextBoxString()
        Me.txtRfc = New ControlTextBoxString.clase_TextBoxString()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtNip = New ControlTextBoxString.clase_TextBoxString()
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDias = New System.Windows.Forms.TextBox()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.chkHabCre = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblPre1 = New System.Windows.Forms.Label()
        Me.txtLimCreMes = New System.Windows.Forms.TextBox()
        Me.txtLimCreDia = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLin4 = New ControlTextBoxString.clase_TextBoxString()
        Me.txtLin3 = New ControlTextBoxString.clase_TextBoxString()
        Me.txtLin2 = New ControlTextBoxString.clase_TextBoxString()
        Me.txtLin1 = New ControlTextBoxString.clase_TextBoxString()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCel = New ControlTextBoxString.clase_TextBoxString()
        Me.txtTel = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCP = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString()
        Me.txtNom = New ControlTextBoxString.clase_TextBoxString()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBorTodo = New System.Windows.Forms.CheckBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdCli = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Cve = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.NomCli = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbCli = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImportarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.cmsConCli.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCveCiu)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtNip)
        Me.GroupBox1.Controls.Add(Me.cmbUsoCfdi)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtDias)
        Me.GroupBox1.Controls.Add(Me.cmbRegFis)
        Me.GroupBox1.Controls.Add(Me.chkHabCre)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lblPre1)
        Me.GroupBox1.Controls.Add(Me.txtLimCreMes)
        Me.GroupBox1.Controls.Add(Me.txtLimCreDia)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtLin4)
        Me.GroupBox1.Controls.Add(Me.txtLin3)
        Me.GroupBox1.Controls.Add(Me.txtLin2)
        Me.GroupBox1.Controls.Add(Me.txtLin1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtEma)
        Me.GroupBox1.Controls.Add(Me.txtCel)
        Me.GroupBox1.Controls.Add(Me.txtTel)
        Me.GroupBox1.Controls.Add(Me.txtCP)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 476)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtCveCiu
        '
        Me.txtCveCiu.Location = New System.Drawing.Point(237, 134)
        Me.txtCveCiu.MaxLength = 3
        Me.txtCveCiu.Name = "txtCveCiu"
        Me.txtCveCiu.Size = New System.Drawing.Size(30, 20)
        Me.txtCveCiu.TabIndex = 7
        Me.txtCveCiu.Text = "MXL"
        Me.ToolTip1.SetToolTip(Me.txtCveCiu, "Clave de ciudad. Para facturación y CxC.")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(273, 94)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(20, 20)
        Me.Label23.TabIndex = 170
        Me.Label23.Text = "#"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(293, 94)
        Me.txtNum.MaxLength = 5
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(46, 20)
        Me.txtNum.TabIndex = 4
        Me.txtNum.Text = "100"
        Me.ToolTip1.SetToolTip(Me.txtNum, "Número")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(85, 53)
        Me.txtRfc.MaxLength = 40
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(99, 20)
        Me.txtRfc.TabIndex = 1
        Me.txtRfc.Text = "XAXX010101000"
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 378)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 81
        Me.Label20.Text = "Días crédito"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(13, 212)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 20)
        Me.Label22.TabIndex = 168
        Me.Label22.Text = "Uso CFDI"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNip
        '
        Me.txtNip.Location = New System.Drawing.Point(183, 375)
        Me.txtNip.MaxLength = 4
        Me.txtNip.Name = "txtNip"
        Me.txtNip.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNip.Size = New System.Drawing.Size(32, 20)
        Me.txtNip.TabIndex = 19
        Me.txtNip.Text = "9999"
        Me.ToolTip1.SetToolTip(Me.txtNip, "NIP. Contraseña para autorizar crédito")
        '
        'cmbUsoCfdi
        '
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(85, 213)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(254, 20)
        Me.cmbUsoCfdi.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(152, 378)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(25, 13)
        Me.Label19.TabIndex = 80
        Me.Label19.Text = "NIP"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(91, 437)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 13)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "0 = Sin límite de crédito"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(13, 192)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 20)
        Me.Label21.TabIndex = 150
        Me.Label21.Text = "Reg fiscal"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(85, 375)
        Me.txtDias.MaxLength = 3
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(26, 20)
        Me.txtDias.TabIndex = 18
        Me.txtDias.Text = "999"
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDias, "Días de crédito")
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(85, 193)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(254, 20)
        Me.cmbRegFis.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Régimen Fiscal")
        '
        'chkHabCre
        '
        Me.chkHabCre.AutoSize = True
        Me.chkHabCre.ForeColor = System.Drawing.Color.Red
        Me.chkHabCre.Location = New System.Drawing.Point(240, 417)
        Me.chkHabCre.Name = "chkHabCre"
        Me.chkHabCre.Size = New System.Drawing.Size(99, 17)
        Me.chkHabCre.TabIndex = 22
        Me.chkHabCre.Text = "Habilitar crédito"
        Me.ToolTip1.SetToolTip(Me.chkHabCre, "Habilitar crédito")
        Me.chkHabCre.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(11, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 20)
        Me.Label16.TabIndex = 111
        Me.Label16.Text = "Rfc"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(150, 398)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 16)
        Me.Label15.TabIndex = 76
        Me.Label15.Text = "Máximo"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPre1
        '
        Me.lblPre1.Location = New System.Drawing.Point(85, 398)
        Me.lblPre1.Name = "lblPre1"
        Me.lblPre1.Size = New System.Drawing.Size(65, 16)
        Me.lblPre1.TabIndex = 75
        Me.lblPre1.Text = "Diario"
        Me.lblPre1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLimCreMes
        '
        Me.txtLimCreMes.Location = New System.Drawing.Point(150, 414)
        Me.txtLimCreMes.MaxLength = 9
        Me.txtLimCreMes.Name = "txtLimCreMes"
        Me.txtLimCreMes.Size = New System.Drawing.Size(65, 20)
        Me.txtLimCreMes.TabIndex = 21
        Me.txtLimCreMes.Text = "0.00"
        Me.txtLimCreMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimCreMes, "Límite de crédito máximo en cuentas por cobrar")
        '
        'txtLimCreDia
        '
        Me.txtLimCreDia.Location = New System.Drawing.Point(85, 414)
        Me.txtLimCreDia.MaxLength = 9
        Me.txtLimCreDia.Name = "txtLimCreDia"
        Me.txtLimCreDia.Size = New System.Drawing.Size(65, 20)
        Me.txtLimCreDia.TabIndex = 20
        Me.txtLimCreDia.Text = "0.00"
        Me.txtLimCreDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimCreDia, "Límite de crédito diario en el lugar")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 414)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 20)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Límite crédito"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Límite de crédito")
        '
        'txtLin4
        '
        Me.txtLin4.Location = New System.Drawing.Point(85, 330)
        Me.txtLin4.MaxLength = 80
        Me.txtLin4.Name = "txtLin4"
        Me.txtLin4.Size = New System.Drawing.Size(254, 20)
        Me.txtLin4.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtLin4, "Ubicación de la casa")
        '
        'txtLin3
        '
        Me.txtLin3.Location = New System.Drawing.Point(85, 310)
        Me.txtLin3.MaxLength = 80
        Me.txtLin3.Name = "txtLin3"
        Me.txtLin3.Size = New System.Drawing.Size(254, 20)
        Me.txtLin3.TabIndex = 16
        Me.txtLin3.Text = "SIN REFERENCIA"
        Me.ToolTip1.SetToolTip(Me.txtLin3, "Ubicación de la casa")
        '
        'txtLin2
        '
        Me.txtLin2.Location = New System.Drawing.Point(85, 290)
        Me.txtLin2.MaxLength = 80
        Me.txtLin2.Name = "txtLin2"
        Me.txtLin2.Size = New System.Drawing.Size(254, 20)
        Me.txtLin2.TabIndex = 15
        Me.txtLin2.Text = "ENTRE CALLE UNO Y CALLE DOS"
        Me.ToolTip1.SetToolTip(Me.txtLin2, "Ubicación de la casa")
        '
        'txtLin1
        '
        Me.txtLin1.Location = New System.Drawing.Point(85, 270)
        Me.txtLin1.MaxLength = 80
        Me.txtLin1.Name = "txtLin1"
        Me.txtLin1.Size = New System.Drawing.Size(254, 20)
        Me.txtLin1.TabIndex = 14
        Me.txtLin1.Text = "CASA DE EJEMPLO"
        Me.ToolTip1.SetToolTip(Me.txtLin1, "Ubicación de la casa")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(85, 254)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(254, 16)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Ubicación de la casa"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(11, 330)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 20)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Línea 4"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(11, 310)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 20)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Línea 3"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(11, 290)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 20)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "Línea 2"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(11, 270)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 20)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Línea 1"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEma
        '
        Me.txtEma.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEma.Location = New System.Drawing.Point(85, 173)
        Me.txtEma.MaxLength = 80
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(254, 20)
        Me.txtEma.TabIndex = 11
        Me.txtEma.Text = "ventas@tienda.example"
        Me.ToolTip1.SetToolTip(Me.txtEma, "Correo electrónico")
        '
        'txtCel
        '
        Me.txtCel.Location = New System.Drawing.Point(251, 153)
        Me.txtCel.MaxLength = 15
        Me.txtCel.Name = "txtCel"
        Me.txtCel.Size = New System.Drawing.Size(88, 20)
        Me.txtCel.TabIndex = 10
        Me.txtCel.Text = "000 0000000"
        Me.ToolTip1.SetToolTip(Me.txtCel, "Teléfono celular")
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(85, 153)
        Me.txtTel.MaxLength = 15
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(88, 20)
        Me.txtTel.TabIndex = 9
        Me.txtTel.Text = "000 0000000"
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfono")
        '
        'txtCP
        '
        Me.txtCP.Location = New System.Drawing.Point(293, 133)
        Me.txtCP.MaxLength = 5
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(46, 20)
        Me.txtCP.TabIndex = 8
        Me.txtCP.Text = "00000"
        Me.ToolTip1.SetToolTip(Me.txtCP, "Código postal")
        '
        'txtCiu
        '
        Me.txtCiu.Location = New System.Drawing.Point(85, 133)
        Me.txtCiu.MaxLength = 40
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(145, 20)
        Me.txtCiu.TabIndex = 6
        Me.txtCiu.Text = "MEXICALI, BC"
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Ciudad")
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(85, 113)
        Me.txtCol.MaxLength = 40
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(254, 20)
        Me.txtCol.TabIndex = 5
        Me.txtCol.Text = "COLONIA EJEMPLO"
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(200, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 20)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Celular"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(11, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 20)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Teléfono"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(11, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 20)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "E-Mail"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(268, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 20)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Cp"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(176, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Crédito 5 / Teléfono 10 / Socio"
        Me.ToolTip1.SetToolTip(Me.Label2, "Máximo digitos Crédito=5, Teléfono=10")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Ciudad, Edo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 20)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Colonia"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(11, 93)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(74, 20)
        Me.Label27.TabIndex = 49
        Me.Label27.Text = "Domicilio"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(85, 93)
        Me.txtDom.MaxLength = 40
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(182, 20)
        Me.txtDom.TabIndex = 3
        Me.txtDom.Text = "CALLE EJEMPLO"
        Me.ToolTip1.SetToolTip(Me.txtDom, "Domicilio")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(85, 73)
        Me.txtNom.MaxLength = 40
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(254, 20)
        Me.txtNom.TabIndex = 2
        Me.txtNom.Text = "JUAN PEREZ EJEMPLO"
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre del cliente")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 20)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Cliente"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConCli
        Me.txtCve.Location = New System.Drawing.Point(82, 16)
        Me.txtCve.MaxLength = 12
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(88, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "123456789012"
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de cliente. Clic derecho para consultar clientes.")
        '
        'cmsConCli
        '
        Me.cmsConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarEmpleadosToolStripMenuItem})
        Me.cmsConCli.Name = "cmsConEmp"
        Me.cmsConCli.Size = New System.Drawing.Size(169, 26)
        '
        'ConsultarEmpleadosToolStripMenuItem
        '
        Me.ConsultarEmpleadosToolStripMenuItem.Name = "ConsultarEmpleadosToolStripMenuItem"
        Me.ConsultarEmpleadosToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarEmpleadosToolStripMenuItem.Text = "&Consultar clientes"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(11, 73)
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
        Me.imlToolBar.Images.SetKeyName(15, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(16, "TABLE.ICO")
        Me.imlToolBar.Images.SetKeyName(17, "user.ico")
        Me.imlToolBar.Images.SetKeyName(18, "Nuevo.png")
        Me.imlToolBar.Images.SetKeyName(19, "Borrar2.png")
        Me.imlToolBar.Images.SetKeyName(20, "Usuario4.png")
        Me.imlToolBar.Images.SetKeyName(21, "Importar.png")
        Me.imlToolBar.Images.SetKeyName(22, "Guardar.png")
        '
        'chkBorTodo
        '
        Me.chkBorTodo.AutoSize = True
        Me.chkBorTodo.Location = New System.Drawing.Point(210, 531)
        Me.chkBorTodo.Name = "chkBorTodo"
        Me.chkBorTodo.Size = New System.Drawing.Size(138, 17)
        Me.chkBorTodo.TabIndex = 77
        Me.chkBorTodo.Text = "Borrar todos los clientes"
        Me.ToolTip1.SetToolTip(Me.chkBorTodo, "Borrar todos los clientes")
        Me.chkBorTodo.UseVisualStyleBackColor = True
        Me.chkBorTodo.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(731, 524)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(51, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCli)
        Me.GroupBox2.Location = New System.Drawing.Point(374, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 476)
        Me.GroupBox2.TabIndex = 78
        Me.GroupBox2.TabStop = False
        '
        'grdCli
        '
        Me.grdCli.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCli.CaptionForeColor = System.Drawing.Color.White
        Me.grdCli.CaptionVisible = False
        Me.grdCli.DataMember = ""
        Me.grdCli.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCli.Location = New System.Drawing.Point(8, 13)
        Me.grdCli.Name = "grdCli"
        Me.grdCli.ReadOnly = True
        Me.grdCli.Size = New System.Drawing.Size(423, 457)
        Me.grdCli.TabIndex = 57
        Me.grdCli.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCli
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.NomCli})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCli"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Cliente"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 70
        '
        'NomCli
        '
        Me.NomCli.Format = ""
        Me.NomCli.FormatInfo = Nothing
        Me.NomCli.HeaderText = "Nombre del cliente"
        Me.NomCli.MappingName = "aNom"
        Me.NomCli.NullText = ""
        Me.NomCli.ReadOnly = True
        Me.NomCli.Width = 328
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cmbCli)
        Me.GroupBox3.Location = New System.Drawing.Point(382, 518)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(94, 51)
        Me.GroupBox3.TabIndex = 109
        Me.GroupBox3.TabStop = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(2, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "Tipo de cliente"
        '
        'cmbCli
        '
        Me.cmbCli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCli.FormattingEnabled = True
        Me.cmbCli.Items.AddRange(New Object() {"Todos", "Teléfono", "Crédito"})
        Me.cmbCli.Location = New System.Drawing.Point(2, 25)
        Me.cmbCli.Name = "cmbCli"
        Me.cmbCli.Size = New System.Drawing.Size(88, 21)
        Me.cmbCli.TabIndex = 0
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 547)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 111
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ConsultarToolStripButton, Me.ImportarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(821, 44)
        Me.ToolStrip1.TabIndex = 124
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
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Image = CType(resources.GetObject("ConsultarToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarToolStripButton.Text = "Consultar"
        Me.ConsultarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImportarToolStripButton
        '
        Me.ImportarToolStripButton.Image = CType(resources.GetObject("ImportarToolStripButton.Image"), System.Drawing.Image)
        Me.ImportarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarToolStripButton.Name = "ImportarToolStripButton"
        Me.ImportarToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImportarToolStripButton.Text = "Importar"
        Me.ImportarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarToolStripButton.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(498, 551)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(218, 13)
        Me.Label24.TabIndex = 125
        Me.Label24.Text = "En CEDIS utilizar clientes 90001 en adelante"
        '
        'frmPdv_AltaClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 576)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.chkBorTodo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaClientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Norte  -  Alta de Clientes (Créditos / Socios / Teléfono)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsConCli.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
