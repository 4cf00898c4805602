' The designer part frmPos_ReimprimirComandas never had, laid out after frmPos_ReimprimirCtasCerr's,
' plainest: the open accounts on the left (grdCta), the chosen account's lines on the right (grdCdx), and
' "Enviar" / "Salir" below. It creates the controls frmPos_ReimprimirComandas.vb declares.
Partial Public Class frmPos_ReimprimirComandas

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdCta = New System.Windows.Forms.DataGridView()
        Me.grdCdx = New System.Windows.Forms.DataGridView()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.lblSel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.chkM = New System.Windows.Forms.CheckBox()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Cta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Emp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Per = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cve = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Can = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomPlu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTit.Location = New System.Drawing.Point(12, 9)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(700, 30)
        Me.lblTit.Text = "Reenviar comandas"
        '
        'GroupBox1: the open accounts
        '
        Me.GroupBox1.Controls.Add(Me.grdCta)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 560)
        Me.GroupBox1.Text = "Cuentas abiertas"
        Me.grdCta.AllowUserToAddRows = False
        Me.grdCta.AllowUserToDeleteRows = False
        Me.grdCta.AutoGenerateColumns = False
        Me.grdCta.ReadOnly = True
        Me.grdCta.RowHeadersVisible = False
        Me.grdCta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCta.MultiSelect = False
        Me.grdCta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cta, Me.Emp, Me.Nom, Me.Per, Me.Pos, Me.Column7, Me.Cve, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column12})
        Me.grdCta.Location = New System.Drawing.Point(6, 20)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.Size = New System.Drawing.Size(458, 505)
        Me.lblReg.Location = New System.Drawing.Point(6, 532)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(200, 20)
        Me.Cta.DataPropertyName = "aCta" : Me.Cta.HeaderText = "  Cuenta" : Me.Cta.Name = "Cta" : Me.Cta.Width = 80
        Me.Emp.DataPropertyName = "aAbr" : Me.Emp.HeaderText = "Emp" : Me.Emp.Name = "Emp" : Me.Emp.Width = 55
        Me.Nom.DataPropertyName = "aNomCta" : Me.Nom.HeaderText = "Nombre" : Me.Nom.Name = "Nom" : Me.Nom.Width = 180
        Me.Per.DataPropertyName = "aPer" : Me.Per.HeaderText = "Per" : Me.Per.Name = "Per" : Me.Per.Width = 40
        Me.Pos.DataPropertyName = "aPos" : Me.Pos.HeaderText = "Pos" : Me.Pos.Name = "Pos" : Me.Pos.Width = 40
        Me.Column7.DataPropertyName = "aHor" : Me.Column7.HeaderText = "Hora" : Me.Column7.Name = "Column7" : Me.Column7.Width = 55
        Me.Cve.DataPropertyName = "aCon" : Me.Cve.Name = "Cve" : Me.Cve.Visible = False
        For Each colX In {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column12}
            colX.Visible = False
        Next
        Me.Column1.Name = "Column1" : Me.Column2.Name = "Column2" : Me.Column3.Name = "Column3" : Me.Column4.Name = "Column4"
        Me.Column5.Name = "Column5" : Me.Column6.Name = "Column6" : Me.Column12.Name = "Column12"
        '
        'GroupBox2: the chosen account's lines
        '
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Controls.Add(Me.lblReg2)
        Me.GroupBox2.Controls.Add(Me.lblSel)
        Me.GroupBox2.Location = New System.Drawing.Point(490, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 560)
        Me.GroupBox2.Text = "Comanda"
        Me.grdCdx.AllowUserToAddRows = False
        Me.grdCdx.AllowUserToDeleteRows = False
        Me.grdCdx.AutoGenerateColumns = False
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.RowHeadersVisible = False
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Can, Me.NomPlu, Me.Plu, Me.Column8, Me.Column9, Me.Column10, Me.Column11})
        Me.grdCdx.Location = New System.Drawing.Point(6, 20)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Size = New System.Drawing.Size(408, 505)
        Me.lblReg2.Location = New System.Drawing.Point(6, 532)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(150, 20)
        Me.lblSel.BackColor = System.Drawing.Color.Yellow
        Me.lblSel.Location = New System.Drawing.Point(160, 532)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.Size = New System.Drawing.Size(250, 20)
        Me.lblSel.Visible = False
        Me.Can.DataPropertyName = "aCan" : Me.Can.HeaderText = "  C" : Me.Can.Name = "Can" : Me.Can.Width = 50
        Me.NomPlu.DataPropertyName = "aNomPluL" : Me.NomPlu.HeaderText = "Descripción" : Me.NomPlu.Name = "NomPlu" : Me.NomPlu.Width = 260
        Me.Plu.DataPropertyName = "aPlu" : Me.Plu.HeaderText = "Plu" : Me.Plu.Name = "Plu" : Me.Plu.Width = 70
        For Each colX In {Me.Column8, Me.Column9, Me.Column10, Me.Column11}
            colX.Visible = False
        Next
        Me.Column8.Name = "Column8" : Me.Column9.Name = "Column9" : Me.Column10.Name = "Column10" : Me.Column11.Name = "Column11"
        '
        'GroupBox4: the buttons
        '
        Me.GroupBox4.Controls.Add(Me.btnEnviar)
        Me.GroupBox4.Controls.Add(Me.btnSalir)
        Me.GroupBox4.Controls.Add(Me.cmbTipo)
        Me.GroupBox4.Controls.Add(Me.chkM)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 610)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(898, 80)
        Me.btnEnviar.Location = New System.Drawing.Point(680, 18)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(100, 52)
        Me.btnEnviar.Text = "Enviar"
        Me.btnSalir.Location = New System.Drawing.Point(790, 18)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(100, 52)
        Me.btnSalir.Text = "Salir"
        Me.cmbTipo.Location = New System.Drawing.Point(10, 30)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(200, 21)
        Me.cmbTipo.Visible = False
        Me.chkM.Location = New System.Drawing.Point(220, 30)
        Me.chkM.Name = "chkM"
        Me.chkM.Visible = False
        Me.Label5.Location = New System.Drawing.Point(330, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 20)
        Me.Label8.Location = New System.Drawing.Point(490, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 20)
        Me.cmbWebColor.Location = New System.Drawing.Point(720, 12)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Visible = False
        Me.PicLogo.Location = New System.Drawing.Point(830, 5)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(80, 36)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'frmPos_ReimprimirComandas
        '
        Me.ClientSize = New System.Drawing.Size(922, 700)
        Me.Controls.Add(Me.lblTit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.Name = "frmPos_ReimprimirComandas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reenviar comandas"
        CType(Me.grdCta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
