<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaPrgImp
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaPrgImp))
        Me.cmsPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.btnStd = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.nudHor = New System.Windows.Forms.NumericUpDown
        Me.nudMin = New System.Windows.Forms.NumericUpDown
        Me.grdDom = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle8 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraDom = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Dom = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Dom = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdSab = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle7 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraSab = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Sab = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Sab = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdVie = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle6 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraVie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Vie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Vie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdJue = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle5 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraJue = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Jue = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Jue = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdMie = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraMie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Mie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Mie = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdMar = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraMar = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Mar = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Mar = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.grdLun = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.HoraLun = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp1Lun = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Imp2Lun = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdImp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.DecImp = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Url = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Alt = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.fraReg = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbImp2 = New System.Windows.Forms.ComboBox
        Me.cmbImp1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbDiaSem = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmsConImp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblImp = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbPos = New System.Windows.Forms.ComboBox
        Me.chkTodPos = New System.Windows.Forms.CheckBox
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.cmsPos.SuspendLayout()
        CType(Me.nudHor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdJue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraReg.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConImp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(920, 256)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 108
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'btnStd
        '
        Me.btnStd.BackgroundImage = CType(resources.GetObject("btnStd.BackgroundImage"), System.Drawing.Image)
        Me.btnStd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStd.Location = New System.Drawing.Point(6, 22)
        Me.btnStd.Name = "btnStd"
        Me.btnStd.Size = New System.Drawing.Size(37, 37)
        Me.btnStd.TabIndex = 117
        Me.btnStd.Text = "Sem"
        Me.ToolTip1.SetToolTip(Me.btnStd, "Asignar valores toda la semana")
        Me.btnStd.UseVisualStyleBackColor = True
        '
        'btnReg
        '
        Me.btnReg.BackgroundImage = CType(resources.GetObject("btnReg.BackgroundImage"), System.Drawing.Image)
        Me.btnReg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReg.ForeColor = System.Drawing.Color.White
        Me.btnReg.Location = New System.Drawing.Point(311, 118)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(75, 37)
        Me.btnReg.TabIndex = 47
        Me.btnReg.Text = "Grabar"
        Me.ToolTip1.SetToolTip(Me.btnReg, "Asignar registro")
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'nudHor
        '
        Me.nudHor.Location = New System.Drawing.Point(116, 39)
        Me.nudHor.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudHor.Name = "nudHor"
        Me.nudHor.Size = New System.Drawing.Size(43, 20)
        Me.nudHor.TabIndex = 124
        Me.nudHor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudHor, "Hora")
        '
        'nudMin
        '
        Me.nudMin.Location = New System.Drawing.Point(159, 39)
        Me.nudMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMin.Name = "nudMin"
        Me.nudMin.Size = New System.Drawing.Size(43, 20)
        Me.nudMin.TabIndex = 126
        Me.nudMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudMin, "Minuto")
        '
        'grdDom
        '
        Me.grdDom.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDom.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdDom.CaptionForeColor = System.Drawing.Color.White
        Me.grdDom.CaptionText = "            Domingo"
        Me.grdDom.DataMember = ""
        Me.grdDom.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDom.Location = New System.Drawing.Point(844, 10)
        Me.grdDom.Name = "grdDom"
        Me.grdDom.ReadOnly = True
        Me.grdDom.Size = New System.Drawing.Size(141, 219)
        Me.grdDom.TabIndex = 6
        Me.grdDom.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle8})
        Me.ToolTip1.SetToolTip(Me.grdDom, "Doble clic para borrar")
        '
        'DataGridTableStyle8
        '
        Me.DataGridTableStyle8.AllowSorting = False
        Me.DataGridTableStyle8.ColumnHeadersVisible = False
        Me.DataGridTableStyle8.DataGrid = Me.grdDom
        Me.DataGridTableStyle8.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraDom, Me.Imp1Dom, Me.Imp2Dom})
        Me.DataGridTableStyle8.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle8.MappingName = "tabDom"
        Me.DataGridTableStyle8.ReadOnly = True
        Me.DataGridTableStyle8.RowHeadersVisible = False
        '
        'HoraDom
        '
        Me.HoraDom.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraDom.Format = ""
        Me.HoraDom.FormatInfo = Nothing
        Me.HoraDom.HeaderText = "Hora"
        Me.HoraDom.MappingName = "aHor"
        Me.HoraDom.NullText = ""
        Me.HoraDom.ReadOnly = True
        Me.HoraDom.Width = 40
        '
        'Imp1Dom
        '
        Me.Imp1Dom.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Dom.Format = ""
        Me.Imp1Dom.FormatInfo = Nothing
        Me.Imp1Dom.HeaderText = "Imp1"
        Me.Imp1Dom.MappingName = "aImp1"
        Me.Imp1Dom.NullText = ""
        Me.Imp1Dom.ReadOnly = True
        Me.Imp1Dom.Width = 40
        '
        'Imp2Dom
        '
        Me.Imp2Dom.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Dom.Format = ""
        Me.Imp2Dom.FormatInfo = Nothing
        Me.Imp2Dom.HeaderText = "Imp2"
        Me.Imp2Dom.MappingName = "aImp2"
        Me.Imp2Dom.NullText = ""
        Me.Imp2Dom.ReadOnly = True
        Me.Imp2Dom.Width = 40
        '
        'grdSab
        '
        Me.grdSab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSab.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdSab.CaptionForeColor = System.Drawing.Color.White
        Me.grdSab.CaptionText = "              Sábado"
        Me.grdSab.DataMember = ""
        Me.grdSab.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSab.Location = New System.Drawing.Point(704, 10)
        Me.grdSab.Name = "grdSab"
        Me.grdSab.ReadOnly = True
        Me.grdSab.Size = New System.Drawing.Size(141, 219)
        Me.grdSab.TabIndex = 5
        Me.grdSab.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle7})
        Me.ToolTip1.SetToolTip(Me.grdSab, "Doble clic para borrar")
        '
        'DataGridTableStyle7
        '
        Me.DataGridTableStyle7.ColumnHeadersVisible = False
        Me.DataGridTableStyle7.DataGrid = Me.grdSab
        Me.DataGridTableStyle7.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraSab, Me.Imp1Sab, Me.Imp2Sab})
        Me.DataGridTableStyle7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle7.MappingName = "tabSab"
        Me.DataGridTableStyle7.ReadOnly = True
        Me.DataGridTableStyle7.RowHeadersVisible = False
        '
        'HoraSab
        '
        Me.HoraSab.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraSab.Format = ""
        Me.HoraSab.FormatInfo = Nothing
        Me.HoraSab.HeaderText = "Hora"
        Me.HoraSab.MappingName = "aHor"
        Me.HoraSab.NullText = ""
        Me.HoraSab.ReadOnly = True
        Me.HoraSab.Width = 40
        '
        'Imp1Sab
        '
        Me.Imp1Sab.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Sab.Format = ""
        Me.Imp1Sab.FormatInfo = Nothing
        Me.Imp1Sab.HeaderText = "Imp1"
        Me.Imp1Sab.MappingName = "aImp1"
        Me.Imp1Sab.NullText = ""
        Me.Imp1Sab.ReadOnly = True
        Me.Imp1Sab.Width = 40
        '
        'Imp2Sab
        '
        Me.Imp2Sab.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Sab.Format = ""
        Me.Imp2Sab.FormatInfo = Nothing
        Me.Imp2Sab.HeaderText = "Imp2"
        Me.Imp2Sab.MappingName = "aImp2"
        Me.Imp2Sab.NullText = ""
        Me.Imp2Sab.ReadOnly = True
        Me.Imp2Sab.Width = 40
        '
        'grdVie
        '
        Me.grdVie.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdVie.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdVie.CaptionForeColor = System.Drawing.Color.White
        Me.grdVie.CaptionText = "              Viernes"
        Me.grdVie.DataMember = ""
        Me.grdVie.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVie.Location = New System.Drawing.Point(564, 10)
        Me.grdVie.Name = "grdVie"
        Me.grdVie.ReadOnly = True
        Me.grdVie.Size = New System.Drawing.Size(141, 219)
        Me.grdVie.TabIndex = 4
        Me.grdVie.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle6})
        Me.ToolTip1.SetToolTip(Me.grdVie, "Doble clic para borrar")
        '
        'DataGridTableStyle6
        '
        Me.DataGridTableStyle6.ColumnHeadersVisible = False
        Me.DataGridTableStyle6.DataGrid = Me.grdVie
        Me.DataGridTableStyle6.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraVie, Me.Imp1Vie, Me.Vie})
        Me.DataGridTableStyle6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle6.MappingName = "tabVie"
        Me.DataGridTableStyle6.ReadOnly = True
        Me.DataGridTableStyle6.RowHeadersVisible = False
        '
        'HoraVie
        '
        Me.HoraVie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraVie.Format = ""
        Me.HoraVie.FormatInfo = Nothing
        Me.HoraVie.HeaderText = "Hora"
        Me.HoraVie.MappingName = "aHor"
        Me.HoraVie.NullText = ""
        Me.HoraVie.ReadOnly = True
        Me.HoraVie.Width = 40
        '
        'Imp1Vie
        '
        Me.Imp1Vie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Vie.Format = ""
        Me.Imp1Vie.FormatInfo = Nothing
        Me.Imp1Vie.HeaderText = "Imp1"
        Me.Imp1Vie.MappingName = "aImp1"
        Me.Imp1Vie.NullText = ""
        Me.Imp1Vie.ReadOnly = True
        Me.Imp1Vie.Width = 40
        '
        'Vie
        '
        Me.Vie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Vie.Format = ""
        Me.Vie.FormatInfo = Nothing
        Me.Vie.HeaderText = "Imp2"
        Me.Vie.MappingName = "aImp2"
        Me.Vie.NullText = ""
        Me.Vie.ReadOnly = True
        Me.Vie.Width = 40
        '
        'grdJue
        '
        Me.grdJue.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdJue.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdJue.CaptionForeColor = System.Drawing.Color.White
        Me.grdJue.CaptionText = "             Jueves"
        Me.grdJue.DataMember = ""
        Me.grdJue.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdJue.Location = New System.Drawing.Point(424, 10)
        Me.grdJue.Name = "grdJue"
        Me.grdJue.ReadOnly = True
        Me.grdJue.Size = New System.Drawing.Size(141, 219)
        Me.grdJue.TabIndex = 3
        Me.grdJue.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        Me.ToolTip1.SetToolTip(Me.grdJue, "Doble clic para borrar")
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.ColumnHeadersVisible = False
        Me.DataGridTableStyle5.DataGrid = Me.grdJue
        Me.DataGridTableStyle5.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraJue, Me.Imp1Jue, Me.Imp2Jue})
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle5.MappingName = "tabJue"
        Me.DataGridTableStyle5.ReadOnly = True
        Me.DataGridTableStyle5.RowHeadersVisible = False
        '
        'HoraJue
        '
        Me.HoraJue.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraJue.Format = ""
        Me.HoraJue.FormatInfo = Nothing
        Me.HoraJue.HeaderText = "Hora"
        Me.HoraJue.MappingName = "aHor"
        Me.HoraJue.NullText = ""
        Me.HoraJue.ReadOnly = True
        Me.HoraJue.Width = 40
        '
        'Imp1Jue
        '
        Me.Imp1Jue.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Jue.Format = ""
        Me.Imp1Jue.FormatInfo = Nothing
        Me.Imp1Jue.HeaderText = "Imp1"
        Me.Imp1Jue.MappingName = "aImp1"
        Me.Imp1Jue.NullText = ""
        Me.Imp1Jue.ReadOnly = True
        Me.Imp1Jue.Width = 40
        '
        'Imp2Jue
        '
        Me.Imp2Jue.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Jue.Format = ""
        Me.Imp2Jue.FormatInfo = Nothing
        Me.Imp2Jue.HeaderText = "Imp2"
        Me.Imp2Jue.MappingName = "aImp2"
        Me.Imp2Jue.NullText = ""
        Me.Imp2Jue.ReadOnly = True
        Me.Imp2Jue.Width = 40
        '
        'grdMie
        '
        Me.grdMie.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMie.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdMie.CaptionForeColor = System.Drawing.Color.White
        Me.grdMie.CaptionText = "          Miércoles"
        Me.grdMie.DataMember = ""
        Me.grdMie.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMie.Location = New System.Drawing.Point(284, 10)
        Me.grdMie.Name = "grdMie"
        Me.grdMie.ReadOnly = True
        Me.grdMie.Size = New System.Drawing.Size(141, 219)
        Me.grdMie.TabIndex = 2
        Me.grdMie.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        Me.ToolTip1.SetToolTip(Me.grdMie, "Doble clic para borrar")
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.AllowSorting = False
        Me.DataGridTableStyle4.ColumnHeadersVisible = False
        Me.DataGridTableStyle4.DataGrid = Me.grdMie
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraMie, Me.Imp1Mie, Me.Imp2Mie})
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "tabMie"
        Me.DataGridTableStyle4.ReadOnly = True
        Me.DataGridTableStyle4.RowHeadersVisible = False
        '
        'HoraMie
        '
        Me.HoraMie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMie.Format = ""
        Me.HoraMie.FormatInfo = Nothing
        Me.HoraMie.HeaderText = "Hora"
        Me.HoraMie.MappingName = "aHor"
        Me.HoraMie.NullText = ""
        Me.HoraMie.ReadOnly = True
        Me.HoraMie.Width = 40
        '
        'Imp1Mie
        '
        Me.Imp1Mie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Mie.Format = ""
        Me.Imp1Mie.FormatInfo = Nothing
        Me.Imp1Mie.HeaderText = "Imp1"
        Me.Imp1Mie.MappingName = "aImp1"
        Me.Imp1Mie.NullText = ""
        Me.Imp1Mie.ReadOnly = True
        Me.Imp1Mie.Width = 40
        '
        'Imp2Mie
        '
        Me.Imp2Mie.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Mie.Format = ""
        Me.Imp2Mie.FormatInfo = Nothing
        Me.Imp2Mie.HeaderText = "Imp2"
        Me.Imp2Mie.MappingName = "aImp2"
        Me.Imp2Mie.NullText = ""
        Me.Imp2Mie.ReadOnly = True
        Me.Imp2Mie.Width = 40
        '
        'grdMar
        '
        Me.grdMar.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMar.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdMar.CaptionForeColor = System.Drawing.Color.White
        Me.grdMar.CaptionText = "              Martes"
        Me.grdMar.DataMember = ""
        Me.grdMar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMar.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMar.Location = New System.Drawing.Point(144, 10)
        Me.grdMar.Name = "grdMar"
        Me.grdMar.ReadOnly = True
        Me.grdMar.Size = New System.Drawing.Size(141, 219)
        Me.grdMar.TabIndex = 1
        Me.grdMar.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdMar, "Doble clic para borrar")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AllowSorting = False
        Me.DataGridTableStyle3.ColumnHeadersVisible = False
        Me.DataGridTableStyle3.DataGrid = Me.grdMar
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraMar, Me.Imp1Mar, Me.Imp2Mar})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tabMar"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'HoraMar
        '
        Me.HoraMar.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMar.Format = ""
        Me.HoraMar.FormatInfo = Nothing
        Me.HoraMar.HeaderText = "Hora"
        Me.HoraMar.MappingName = "aHor"
        Me.HoraMar.NullText = ""
        Me.HoraMar.ReadOnly = True
        Me.HoraMar.Width = 40
        '
        'Imp1Mar
        '
        Me.Imp1Mar.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Mar.Format = ""
        Me.Imp1Mar.FormatInfo = Nothing
        Me.Imp1Mar.HeaderText = "Imp1"
        Me.Imp1Mar.MappingName = "aImp1"
        Me.Imp1Mar.NullText = ""
        Me.Imp1Mar.ReadOnly = True
        Me.Imp1Mar.Width = 40
        '
        'Imp2Mar
        '
        Me.Imp2Mar.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Mar.Format = ""
        Me.Imp2Mar.FormatInfo = Nothing
        Me.Imp2Mar.HeaderText = "Imp2"
        Me.Imp2Mar.MappingName = "aImp2"
        Me.Imp2Mar.NullText = ""
        Me.Imp2Mar.ReadOnly = True
        Me.Imp2Mar.Width = 40
        '
        'grdLun
        '
        Me.grdLun.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdLun.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdLun.CaptionForeColor = System.Drawing.Color.White
        Me.grdLun.CaptionText = "                Lunes"
        Me.grdLun.DataMember = ""
        Me.grdLun.ForeColor = System.Drawing.Color.White
        Me.grdLun.HeaderForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.grdLun.Location = New System.Drawing.Point(4, 10)
        Me.grdLun.Name = "grdLun"
        Me.grdLun.ReadOnly = True
        Me.grdLun.Size = New System.Drawing.Size(141, 219)
        Me.grdLun.TabIndex = 0
        Me.grdLun.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdLun, "Doble clic para borrar")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AllowSorting = False
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.ColumnHeadersVisible = False
        Me.DataGridTableStyle2.DataGrid = Me.grdLun
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraLun, Me.Imp1Lun, Me.Imp2Lun})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabLun"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'HoraLun
        '
        Me.HoraLun.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraLun.Format = ""
        Me.HoraLun.FormatInfo = Nothing
        Me.HoraLun.HeaderText = "Hora"
        Me.HoraLun.MappingName = "aHor"
        Me.HoraLun.NullText = ""
        Me.HoraLun.ReadOnly = True
        Me.HoraLun.Width = 40
        '
        'Imp1Lun
        '
        Me.Imp1Lun.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp1Lun.Format = ""
        Me.Imp1Lun.FormatInfo = Nothing
        Me.Imp1Lun.HeaderText = "Imp1"
        Me.Imp1Lun.MappingName = "aImp1"
        Me.Imp1Lun.NullText = ""
        Me.Imp1Lun.ReadOnly = True
        Me.Imp1Lun.Width = 40
        '
        'Imp2Lun
        '
        Me.Imp2Lun.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Imp2Lun.Format = ""
        Me.Imp2Lun.FormatInfo = Nothing
        Me.Imp2Lun.HeaderText = "Imp2"
        Me.Imp2Lun.MappingName = "aImp2"
        Me.Imp2Lun.NullText = ""
        Me.Imp2Lun.ReadOnly = True
        Me.Imp2Lun.Width = 40
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdImp)
        Me.GroupBox2.Location = New System.Drawing.Point(543, 54)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(451, 199)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        '
        'grdImp
        '
        Me.grdImp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdImp.CaptionForeColor = System.Drawing.Color.White
        Me.grdImp.CaptionVisible = False
        Me.grdImp.DataMember = ""
        Me.grdImp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdImp.Location = New System.Drawing.Point(8, 12)
        Me.grdImp.Name = "grdImp"
        Me.grdImp.ReadOnly = True
        Me.grdImp.Size = New System.Drawing.Size(434, 181)
        Me.grdImp.TabIndex = 57
        Me.grdImp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.ColumnHeadersVisible = False
        Me.DataGridTableStyle1.DataGrid = Me.grdImp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.DecImp, Me.Url, Me.Alt})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabImp"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Cve"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 45
        '
        'DecImp
        '
        Me.DecImp.Format = ""
        Me.DecImp.FormatInfo = Nothing
        Me.DecImp.HeaderText = "Descripción de impresora"
        Me.DecImp.MappingName = "aDes"
        Me.DecImp.NullText = ""
        Me.DecImp.ReadOnly = True
        Me.DecImp.Width = 149
        '
        'Url
        '
        Me.Url.Format = ""
        Me.Url.FormatInfo = Nothing
        Me.Url.HeaderText = "      Ruta"
        Me.Url.MappingName = "aUrl"
        Me.Url.NullText = ""
        Me.Url.ReadOnly = True
        Me.Url.Width = 184
        '
        'Alt
        '
        Me.Alt.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Alt.Format = ""
        Me.Alt.FormatInfo = Nothing
        Me.Alt.HeaderText = "Alt"
        Me.Alt.MappingName = "aAlt"
        Me.Alt.NullText = ""
        Me.Alt.ReadOnly = True
        Me.Alt.Width = 45
        '
        'fraReg
        '
        Me.fraReg.BackColor = System.Drawing.Color.LightYellow
        Me.fraReg.Controls.Add(Me.PictureBox2)
        Me.fraReg.Controls.Add(Me.nudMin)
        Me.fraReg.Controls.Add(Me.Label1)
        Me.fraReg.Controls.Add(Me.cmbImp2)
        Me.fraReg.Controls.Add(Me.nudHor)
        Me.fraReg.Controls.Add(Me.cmbImp1)
        Me.fraReg.Controls.Add(Me.btnStd)
        Me.fraReg.Controls.Add(Me.Label7)
        Me.fraReg.Controls.Add(Me.cmbDiaSem)
        Me.fraReg.Controls.Add(Me.Label12)
        Me.fraReg.Controls.Add(Me.Label11)
        Me.fraReg.Controls.Add(Me.Label10)
        Me.fraReg.Location = New System.Drawing.Point(10, 96)
        Me.fraReg.Name = "fraReg"
        Me.fraReg.Size = New System.Drawing.Size(295, 65)
        Me.fraReg.TabIndex = 118
        Me.fraReg.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(235, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(22, 10)
        Me.PictureBox2.TabIndex = 126
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(244, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 125
        Me.Label1.Text = "Imp"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbImp2
        '
        Me.cmbImp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImp2.FormattingEnabled = True
        Me.cmbImp2.Location = New System.Drawing.Point(244, 38)
        Me.cmbImp2.Name = "cmbImp2"
        Me.cmbImp2.Size = New System.Drawing.Size(42, 21)
        Me.cmbImp2.TabIndex = 124
        '
        'cmbImp1
        '
        Me.cmbImp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImp1.FormattingEnabled = True
        Me.cmbImp1.Location = New System.Drawing.Point(202, 38)
        Me.cmbImp1.Name = "cmbImp1"
        Me.cmbImp1.Size = New System.Drawing.Size(42, 21)
        Me.cmbImp1.TabIndex = 123
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(46, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 16)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Día / Sem"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbDiaSem
        '
        Me.cmbDiaSem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaSem.FormattingEnabled = True
        Me.cmbDiaSem.Items.AddRange(New Object() {"Lunes", "Martes", "Miércoles", "Jueves", "Viernes", "Sábado", "Domingo", "Semana"})
        Me.cmbDiaSem.Location = New System.Drawing.Point(46, 38)
        Me.cmbDiaSem.Name = "cmbDiaSem"
        Me.cmbDiaSem.Size = New System.Drawing.Size(69, 21)
        Me.cmbDiaSem.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(202, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 16)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Imp"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(159, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 16)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Min"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(116, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 16)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Hora"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdDom)
        Me.GroupBox4.Controls.Add(Me.grdSab)
        Me.GroupBox4.Controls.Add(Me.grdVie)
        Me.GroupBox4.Controls.Add(Me.grdJue)
        Me.GroupBox4.Controls.Add(Me.grdMie)
        Me.GroupBox4.Controls.Add(Me.grdMar)
        Me.GroupBox4.Controls.Add(Me.grdLun)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(988, 235)
        Me.GroupBox4.TabIndex = 119
        Me.GroupBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(250, 184)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(54, 56)
        Me.PictureBox1.TabIndex = 120
        Me.PictureBox1.TabStop = False
        '
        'cmsConImp
        '
        Me.cmsConImp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarImpresorasToolStripMenuItem})
        Me.cmsConImp.Name = "cmsConImp"
        Me.cmsConImp.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarImpresorasToolStripMenuItem
        '
        Me.ConsultarImpresorasToolStripMenuItem.Name = "ConsultarImpresorasToolStripMenuItem"
        Me.ConsultarImpresorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarImpresorasToolStripMenuItem.Text = "&Consultar Impresoras"
        '
        'lblImp
        '
        Me.lblImp.AutoSize = True
        Me.lblImp.ForeColor = System.Drawing.Color.Red
        Me.lblImp.Location = New System.Drawing.Point(261, 240)
        Me.lblImp.Name = "lblImp"
        Me.lblImp.Size = New System.Drawing.Size(32, 13)
        Me.lblImp.TabIndex = 122
        Me.lblImp.Text = "Barra"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(13, 286)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(981, 23)
        Me.Label2.TabIndex = 123
        Me.Label2.Text = "PROGRAMACION  DE  IMPRESORAS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 177)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 76)
        Me.GroupBox1.TabIndex = 124
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(47, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(182, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Revise la programación de cada día."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(47, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(180, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Podría crear un caos en el comedor."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(47, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Debe revisarlo con mucho cuidado."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(7, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "AVISO:  Este proceso es muy delicado."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(319, 309)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(375, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Al detectar la hora, el sistema cambia automáticamente la ruta de la impresora."
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.CmbPos)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(293, 43)
        Me.GroupBox3.TabIndex = 125
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 21)
        Me.Label9.TabIndex = 125
        Me.Label9.Text = "POS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbPos
        '
        Me.CmbPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPos.FormattingEnabled = True
        Me.CmbPos.Location = New System.Drawing.Point(38, 13)
        Me.CmbPos.Name = "CmbPos"
        Me.CmbPos.Size = New System.Drawing.Size(246, 21)
        Me.CmbPos.TabIndex = 124
        '
        'chkTodPos
        '
        Me.chkTodPos.AutoSize = True
        Me.chkTodPos.ForeColor = System.Drawing.Color.Blue
        Me.chkTodPos.Location = New System.Drawing.Point(56, 161)
        Me.chkTodPos.Name = "chkTodPos"
        Me.chkTodPos.Size = New System.Drawing.Size(133, 17)
        Me.chkTodPos.TabIndex = 126
        Me.chkTodPos.Text = "Aplicar a todas las Pos"
        Me.chkTodPos.UseVisualStyleBackColor = True
        '
        'pbar1
        '
        Me.pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbar1.Location = New System.Drawing.Point(0, 594)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(1000, 14)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 140
        Me.pbar1.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 571)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 141
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 44)
        Me.ToolStrip1.TabIndex = 142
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
        'frmPdv_AltaPrgImp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1000, 608)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.chkTodPos)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.fraReg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblImp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaPrgImp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Programación de impresoras de comandas"
        Me.cmsPos.ResumeLayout(False)
        CType(Me.nudHor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdJue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraReg.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConImp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsPos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTerminalesPOSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdImp As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DecImp As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnStd As System.Windows.Forms.Button
    Friend WithEvents fraReg As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDiaSem As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmsConImp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarImpresorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents cmbImp1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbImp2 As System.Windows.Forms.ComboBox
    Friend WithEvents nudHor As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Url As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Alt As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdMar As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdLun As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraLun As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Lun As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Lun As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraMar As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Mar As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Mar As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdDom As System.Windows.Forms.DataGrid
    Friend WithEvents grdSab As System.Windows.Forms.DataGrid
    Friend WithEvents grdVie As System.Windows.Forms.DataGrid
    Friend WithEvents grdJue As System.Windows.Forms.DataGrid
    Friend WithEvents grdMie As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraMie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Mie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Mie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle5 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraJue As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Jue As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Jue As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle6 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraVie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Vie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Vie As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle8 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle7 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraSab As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Sab As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Sab As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraDom As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp1Dom As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp2Dom As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbPos As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkTodPos As System.Windows.Forms.CheckBox
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
End Class
