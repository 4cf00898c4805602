<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaReservaciones2
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaReservaciones2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.txtPer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpFecEve = New System.Windows.Forms.DateTimePicker()
        Me.txtRef = New System.Windows.Forms.TextBox()
        Me.txtImp = New System.Windows.Forms.TextBox()
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAnt = New System.Windows.Forms.TextBox()
        Me.chkCnf = New System.Windows.Forms.CheckBox()
        Me.chkBorTod = New System.Windows.Forms.CheckBox()
        Me.lblNegBco = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdRsv = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Reserva = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Confirmado = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Fecha = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.FecRsv = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Horario = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Personas = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Importe = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Anticipo = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Telefonos = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Referencia = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Descripcion = New GallaDex.DataGridTextBoxColumnNoActiveCell()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.fraFec = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbHor = New System.Windows.Forms.ComboBox()
        Me.lblFec = New System.Windows.Forms.Label()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.cmsConLoc.SuspendLayout()
        Me.cmsConCli.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRsv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(114, 360)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(16, 10)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        Me.lblReg.Visible = False
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConLoc
        Me.txtCve.Enabled = False
        Me.txtCve.ForeColor = System.Drawing.Color.Blue
        Me.txtCve.Location = New System.Drawing.Point(81, 9)
        Me.txtCve.MaxLength = 6
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(45, 20)
        Me.txtCve.TabIndex = 8
        Me.txtCve.Text = "000123"
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCve, "Número de reservación.")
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
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(81, 55)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(187, 20)
        Me.txtNom.TabIndex = 0
        Me.txtNom.Text = "EMPRESA MODELO SA DE CV"
        Me.ToolTip1.SetToolTip(Me.txtNom, "Contacto o nombre de empresa")
        '
        'txtPer
        '
        Me.txtPer.Location = New System.Drawing.Point(162, 148)
        Me.txtPer.MaxLength = 4
        Me.txtPer.Name = "txtPer"
        Me.txtPer.Size = New System.Drawing.Size(35, 20)
        Me.txtPer.TabIndex = 4
        Me.txtPer.Text = "1000"
        Me.txtPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPer, "Número de personas")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(139, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Fecha evento"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Almacén para consulta de existencias")
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(16, 84)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 13)
        Me.Label44.TabIndex = 122
        Me.Label44.Text = "Correo - e"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label44, "Almacén para consulta de existencias")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Hora"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Horario")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(110, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "Personas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Almacén para consulta de existencias")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "Nombre"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Almacén para consulta de existencias")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(275, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Teléfono"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Almacén para consulta de existencias")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(249, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "Importe evento"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Almacén para consulta de existencias")
        '
        'txtTel
        '
        Me.txtTel.ContextMenuStrip = Me.cmsConCli
        Me.txtTel.Location = New System.Drawing.Point(330, 55)
        Me.txtTel.MaxLength = 10
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(70, 20)
        Me.txtTel.TabIndex = 1
        Me.txtTel.Text = "5550000000"
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfono. Clic derecho para consultar.")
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
        'dtpFecEve
        '
        Me.dtpFecEve.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFecEve.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecEve.Location = New System.Drawing.Point(215, 5)
        Me.dtpFecEve.Name = "dtpFecEve"
        Me.dtpFecEve.Size = New System.Drawing.Size(100, 26)
        Me.dtpFecEve.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.dtpFecEve, "Fecha del evento")
        '
        'txtRef
        '
        Me.txtRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtRef.Location = New System.Drawing.Point(81, 81)
        Me.txtRef.MaxLength = 80
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(318, 20)
        Me.txtRef.TabIndex = 2
        Me.txtRef.Text = "contacto@correo.example"
        Me.ToolTip1.SetToolTip(Me.txtRef, "Referencia o indicaciones del evento")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(330, 123)
        Me.txtImp.MaxLength = 14
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(70, 20)
        Me.txtImp.TabIndex = 5
        Me.txtImp.Text = "15,245.00"
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe del evento")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(81, 189)
        Me.txtDes.MaxLength = 250
        Me.txtDes.Multiline = True
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(318, 116)
        Me.txtDes.TabIndex = 7
        Me.txtDes.Text = resources.GetString("txtDes.Text")
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del evento")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial de evento")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final de evento")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(114, 375)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 10)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de evento")
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Fecha de evento")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(249, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 128
        Me.Label8.Text = "Anticipo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Almacén para consulta de existencias")
        '
        'txtAnt
        '
        Me.txtAnt.Location = New System.Drawing.Point(329, 147)
        Me.txtAnt.MaxLength = 14
        Me.txtAnt.Name = "txtAnt"
        Me.txtAnt.Size = New System.Drawing.Size(70, 20)
        Me.txtAnt.TabIndex = 6
        Me.txtAnt.Text = "1,000.00"
        Me.txtAnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAnt, "Importe total del anticipo")
        '
        'chkCnf
        '
        Me.chkCnf.AutoSize = True
        Me.chkCnf.ForeColor = System.Drawing.Color.Red
        Me.chkCnf.Location = New System.Drawing.Point(320, 11)
        Me.chkCnf.Name = "chkCnf"
        Me.chkCnf.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCnf.Size = New System.Drawing.Size(79, 17)
        Me.chkCnf.TabIndex = 130
        Me.chkCnf.Text = "Confirmada"
        Me.ToolTip1.SetToolTip(Me.chkCnf, "Reservación confirmada")
        Me.chkCnf.UseVisualStyleBackColor = True
        '
        'chkBorTod
        '
        Me.chkBorTod.AutoSize = True
        Me.chkBorTod.Location = New System.Drawing.Point(39, 340)
        Me.chkBorTod.Name = "chkBorTod"
        Me.chkBorTod.Size = New System.Drawing.Size(172, 17)
        Me.chkBorTod.TabIndex = 111
        Me.chkBorTod.Text = "Borrar reservaciones anteriores"
        Me.ToolTip1.SetToolTip(Me.chkBorTod, "Borrar reservaciones anteriores")
        Me.chkBorTod.UseVisualStyleBackColor = True
        Me.chkBorTod.Visible = False
        '
        'lblNegBco
        '
        Me.lblNegBco.AutoSize = True
        Me.lblNegBco.ForeColor = System.Drawing.Color.Blue
        Me.lblNegBco.Location = New System.Drawing.Point(11, 12)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(67, 13)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Reservación"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNegBco, "Número de reservación.")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdRsv
        '
        Me.grdRsv.CaptionForeColor = System.Drawing.Color.White
        Me.grdRsv.CaptionVisible = False
        Me.grdRsv.DataMember = ""
        Me.grdRsv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRsv.Location = New System.Drawing.Point(12, 344)
        Me.grdRsv.Name = "grdRsv"
        Me.grdRsv.ReadOnly = True
        Me.grdRsv.Size = New System.Drawing.Size(21, 13)
        Me.grdRsv.TabIndex = 57
        Me.grdRsv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdRsv.Visible = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdRsv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Reserva, Me.Confirmado, Me.Fecha, Me.FecRsv, Me.Horario, Me.Personas, Me.Importe, Me.Anticipo, Me.Nombre, Me.Telefonos, Me.Referencia, Me.Descripcion})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdRsv"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Reserva
        '
        Me.Reserva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Reserva.Format = ""
        Me.Reserva.FormatInfo = Nothing
        Me.Reserva.HeaderText = "Reserva  ."
        Me.Reserva.MappingName = "aCon"
        Me.Reserva.NullText = ""
        Me.Reserva.ReadOnly = True
        Me.Reserva.Width = 65
        '
        'Confirmado
        '
        Me.Confirmado.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Confirmado.Format = ""
        Me.Confirmado.FormatInfo = Nothing
        Me.Confirmado.HeaderText = "Sta"
        Me.Confirmado.MappingName = "aSta"
        Me.Confirmado.NullText = ""
        Me.Confirmado.ReadOnly = True
        Me.Confirmado.Width = 30
        '
        'Fecha
        '
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "   Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 70
        '
        'FecRsv
        '
        Me.FecRsv.Format = ""
        Me.FecRsv.FormatInfo = Nothing
        Me.FecRsv.HeaderText = "   Evento"
        Me.FecRsv.MappingName = "aFev"
        Me.FecRsv.NullText = ""
        Me.FecRsv.ReadOnly = True
        Me.FecRsv.Width = 70
        '
        'Horario
        '
        Me.Horario.Format = ""
        Me.Horario.FormatInfo = Nothing
        Me.Horario.HeaderText = "Horarios del evento"
        Me.Horario.MappingName = "aHor"
        Me.Horario.NullText = ""
        Me.Horario.ReadOnly = True
        Me.Horario.Width = 140
        '
        'Personas
        '
        Me.Personas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Personas.Format = ""
        Me.Personas.FormatInfo = Nothing
        Me.Personas.HeaderText = "Personas  ."
        Me.Personas.MappingName = "aPer"
        Me.Personas.NullText = ""
        Me.Personas.ReadOnly = True
        Me.Personas.Width = 60
        '
        'Importe
        '
        Me.Importe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Importe.Format = "#,##0.00"
        Me.Importe.FormatInfo = Nothing
        Me.Importe.HeaderText = "Importe  ."
        Me.Importe.MappingName = "aImp"
        Me.Importe.NullText = ""
        Me.Importe.ReadOnly = True
        Me.Importe.Width = 95
        '
        'Anticipo
        '
        Me.Anticipo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Anticipo.Format = "#,##0.00"
        Me.Anticipo.FormatInfo = Nothing
        Me.Anticipo.HeaderText = "Anticipo  ."
        Me.Anticipo.MappingName = "aAnt"
        Me.Anticipo.NullText = ""
        Me.Anticipo.ReadOnly = True
        Me.Anticipo.Width = 95
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Nombre o contacto"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 200
        '
        'Telefonos
        '
        Me.Telefonos.Format = ""
        Me.Telefonos.FormatInfo = Nothing
        Me.Telefonos.HeaderText = "Telefonos"
        Me.Telefonos.MappingName = "aTel"
        Me.Telefonos.NullText = ""
        Me.Telefonos.ReadOnly = True
        Me.Telefonos.Width = 150
        '
        'Referencia
        '
        Me.Referencia.Format = ""
        Me.Referencia.FormatInfo = Nothing
        Me.Referencia.HeaderText = "Referencia"
        Me.Referencia.MappingName = "aRef"
        Me.Referencia.NullText = ""
        Me.Referencia.ReadOnly = True
        Me.Referencia.Width = 200
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "Descripción"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 500
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "WASTE.ICO")
        Me.imlToolBar.Images.SetKeyName(5, "save.ico")
        Me.imlToolBar.Images.SetKeyName(6, "diskette.gif")
        Me.imlToolBar.Images.SetKeyName(7, "Calendario4.jpg")
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(123, 397)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(15, 13)
        Me.fraFec.TabIndex = 110
        Me.fraFec.TabStop = False
        Me.fraFec.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbHor)
        Me.Panel1.Controls.Add(Me.txtTel)
        Me.Panel1.Controls.Add(Me.lblFec)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtAnt)
        Me.Panel1.Controls.Add(Me.chkCnf)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblNegBco)
        Me.Panel1.Controls.Add(Me.txtImp)
        Me.Panel1.Controls.Add(Me.txtDes)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtRef)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.txtCve)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtPer)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.dtpFecEve)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtNom)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(415, 320)
        Me.Panel1.TabIndex = 112
        '
        'cmbHor
        '
        Me.cmbHor.FormattingEnabled = True
        Me.cmbHor.Location = New System.Drawing.Point(146, 122)
        Me.cmbHor.Name = "cmbHor"
        Me.cmbHor.Size = New System.Drawing.Size(53, 21)
        Me.cmbHor.TabIndex = 3
        Me.cmbHor.Text = "23:23"
        '
        'lblFec
        '
        Me.lblFec.AutoSize = True
        Me.lblFec.Location = New System.Drawing.Point(212, 34)
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Size = New System.Drawing.Size(37, 13)
        Me.lblFec.TabIndex = 116
        Me.lblFec.Text = "Fecha"
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.Location = New System.Drawing.Point(337, 360)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 28)
        Me.btnSalir.TabIndex = 113
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnBorrar
        '
        Me.btnBorrar.BackgroundImage = CType(resources.GetObject("btnBorrar.BackgroundImage"), System.Drawing.Image)
        Me.btnBorrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorrar.ForeColor = System.Drawing.Color.White
        Me.btnBorrar.Location = New System.Drawing.Point(256, 360)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(75, 28)
        Me.btnBorrar.TabIndex = 114
        Me.btnBorrar.Text = "Borrar"
        Me.btnBorrar.UseVisualStyleBackColor = True
        '
        'btnGrabar
        '
        Me.btnGrabar.BackgroundImage = CType(resources.GetObject("btnGrabar.BackgroundImage"), System.Drawing.Image)
        Me.btnGrabar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGrabar.ForeColor = System.Drawing.Color.White
        Me.btnGrabar.Location = New System.Drawing.Point(175, 360)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(75, 28)
        Me.btnGrabar.TabIndex = 115
        Me.btnGrabar.Text = "Grabar"
        Me.btnGrabar.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 375)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 116
        Me.PicLogo.TabStop = False
        '
        'frmPdv_AltaReservaciones2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 402)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.grdRsv)
        Me.Controls.Add(Me.chkBorTod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaReservaciones2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Aurora  -  Alta de Reservaciones"
        Me.cmsConLoc.ResumeLayout(False)
        Me.cmsConCli.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRsv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdRsv As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Reserva As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecRsv As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Friend WithEvents dtpFecEve As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPer As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Horario As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Personas As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Importe As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefonos As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Referencia As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAnt As System.Windows.Forms.TextBox
    Friend WithEvents chkCnf As System.Windows.Forms.CheckBox
    Friend WithEvents Confirmado As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Anticipo As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkBorTod As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents cmbHor As System.Windows.Forms.ComboBox
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents cmsConCli As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
