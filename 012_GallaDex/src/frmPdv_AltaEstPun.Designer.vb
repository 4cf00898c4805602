<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_AltaEstPun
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_AltaEstPun))
        Me.cmsPos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTerminalesPOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnStd = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.nudHor = New System.Windows.Forms.NumericUpDown
        Me.nudMin = New System.Windows.Forms.NumericUpDown
        Me.grdDom = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle8 = New System.Windows.Forms.DataGridTableStyle
        Me.grdSab = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle7 = New System.Windows.Forms.DataGridTableStyle
        Me.grdVie = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle6 = New System.Windows.Forms.DataGridTableStyle
        Me.grdJue = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle5 = New System.Windows.Forms.DataGridTableStyle
        Me.grdMie = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle
        Me.grdMar = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.grdLun = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.nudHor2 = New System.Windows.Forms.NumericUpDown
        Me.nudMin2 = New System.Windows.Forms.NumericUpDown
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraReg = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbDiaSem = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmsConImp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarImpresorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbPos = New System.Windows.Forms.ComboBox
        Me.chkTodPos = New System.Windows.Forms.CheckBox
        Me.pbar1 = New System.Windows.Forms.ProgressBar
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.HoraDom1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraDom2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraSab1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraSab2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraVie1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraVie2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraJue1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraJue2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraMie1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraMie2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraMar1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraMar2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraLun1 = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.HoraLun2 = New GallaDex.DataGridTextBoxColumnNoActiveCell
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
        CType(Me.nudHor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraReg.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConImp.SuspendLayout()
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
        Me.btnReg.Location = New System.Drawing.Point(311, 124)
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
        Me.grdDom.CaptionText = "      Domingo"
        Me.grdDom.DataMember = ""
        Me.grdDom.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDom.Location = New System.Drawing.Point(610, 10)
        Me.grdDom.Name = "grdDom"
        Me.grdDom.ReadOnly = True
        Me.grdDom.Size = New System.Drawing.Size(101, 219)
        Me.grdDom.TabIndex = 6
        Me.grdDom.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle8})
        Me.ToolTip1.SetToolTip(Me.grdDom, "Doble clic para borrar")
        '
        'DataGridTableStyle8
        '
        Me.DataGridTableStyle8.AllowSorting = False
        Me.DataGridTableStyle8.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle8.ColumnHeadersVisible = False
        Me.DataGridTableStyle8.DataGrid = Me.grdDom
        Me.DataGridTableStyle8.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraDom1, Me.HoraDom2})
        Me.DataGridTableStyle8.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle8.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.DataGridTableStyle8.MappingName = "tabDom"
        Me.DataGridTableStyle8.ReadOnly = True
        Me.DataGridTableStyle8.RowHeadersVisible = False
        '
        'grdSab
        '
        Me.grdSab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSab.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdSab.CaptionForeColor = System.Drawing.Color.White
        Me.grdSab.CaptionText = "       Sábado"
        Me.grdSab.DataMember = ""
        Me.grdSab.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSab.Location = New System.Drawing.Point(509, 10)
        Me.grdSab.Name = "grdSab"
        Me.grdSab.ReadOnly = True
        Me.grdSab.Size = New System.Drawing.Size(101, 219)
        Me.grdSab.TabIndex = 5
        Me.grdSab.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle7})
        Me.ToolTip1.SetToolTip(Me.grdSab, "Doble clic para borrar")
        '
        'DataGridTableStyle7
        '
        Me.DataGridTableStyle7.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle7.ColumnHeadersVisible = False
        Me.DataGridTableStyle7.DataGrid = Me.grdSab
        Me.DataGridTableStyle7.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraSab1, Me.HoraSab2})
        Me.DataGridTableStyle7.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle7.MappingName = "tabSab"
        Me.DataGridTableStyle7.ReadOnly = True
        Me.DataGridTableStyle7.RowHeadersVisible = False
        '
        'grdVie
        '
        Me.grdVie.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdVie.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdVie.CaptionForeColor = System.Drawing.Color.White
        Me.grdVie.CaptionText = "        Viernes"
        Me.grdVie.DataMember = ""
        Me.grdVie.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVie.Location = New System.Drawing.Point(408, 10)
        Me.grdVie.Name = "grdVie"
        Me.grdVie.ReadOnly = True
        Me.grdVie.Size = New System.Drawing.Size(101, 219)
        Me.grdVie.TabIndex = 4
        Me.grdVie.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle6})
        Me.ToolTip1.SetToolTip(Me.grdVie, "Doble clic para borrar")
        '
        'DataGridTableStyle6
        '
        Me.DataGridTableStyle6.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle6.ColumnHeadersVisible = False
        Me.DataGridTableStyle6.DataGrid = Me.grdVie
        Me.DataGridTableStyle6.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraVie1, Me.HoraVie2})
        Me.DataGridTableStyle6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle6.MappingName = "tabVie"
        Me.DataGridTableStyle6.ReadOnly = True
        Me.DataGridTableStyle6.RowHeadersVisible = False
        '
        'grdJue
        '
        Me.grdJue.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdJue.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdJue.CaptionForeColor = System.Drawing.Color.White
        Me.grdJue.CaptionText = "       Jueves"
        Me.grdJue.DataMember = ""
        Me.grdJue.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdJue.Location = New System.Drawing.Point(307, 10)
        Me.grdJue.Name = "grdJue"
        Me.grdJue.ReadOnly = True
        Me.grdJue.Size = New System.Drawing.Size(101, 219)
        Me.grdJue.TabIndex = 3
        Me.grdJue.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        Me.ToolTip1.SetToolTip(Me.grdJue, "Doble clic para borrar")
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle5.ColumnHeadersVisible = False
        Me.DataGridTableStyle5.DataGrid = Me.grdJue
        Me.DataGridTableStyle5.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraJue1, Me.HoraJue2})
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle5.MappingName = "tabJue"
        Me.DataGridTableStyle5.ReadOnly = True
        Me.DataGridTableStyle5.RowHeadersVisible = False
        '
        'grdMie
        '
        Me.grdMie.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMie.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdMie.CaptionForeColor = System.Drawing.Color.White
        Me.grdMie.CaptionText = "      Miércoles"
        Me.grdMie.DataMember = ""
        Me.grdMie.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMie.Location = New System.Drawing.Point(206, 10)
        Me.grdMie.Name = "grdMie"
        Me.grdMie.ReadOnly = True
        Me.grdMie.Size = New System.Drawing.Size(101, 219)
        Me.grdMie.TabIndex = 2
        Me.grdMie.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        Me.ToolTip1.SetToolTip(Me.grdMie, "Doble clic para borrar")
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.AllowSorting = False
        Me.DataGridTableStyle4.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle4.ColumnHeadersVisible = False
        Me.DataGridTableStyle4.DataGrid = Me.grdMie
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraMie1, Me.HoraMie2})
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "tabMie"
        Me.DataGridTableStyle4.ReadOnly = True
        Me.DataGridTableStyle4.RowHeadersVisible = False
        '
        'grdMar
        '
        Me.grdMar.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMar.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdMar.CaptionForeColor = System.Drawing.Color.White
        Me.grdMar.CaptionText = "        Martes"
        Me.grdMar.DataMember = ""
        Me.grdMar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMar.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMar.Location = New System.Drawing.Point(105, 10)
        Me.grdMar.Name = "grdMar"
        Me.grdMar.ReadOnly = True
        Me.grdMar.Size = New System.Drawing.Size(101, 219)
        Me.grdMar.TabIndex = 1
        Me.grdMar.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.ToolTip1.SetToolTip(Me.grdMar, "Doble clic para borrar")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AllowSorting = False
        Me.DataGridTableStyle3.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.ColumnHeadersVisible = False
        Me.DataGridTableStyle3.DataGrid = Me.grdMar
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraMar1, Me.HoraMar2})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tabMar"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'grdLun
        '
        Me.grdLun.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdLun.CaptionBackColor = System.Drawing.Color.DodgerBlue
        Me.grdLun.CaptionForeColor = System.Drawing.Color.White
        Me.grdLun.CaptionText = "        Lunes"
        Me.grdLun.DataMember = ""
        Me.grdLun.ForeColor = System.Drawing.Color.White
        Me.grdLun.HeaderForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.grdLun.Location = New System.Drawing.Point(4, 10)
        Me.grdLun.Name = "grdLun"
        Me.grdLun.ReadOnly = True
        Me.grdLun.Size = New System.Drawing.Size(101, 219)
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
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.HoraLun1, Me.HoraLun2})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabLun"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'nudHor2
        '
        Me.nudHor2.Location = New System.Drawing.Point(201, 39)
        Me.nudHor2.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudHor2.Name = "nudHor2"
        Me.nudHor2.Size = New System.Drawing.Size(43, 20)
        Me.nudHor2.TabIndex = 129
        Me.nudHor2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudHor2, "Hora")
        '
        'nudMin2
        '
        Me.nudMin2.Location = New System.Drawing.Point(244, 39)
        Me.nudMin2.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMin2.Name = "nudMin2"
        Me.nudMin2.Size = New System.Drawing.Size(43, 20)
        Me.nudMin2.TabIndex = 130
        Me.nudMin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudMin2, "Minuto")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraReg
        '
        Me.fraReg.BackColor = System.Drawing.Color.LightYellow
        Me.fraReg.Controls.Add(Me.Label5)
        Me.fraReg.Controls.Add(Me.Label4)
        Me.fraReg.Controls.Add(Me.nudMin2)
        Me.fraReg.Controls.Add(Me.nudHor2)
        Me.fraReg.Controls.Add(Me.Label3)
        Me.fraReg.Controls.Add(Me.Label1)
        Me.fraReg.Controls.Add(Me.nudMin)
        Me.fraReg.Controls.Add(Me.nudHor)
        Me.fraReg.Controls.Add(Me.btnStd)
        Me.fraReg.Controls.Add(Me.Label7)
        Me.fraReg.Controls.Add(Me.cmbDiaSem)
        Me.fraReg.Controls.Add(Me.Label11)
        Me.fraReg.Controls.Add(Me.Label10)
        Me.fraReg.Location = New System.Drawing.Point(10, 96)
        Me.fraReg.Name = "fraReg"
        Me.fraReg.Size = New System.Drawing.Size(295, 65)
        Me.fraReg.TabIndex = 118
        Me.fraReg.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(201, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 132
        Me.Label5.Text = "--------- Final --------"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 131
        Me.Label4.Text = "-------- Inicial --------"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(244, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 16)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Min"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(201, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 16)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "Hora"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.GroupBox4.Location = New System.Drawing.Point(10, 246)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(719, 235)
        Me.GroupBox4.TabIndex = 119
        Me.GroupBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(523, 47)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(198, 114)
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
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(112, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(548, 23)
        Me.Label2.TabIndex = 123
        Me.Label2.Text = "HORARIO  PARA  NO  APLICAR  PUNTOS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(208, 230)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(304, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "En el pirmer rango de horas que coincida, no se aplican puntos"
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
        Me.pbar1.Location = New System.Drawing.Point(0, 508)
        Me.pbar1.Name = "pbar1"
        Me.pbar1.Size = New System.Drawing.Size(737, 14)
        Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbar1.TabIndex = 141
        Me.pbar1.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(10, 488)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 142
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(737, 44)
        Me.ToolStrip1.TabIndex = 143
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo almacén"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'HoraDom1
        '
        Me.HoraDom1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraDom1.Format = ""
        Me.HoraDom1.FormatInfo = Nothing
        Me.HoraDom1.HeaderText = "Inicial"
        Me.HoraDom1.MappingName = "aHor1"
        Me.HoraDom1.NullText = ""
        Me.HoraDom1.ReadOnly = True
        Me.HoraDom1.Width = 55
        '
        'HoraDom2
        '
        Me.HoraDom2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraDom2.Format = ""
        Me.HoraDom2.FormatInfo = Nothing
        Me.HoraDom2.HeaderText = "Final"
        Me.HoraDom2.MappingName = "aHor2"
        Me.HoraDom2.NullText = ""
        Me.HoraDom2.ReadOnly = True
        Me.HoraDom2.Width = 55
        '
        'HoraSab1
        '
        Me.HoraSab1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraSab1.Format = ""
        Me.HoraSab1.FormatInfo = Nothing
        Me.HoraSab1.HeaderText = "Inicial"
        Me.HoraSab1.MappingName = "aHor1"
        Me.HoraSab1.NullText = ""
        Me.HoraSab1.ReadOnly = True
        Me.HoraSab1.Width = 55
        '
        'HoraSab2
        '
        Me.HoraSab2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraSab2.Format = ""
        Me.HoraSab2.FormatInfo = Nothing
        Me.HoraSab2.HeaderText = "Final"
        Me.HoraSab2.MappingName = "aHor2"
        Me.HoraSab2.NullText = ""
        Me.HoraSab2.ReadOnly = True
        Me.HoraSab2.Width = 55
        '
        'HoraVie1
        '
        Me.HoraVie1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraVie1.Format = ""
        Me.HoraVie1.FormatInfo = Nothing
        Me.HoraVie1.HeaderText = "Inicial"
        Me.HoraVie1.MappingName = "aHor1"
        Me.HoraVie1.NullText = ""
        Me.HoraVie1.ReadOnly = True
        Me.HoraVie1.Width = 55
        '
        'HoraVie2
        '
        Me.HoraVie2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraVie2.Format = ""
        Me.HoraVie2.FormatInfo = Nothing
        Me.HoraVie2.HeaderText = "Final"
        Me.HoraVie2.MappingName = "aHor2"
        Me.HoraVie2.NullText = ""
        Me.HoraVie2.ReadOnly = True
        Me.HoraVie2.Width = 55
        '
        'HoraJue1
        '
        Me.HoraJue1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraJue1.Format = ""
        Me.HoraJue1.FormatInfo = Nothing
        Me.HoraJue1.HeaderText = "Inicial"
        Me.HoraJue1.MappingName = "aHor1"
        Me.HoraJue1.NullText = ""
        Me.HoraJue1.ReadOnly = True
        Me.HoraJue1.Width = 55
        '
        'HoraJue2
        '
        Me.HoraJue2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraJue2.Format = ""
        Me.HoraJue2.FormatInfo = Nothing
        Me.HoraJue2.HeaderText = "Final"
        Me.HoraJue2.MappingName = "aHor2"
        Me.HoraJue2.NullText = ""
        Me.HoraJue2.ReadOnly = True
        Me.HoraJue2.Width = 55
        '
        'HoraMie1
        '
        Me.HoraMie1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMie1.Format = ""
        Me.HoraMie1.FormatInfo = Nothing
        Me.HoraMie1.HeaderText = "Inicial"
        Me.HoraMie1.MappingName = "aHor1"
        Me.HoraMie1.NullText = ""
        Me.HoraMie1.ReadOnly = True
        Me.HoraMie1.Width = 55
        '
        'HoraMie2
        '
        Me.HoraMie2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMie2.Format = ""
        Me.HoraMie2.FormatInfo = Nothing
        Me.HoraMie2.HeaderText = "Final"
        Me.HoraMie2.MappingName = "aHor2"
        Me.HoraMie2.NullText = ""
        Me.HoraMie2.ReadOnly = True
        Me.HoraMie2.Width = 55
        '
        'HoraMar1
        '
        Me.HoraMar1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMar1.Format = ""
        Me.HoraMar1.FormatInfo = Nothing
        Me.HoraMar1.HeaderText = "Inicial"
        Me.HoraMar1.MappingName = "aHor1"
        Me.HoraMar1.NullText = ""
        Me.HoraMar1.ReadOnly = True
        Me.HoraMar1.Width = 55
        '
        'HoraMar2
        '
        Me.HoraMar2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraMar2.Format = ""
        Me.HoraMar2.FormatInfo = Nothing
        Me.HoraMar2.HeaderText = "Final"
        Me.HoraMar2.MappingName = "aHor2"
        Me.HoraMar2.NullText = ""
        Me.HoraMar2.ReadOnly = True
        Me.HoraMar2.Width = 55
        '
        'HoraLun1
        '
        Me.HoraLun1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraLun1.Format = ""
        Me.HoraLun1.FormatInfo = Nothing
        Me.HoraLun1.HeaderText = "Inicial"
        Me.HoraLun1.MappingName = "aHor1"
        Me.HoraLun1.NullText = ""
        Me.HoraLun1.ReadOnly = True
        Me.HoraLun1.Width = 55
        '
        'HoraLun2
        '
        Me.HoraLun2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.HoraLun2.Format = ""
        Me.HoraLun2.FormatInfo = Nothing
        Me.HoraLun2.HeaderText = "Final"
        Me.HoraLun2.MappingName = "aHor2"
        Me.HoraLun2.NullText = ""
        Me.HoraLun2.ReadOnly = True
        Me.HoraLun2.Width = 55
        '
        'frmPdv_AltaEstPun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(737, 522)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkTodPos)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.fraReg)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_AltaEstPun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Norvale  -  Horario para no aplicar puntos"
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
        CType(Me.nudHor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraReg.ResumeLayout(False)
        Me.fraReg.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConImp.ResumeLayout(False)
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
    Friend WithEvents btnStd As System.Windows.Forms.Button
    Friend WithEvents fraReg As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDiaSem As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmsConImp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarImpresorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudHor As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents grdMar As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdLun As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraLun1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraLun2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraMar1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraMar2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdDom As System.Windows.Forms.DataGrid
    Friend WithEvents grdSab As System.Windows.Forms.DataGrid
    Friend WithEvents grdVie As System.Windows.Forms.DataGrid
    Friend WithEvents grdJue As System.Windows.Forms.DataGrid
    Friend WithEvents grdMie As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraMie1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraMie2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle5 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraJue1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraJue2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle6 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraVie1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraVie2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle8 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle7 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents HoraSab1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraSab2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraDom1 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HoraDom2 As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbPos As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkTodPos As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudMin2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHor2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
