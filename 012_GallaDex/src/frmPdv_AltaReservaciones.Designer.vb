<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaReservaciones
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaReservaciones))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtPer = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.dtpFecEve = New System.Windows.Forms.DateTimePicker
        Me.txtRef = New System.Windows.Forms.TextBox
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.lblNegBco = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAnt = New System.Windows.Forms.TextBox
        Me.chkCnf = New System.Windows.Forms.CheckBox
        Me.chkBorTod = New System.Windows.Forms.CheckBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdRsv = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Reserva = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Confirmado = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Fecha = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.FecRsv = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Horario = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Personas = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Importe = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Anticipo = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Telefonos = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Referencia = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbHor = New System.Windows.Forms.ComboBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.cmsConLoc.SuspendLayout()
        Me.cmsConCli.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRsv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fraFec.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(781, 537)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(52, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsConLoc
        Me.txtCve.Enabled = False
        Me.txtCve.ForeColor = System.Drawing.Color.Blue
        Me.txtCve.Location = New System.Drawing.Point(85, 21)
        Me.txtCve.MaxLength = 1
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(45, 20)
        Me.txtCve.TabIndex = 10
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
        Me.txtNom.Location = New System.Drawing.Point(85, 55)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(331, 20)
        Me.txtNom.TabIndex = 0
        Me.txtNom.Text = "EMPRESA MODELO"
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre de la empresa o contacto")
        '
        'txtPer
        '
        Me.txtPer.Location = New System.Drawing.Point(773, 54)
        Me.txtPer.MaxLength = 4
        Me.txtPer.Name = "txtPer"
        Me.txtPer.Size = New System.Drawing.Size(35, 20)
        Me.txtPer.TabIndex = 4
        Me.txtPer.Text = "3"
        Me.txtPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPer, "Número de personas")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(155, 26)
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
        Me.Label44.Location = New System.Drawing.Point(15, 82)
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
        Me.Label3.Location = New System.Drawing.Point(599, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Hora"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Almacén para consulta de existencias")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(717, 57)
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
        Me.Label5.Location = New System.Drawing.Point(15, 55)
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
        Me.Label6.Location = New System.Drawing.Point(446, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Telefono"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Almacén para consulta de existencias")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(488, 81)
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
        Me.txtTel.Location = New System.Drawing.Point(500, 55)
        Me.txtTel.MaxLength = 80
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(82, 20)
        Me.txtTel.TabIndex = 2
        Me.txtTel.Text = "5550100200"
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
        Me.dtpFecEve.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecEve.Location = New System.Drawing.Point(236, 24)
        Me.dtpFecEve.Name = "dtpFecEve"
        Me.dtpFecEve.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecEve.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.dtpFecEve, "Fecha del evento")
        '
        'txtRef
        '
        Me.txtRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtRef.Location = New System.Drawing.Point(85, 80)
        Me.txtRef.MaxLength = 80
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(331, 20)
        Me.txtRef.TabIndex = 1
        Me.txtRef.Text = "manteles en color azul"
        Me.ToolTip1.SetToolTip(Me.txtRef, "Referencia on indicaciones del evento")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(568, 79)
        Me.txtImp.MaxLength = 14
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(82, 20)
        Me.txtImp.TabIndex = 5
        Me.txtImp.Text = "15,245.00"
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe cotizado del evento")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(85, 112)
        Me.txtDes.MaxLength = 250
        Me.txtDes.Multiline = True
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(723, 58)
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
        'lblNegBco
        '
        Me.lblNegBco.ForeColor = System.Drawing.Color.Blue
        Me.lblNegBco.Location = New System.Drawing.Point(15, 21)
        Me.lblNegBco.Name = "lblNegBco"
        Me.lblNegBco.Size = New System.Drawing.Size(81, 21)
        Me.lblNegBco.TabIndex = 42
        Me.lblNegBco.Text = "Reservación"
        Me.lblNegBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNegBco, "Número de reservación.")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de evento")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        Me.ToolTip1.SetToolTip(Me.Label12, "Fecha de evento")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(679, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 128
        Me.Label8.Text = "Anticipo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Almacén para consulta de existencias")
        '
        'txtAnt
        '
        Me.txtAnt.Location = New System.Drawing.Point(726, 78)
        Me.txtAnt.MaxLength = 14
        Me.txtAnt.Name = "txtAnt"
        Me.txtAnt.Size = New System.Drawing.Size(82, 20)
        Me.txtAnt.TabIndex = 6
        Me.txtAnt.Text = "1,000.00"
        Me.txtAnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAnt, "Importe de anticipo")
        '
        'chkCnf
        '
        Me.chkCnf.AutoSize = True
        Me.chkCnf.ForeColor = System.Drawing.Color.Red
        Me.chkCnf.Location = New System.Drawing.Point(337, 25)
        Me.chkCnf.Name = "chkCnf"
        Me.chkCnf.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCnf.Size = New System.Drawing.Size(79, 17)
        Me.chkCnf.TabIndex = 12
        Me.chkCnf.Text = "Confirmada"
        Me.ToolTip1.SetToolTip(Me.chkCnf, "Reservación confirmada")
        Me.chkCnf.UseVisualStyleBackColor = True
        '
        'chkBorTod
        '
        Me.chkBorTod.AutoSize = True
        Me.chkBorTod.Location = New System.Drawing.Point(113, 560)
        Me.chkBorTod.Name = "chkBorTod"
        Me.chkBorTod.Size = New System.Drawing.Size(172, 17)
        Me.chkBorTod.TabIndex = 111
        Me.chkBorTod.Text = "Borrar reservaciones anteriores"
        Me.ToolTip1.SetToolTip(Me.chkBorTod, "Borrar reservaciones anteriores")
        Me.chkBorTod.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRsv)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 230)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(828, 301)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdRsv
        '
        Me.grdRsv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRsv.CaptionForeColor = System.Drawing.Color.White
        Me.grdRsv.CaptionVisible = False
        Me.grdRsv.DataMember = ""
        Me.grdRsv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRsv.Location = New System.Drawing.Point(8, 14)
        Me.grdRsv.Name = "grdRsv"
        Me.grdRsv.ReadOnly = True
        Me.grdRsv.Size = New System.Drawing.Size(814, 281)
        Me.grdRsv.TabIndex = 57
        Me.grdRsv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdRsv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Reserva, Me.Confirmado, Me.Fecha, Me.FecRsv, Me.Horario, Me.Personas, Me.Importe, Me.Anticipo, Me.Nombre, Me.Telefonos, Me.Referencia, Me.Descripcion})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdRsv"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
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
        Me.Label1.Location = New System.Drawing.Point(15, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Descripción"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbHor)
        Me.GroupBox1.Controls.Add(Me.chkCnf)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.txtAnt)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtRef)
        Me.GroupBox1.Controls.Add(Me.dtpFecEve)
        Me.GroupBox1.Controls.Add(Me.txtTel)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPer)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtImp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblNegBco)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(828, 180)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmbHor
        '
        Me.cmbHor.FormattingEnabled = True
        Me.cmbHor.Location = New System.Drawing.Point(635, 55)
        Me.cmbHor.Name = "cmbHor"
        Me.cmbHor.Size = New System.Drawing.Size(53, 21)
        Me.cmbHor.TabIndex = 3
        Me.cmbHor.Text = "23:23"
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
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(573, 531)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 110
        Me.fraFec.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(11, 557)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 112
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(850, 44)
        Me.ToolStrip1.TabIndex = 152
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir"
        '
        'frmPdv_AltaReservaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 585)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkBorTod)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaReservaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Modelo  -  Alta de Reservaciones"
        Me.cmsConLoc.ResumeLayout(False)
        Me.cmsConCli.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRsv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraFec.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRsv As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Reserva As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecRsv As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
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
    Friend WithEvents cmbHor As System.Windows.Forms.ComboBox
    Friend WithEvents cmsConCli As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton

End Class
