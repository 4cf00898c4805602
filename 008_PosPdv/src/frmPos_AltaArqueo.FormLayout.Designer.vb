Partial Public Class frmPos_AltaArqueo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle431 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle421 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_AltaArqueo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdDoc = New System.Windows.Forms.DataGridView
        Me.CanDoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesDoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValDoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DecDoc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdDls = New System.Windows.Forms.DataGridView
        Me.DesDls = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CanDls = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValDls = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DecDls = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdPes = New System.Windows.Forms.DataGridView
        Me.DesPes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CanPes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValPes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DecPes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdEse = New System.Windows.Forms.DataGridView
        Me.CanEse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesEse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValEse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DecEse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblCaj = New System.Windows.Forms.Label
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.fraTec = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnPunto = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.fraDoc = New System.Windows.Forms.GroupBox
        Me.lblCan3 = New System.Windows.Forms.Label
        Me.lblDec3 = New System.Windows.Forms.Label
        Me.lblSum3 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblDif3 = New System.Windows.Forms.Label
        Me.lblCob3 = New System.Windows.Forms.Label
        Me.lblDes3 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.btnSalir = New System.Windows.Forms.Button
        Me.fraDls = New System.Windows.Forms.GroupBox
        Me.lblCan2 = New System.Windows.Forms.Label
        Me.lblDec2 = New System.Windows.Forms.Label
        Me.lblTc = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblSum2 = New System.Windows.Forms.Label
        Me.lblCob2 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblVal2 = New System.Windows.Forms.Label
        Me.fraPes = New System.Windows.Forms.GroupBox
        Me.lblCan1 = New System.Windows.Forms.Label
        Me.lblDec1 = New System.Windows.Forms.Label
        Me.lblSum1 = New System.Windows.Forms.Label
        Me.lblCob1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblVal1 = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.fraEse = New System.Windows.Forms.GroupBox
        Me.lblCan4 = New System.Windows.Forms.Label
        Me.lblDec4 = New System.Windows.Forms.Label
        Me.lblSum4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDif4 = New System.Windows.Forms.Label
        Me.lblCob4 = New System.Windows.Forms.Label
        Me.lblDes4 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDif = New System.Windows.Forms.Label
        Me.lblCob = New System.Windows.Forms.Label
        Me.lblDec = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblDifEfe = New System.Windows.Forms.Label
        Me.lblCobEfe = New System.Windows.Forms.Label
        Me.lblDecEfe = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblActMsg = New System.Windows.Forms.Label
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTec.SuspendLayout()
        Me.fraDoc.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDls.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPes.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraEse.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdDoc
        '
        Me.grdDoc.AllowUserToOrderColumns = True
        Me.grdDoc.BackgroundColor = System.Drawing.Color.White
        Me.grdDoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdDoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CanDoc, Me.DesDoc, Me.ValDoc, Me.DecDoc, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20})
        Me.grdDoc.Location = New System.Drawing.Point(6, 61)
        Me.grdDoc.Name = "grdDoc"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDoc.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdDoc.Size = New System.Drawing.Size(296, 227)
        Me.grdDoc.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.grdDoc, "Clic en registro para seleccionar")
        '
        'CanDoc
        '
        Me.CanDoc.DataPropertyName = "aCan"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CanDoc.DefaultCellStyle = DataGridViewCellStyle11
        Me.CanDoc.HeaderText = "Cant"
        Me.CanDoc.Name = "CanDoc"
        Me.CanDoc.ReadOnly = True
        Me.CanDoc.Width = 50
        '
        'DesDoc
        '
        Me.DesDoc.DataPropertyName = "aDes"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesDoc.DefaultCellStyle = DataGridViewCellStyle12
        Me.DesDoc.HeaderText = "  Descripción"
        Me.DesDoc.Name = "DesDoc"
        Me.DesDoc.ReadOnly = True
        Me.DesDoc.Width = 145
        '
        'ValDoc
        '
        Me.ValDoc.DataPropertyName = "aVal"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValDoc.DefaultCellStyle = DataGridViewCellStyle13
        Me.ValDoc.HeaderText = "  Valor"
        Me.ValDoc.Name = "ValDoc"
        Me.ValDoc.ReadOnly = True
        Me.ValDoc.Visible = False
        Me.ValDoc.Width = 70
        '
        'DecDoc
        '
        Me.DecDoc.DataPropertyName = "aImp"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecDoc.DefaultCellStyle = DataGridViewCellStyle14
        Me.DecDoc.HeaderText = " Declarado"
        Me.DecDoc.Name = "DecDoc"
        Me.DecDoc.ReadOnly = True
        Me.DecDoc.Width = 98
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "aCob"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "aDif"
        Me.DataGridViewTextBoxColumn16.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "aCve"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "aCaj"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "aPlu"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Column7"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "aTip"
        Me.DataGridViewTextBoxColumn20.HeaderText = "Column8"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'grdDls
        '
        Me.grdDls.AllowUserToOrderColumns = True
        Me.grdDls.BackgroundColor = System.Drawing.Color.White
        Me.grdDls.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDls.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdDls.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDls.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DesDls, Me.CanDls, Me.ValDls, Me.DecDls, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.grdDls.Location = New System.Drawing.Point(6, 61)
        Me.grdDls.Name = "grdDls"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDls.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDls.Size = New System.Drawing.Size(221, 314)
        Me.grdDls.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.grdDls, "Clic en registro para seleccionar")
        '
        'DesDls
        '
        Me.DesDls.DataPropertyName = "aDes"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesDls.DefaultCellStyle = DataGridViewCellStyle4
        Me.DesDls.HeaderText = "Descripción"
        Me.DesDls.Name = "DesDls"
        Me.DesDls.ReadOnly = True
        Me.DesDls.Visible = False
        Me.DesDls.Width = 110
        '
        'CanDls
        '
        Me.CanDls.DataPropertyName = "aCan"
        DataGridViewCellStyle431.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle431.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CanDls.DefaultCellStyle = DataGridViewCellStyle431
        Me.CanDls.HeaderText = "Cant"
        Me.CanDls.Name = "CanDls"
        Me.CanDls.ReadOnly = True
        Me.CanDls.Width = 50
        '
        'ValDls
        '
        Me.ValDls.DataPropertyName = "aVal"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValDls.DefaultCellStyle = DataGridViewCellStyle42
        Me.ValDls.HeaderText = "  Valor"
        Me.ValDls.Name = "ValDls"
        Me.ValDls.ReadOnly = True
        Me.ValDls.Width = 70
        '
        'DecDls
        '
        Me.DecDls.DataPropertyName = "aImp"
        DataGridViewCellStyle421.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle421.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecDls.DefaultCellStyle = DataGridViewCellStyle421
        Me.DecDls.HeaderText = " Declarado"
        Me.DecDls.Name = "DecDls"
        Me.DecDls.ReadOnly = True
        Me.DecDls.Width = 98
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "aCob"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "aDif"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "aCve"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "aCaj"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "aPlu"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column7"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "aTip"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Column8"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'grdPes
        '
        Me.grdPes.AllowUserToOrderColumns = True
        Me.grdPes.BackgroundColor = System.Drawing.Color.White
        Me.grdPes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdPes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DesPes, Me.CanPes, Me.ValPes, Me.DecPes, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.grdPes.Location = New System.Drawing.Point(6, 61)
        Me.grdPes.Name = "grdPes"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPes.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdPes.Size = New System.Drawing.Size(221, 358)
        Me.grdPes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.grdPes, "Clic en registro para seleccionar")
        '
        'DesPes
        '
        Me.DesPes.DataPropertyName = "aDes"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesPes.DefaultCellStyle = DataGridViewCellStyle7
        Me.DesPes.HeaderText = "Descripción"
        Me.DesPes.Name = "DesPes"
        Me.DesPes.ReadOnly = True
        Me.DesPes.Visible = False
        Me.DesPes.Width = 110
        '
        'CanPes
        '
        Me.CanPes.DataPropertyName = "aCan"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CanPes.DefaultCellStyle = DataGridViewCellStyle8
        Me.CanPes.HeaderText = "Cant"
        Me.CanPes.Name = "CanPes"
        Me.CanPes.ReadOnly = True
        Me.CanPes.Width = 50
        '
        'ValPes
        '
        Me.ValPes.DataPropertyName = "aVal"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValPes.DefaultCellStyle = DataGridViewCellStyle9
        Me.ValPes.HeaderText = "  Valor"
        Me.ValPes.Name = "ValPes"
        Me.ValPes.ReadOnly = True
        Me.ValPes.Width = 70
        '
        'DecPes
        '
        Me.DecPes.DataPropertyName = "aImp"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecPes.DefaultCellStyle = DataGridViewCellStyle15
        Me.DecPes.HeaderText = " Declarado"
        Me.DecPes.Name = "DecPes"
        Me.DecPes.ReadOnly = True
        Me.DecPes.Width = 98
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "aCob"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.Visible = False
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "aDif"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "aCve"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.Visible = False
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "aCaj"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "aPlu"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.Visible = False
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "aTip"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column8.Visible = False
        '
        'grdEse
        '
        Me.grdEse.AllowUserToOrderColumns = True
        Me.grdEse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grdEse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CanEse, Me.DesEse, Me.ValEse, Me.DecEse, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22})
        Me.grdEse.Location = New System.Drawing.Point(6, 61)
        Me.grdEse.Name = "grdEse"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEse.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdEse.Size = New System.Drawing.Size(296, 94)
        Me.grdEse.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.grdEse, "Clic en registro para seleccionar")
        '
        'CanEse
        '
        Me.CanEse.DataPropertyName = "aCan"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CanEse.DefaultCellStyle = DataGridViewCellStyle22
        Me.CanEse.HeaderText = "Cant"
        Me.CanEse.Name = "CanEse"
        Me.CanEse.ReadOnly = True
        Me.CanEse.Width = 50
        '
        'DesEse
        '
        Me.DesEse.DataPropertyName = "aDes"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesEse.DefaultCellStyle = DataGridViewCellStyle31
        Me.DesEse.HeaderText = "  Descripción"
        Me.DesEse.Name = "DesEse"
        Me.DesEse.ReadOnly = True
        Me.DesEse.Width = 145
        '
        'ValEse
        '
        Me.ValEse.DataPropertyName = "aVal"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValEse.DefaultCellStyle = DataGridViewCellStyle32
        Me.ValEse.HeaderText = "  Valor"
        Me.ValEse.Name = "ValEse"
        Me.ValEse.ReadOnly = True
        Me.ValEse.Visible = False
        Me.ValEse.Width = 70
        '
        'DecEse
        '
        Me.DecEse.DataPropertyName = "aImp"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecEse.DefaultCellStyle = DataGridViewCellStyle33
        Me.DecEse.HeaderText = " Declarado"
        Me.DecEse.Name = "DecEse"
        Me.DecEse.ReadOnly = True
        Me.DecEse.Width = 98
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "aCob"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "aDif"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "aCve"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "aCaj"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "aPlu"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Column7"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "aTip"
        Me.DataGridViewTextBoxColumn22.HeaderText = "Column8"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Visible = False
        '
        'lblCaj
        '
        Me.lblCaj.AutoSize = True
        Me.lblCaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaj.Location = New System.Drawing.Point(153, 723)
        Me.lblCaj.Name = "lblCaj"
        Me.lblCaj.Size = New System.Drawing.Size(319, 24)
        Me.lblCaj.TabIndex = 113
        Me.lblCaj.Text = "1001  CARLOS MENDEZ RUIZ"
        '
        'btnImprimir
        '
        Me.btnImprimir.BackgroundImage = CType(resources.GetObject("btnImprimir.BackgroundImage"), System.Drawing.Image)
        Me.btnImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImprimir.FlatAppearance.BorderSize = 0
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.ForeColor = System.Drawing.Color.White
        Me.btnImprimir.Location = New System.Drawing.Point(762, 685)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(120, 65)
        Me.btnImprimir.TabIndex = 112
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'fraTec
        '
        Me.fraTec.BackColor = System.Drawing.Color.LightSteelBlue
        Me.fraTec.Controls.Add(Me.Label2)
        Me.fraTec.Controls.Add(Me.btnEnter)
        Me.fraTec.Controls.Add(Me.btnBack)
        Me.fraTec.Controls.Add(Me.btnPunto)
        Me.fraTec.Controls.Add(Me.btn0)
        Me.fraTec.Controls.Add(Me.btn9)
        Me.fraTec.Controls.Add(Me.txtCve)
        Me.fraTec.Controls.Add(Me.btn8)
        Me.fraTec.Controls.Add(Me.btn7)
        Me.fraTec.Controls.Add(Me.btn6)
        Me.fraTec.Controls.Add(Me.btn5)
        Me.fraTec.Controls.Add(Me.btn4)
        Me.fraTec.Controls.Add(Me.btn3)
        Me.fraTec.Controls.Add(Me.btn2)
        Me.fraTec.Controls.Add(Me.btn1)
        Me.fraTec.Location = New System.Drawing.Point(791, 68)
        Me.fraTec.Name = "fraTec"
        Me.fraTec.Size = New System.Drawing.Size(224, 307)
        Me.fraTec.TabIndex = 2
        Me.fraTec.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 18)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Ingresar  CANTIDAD"
        '
        'btnEnter
        '
        Me.btnEnter.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnter.FlatAppearance.BorderSize = 0
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.ForeColor = System.Drawing.Color.White
        Me.btnEnter.Location = New System.Drawing.Point(150, 252)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(70, 50)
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
        Me.btnBack.Location = New System.Drawing.Point(145, 51)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 35)
        Me.btnBack.TabIndex = 10
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnPunto
        '
        Me.btnPunto.BackColor = System.Drawing.SystemColors.Control
        Me.btnPunto.BackgroundImage = CType(resources.GetObject("btnPunto.BackgroundImage"), System.Drawing.Image)
        Me.btnPunto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPunto.FlatAppearance.BorderSize = 0
        Me.btnPunto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPunto.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPunto.Location = New System.Drawing.Point(77, 252)
        Me.btnPunto.Name = "btnPunto"
        Me.btnPunto.Size = New System.Drawing.Size(70, 50)
        Me.btnPunto.TabIndex = 11
        Me.btnPunto.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.SystemColors.Control
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn0.FlatAppearance.BorderSize = 0
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(4, 252)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(70, 50)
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
        Me.btn9.Location = New System.Drawing.Point(150, 93)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(70, 50)
        Me.btn9.TabIndex = 9
        Me.btn9.UseVisualStyleBackColor = False
        '
        'txtCve
        '
        Me.txtCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCve.Location = New System.Drawing.Point(4, 52)
        Me.txtCve.MaxLength = 9
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(140, 35)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "9999999.99"
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.SystemColors.Control
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn8.FlatAppearance.BorderSize = 0
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(77, 93)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(70, 50)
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
        Me.btn7.Location = New System.Drawing.Point(4, 93)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(70, 50)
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
        Me.btn6.Location = New System.Drawing.Point(150, 146)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(70, 50)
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
        Me.btn5.Location = New System.Drawing.Point(77, 146)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(70, 50)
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
        Me.btn4.Location = New System.Drawing.Point(4, 146)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(70, 50)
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
        Me.btn3.Location = New System.Drawing.Point(150, 199)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(70, 50)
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
        Me.btn2.Location = New System.Drawing.Point(77, 199)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(70, 50)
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
        Me.btn1.Location = New System.Drawing.Point(4, 199)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(70, 50)
        Me.btn1.TabIndex = 1
        Me.btn1.UseVisualStyleBackColor = False
        '
        'fraDoc
        '
        Me.fraDoc.BackColor = System.Drawing.Color.Chocolate
        Me.fraDoc.Controls.Add(Me.lblCan3)
        Me.fraDoc.Controls.Add(Me.lblDec3)
        Me.fraDoc.Controls.Add(Me.lblSum3)
        Me.fraDoc.Controls.Add(Me.Label14)
        Me.fraDoc.Controls.Add(Me.lblDif3)
        Me.fraDoc.Controls.Add(Me.lblCob3)
        Me.fraDoc.Controls.Add(Me.lblDes3)
        Me.fraDoc.Controls.Add(Me.PictureBox4)
        Me.fraDoc.Controls.Add(Me.grdDoc)
        Me.fraDoc.Location = New System.Drawing.Point(473, 68)
        Me.fraDoc.Name = "fraDoc"
        Me.fraDoc.Size = New System.Drawing.Size(313, 347)
        Me.fraDoc.TabIndex = 2
        Me.fraDoc.TabStop = False
        '
        'lblCan3
        '
        Me.lblCan3.BackColor = System.Drawing.SystemColors.Control
        Me.lblCan3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCan3.Location = New System.Drawing.Point(6, 32)
        Me.lblCan3.Name = "lblCan3"
        Me.lblCan3.Size = New System.Drawing.Size(48, 25)
        Me.lblCan3.TabIndex = 127
        Me.lblCan3.Text = "100"
        Me.lblCan3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDec3
        '
        Me.lblDec3.BackColor = System.Drawing.SystemColors.Control
        Me.lblDec3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec3.Location = New System.Drawing.Point(198, 32)
        Me.lblDec3.Name = "lblDec3"
        Me.lblDec3.Size = New System.Drawing.Size(104, 25)
        Me.lblDec3.TabIndex = 126
        Me.lblDec3.Text = "100000.00"
        Me.lblDec3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSum3
        '
        Me.lblSum3.BackColor = System.Drawing.SystemColors.Control
        Me.lblSum3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum3.Location = New System.Drawing.Point(200, 291)
        Me.lblSum3.Name = "lblSum3"
        Me.lblSum3.Size = New System.Drawing.Size(102, 26)
        Me.lblSum3.TabIndex = 122
        Me.lblSum3.Text = "1000000.00"
        Me.lblSum3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(104, 320)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 18)
        Me.Label14.TabIndex = 121
        Me.Label14.Text = "Diferencia"
        '
        'lblDif3
        '
        Me.lblDif3.BackColor = System.Drawing.SystemColors.Control
        Me.lblDif3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDif3.Location = New System.Drawing.Point(200, 317)
        Me.lblDif3.Name = "lblDif3"
        Me.lblDif3.Size = New System.Drawing.Size(102, 26)
        Me.lblDif3.TabIndex = 119
        Me.lblDif3.Text = "1000000.00"
        Me.lblDif3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCob3
        '
        Me.lblCob3.BackColor = System.Drawing.Color.Chocolate
        Me.lblCob3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCob3.ForeColor = System.Drawing.Color.White
        Me.lblCob3.Location = New System.Drawing.Point(98, 291)
        Me.lblCob3.Name = "lblCob3"
        Me.lblCob3.Size = New System.Drawing.Size(102, 26)
        Me.lblCob3.TabIndex = 118
        Me.lblCob3.Text = "1000000.00"
        Me.lblCob3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDes3
        '
        Me.lblDes3.BackColor = System.Drawing.SystemColors.Control
        Me.lblDes3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes3.Location = New System.Drawing.Point(54, 32)
        Me.lblDes3.Name = "lblDes3"
        Me.lblDes3.Size = New System.Drawing.Size(144, 25)
        Me.lblDes3.TabIndex = 115
        Me.lblDes3.Text = "CHEQUES"
        Me.lblDes3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(91, 9)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(123, 19)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 113
        Me.PictureBox4.TabStop = False
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(890, 685)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 111
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'fraDls
        '
        Me.fraDls.BackColor = System.Drawing.Color.LightGreen
        Me.fraDls.Controls.Add(Me.lblCan2)
        Me.fraDls.Controls.Add(Me.lblDec2)
        Me.fraDls.Controls.Add(Me.lblTc)
        Me.fraDls.Controls.Add(Me.Label6)
        Me.fraDls.Controls.Add(Me.lblSum2)
        Me.fraDls.Controls.Add(Me.lblCob2)
        Me.fraDls.Controls.Add(Me.PictureBox3)
        Me.fraDls.Controls.Add(Me.lblVal2)
        Me.fraDls.Controls.Add(Me.grdDls)
        Me.fraDls.Location = New System.Drawing.Point(237, 68)
        Me.fraDls.Name = "fraDls"
        Me.fraDls.Size = New System.Drawing.Size(235, 460)
        Me.fraDls.TabIndex = 1
        Me.fraDls.TabStop = False
        '
        'lblCan2
        '
        Me.lblCan2.BackColor = System.Drawing.SystemColors.Control
        Me.lblCan2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCan2.Location = New System.Drawing.Point(6, 32)
        Me.lblCan2.Name = "lblCan2"
        Me.lblCan2.Size = New System.Drawing.Size(48, 25)
        Me.lblCan2.TabIndex = 126
        Me.lblCan2.Text = "100"
        Me.lblCan2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDec2
        '
        Me.lblDec2.BackColor = System.Drawing.SystemColors.Control
        Me.lblDec2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec2.Location = New System.Drawing.Point(126, 32)
        Me.lblDec2.Name = "lblDec2"
        Me.lblDec2.Size = New System.Drawing.Size(101, 25)
        Me.lblDec2.TabIndex = 125
        Me.lblDec2.Text = "100000.00"
        Me.lblDec2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTc
        '
        Me.lblTc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTc.Location = New System.Drawing.Point(60, 407)
        Me.lblTc.Name = "lblTc"
        Me.lblTc.Size = New System.Drawing.Size(65, 18)
        Me.lblTc.TabIndex = 124
        Me.lblTc.Text = "20.00"
        Me.lblTc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(30, 407)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 18)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "TC"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSum2
        '
        Me.lblSum2.BackColor = System.Drawing.SystemColors.Control
        Me.lblSum2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum2.Location = New System.Drawing.Point(125, 377)
        Me.lblSum2.Name = "lblSum2"
        Me.lblSum2.Size = New System.Drawing.Size(102, 26)
        Me.lblSum2.TabIndex = 122
        Me.lblSum2.Text = "1000000.00"
        Me.lblSum2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCob2
        '
        Me.lblCob2.BackColor = System.Drawing.Color.LightGreen
        Me.lblCob2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCob2.Location = New System.Drawing.Point(23, 377)
        Me.lblCob2.Name = "lblCob2"
        Me.lblCob2.Size = New System.Drawing.Size(102, 26)
        Me.lblCob2.TabIndex = 118
        Me.lblCob2.Text = "1000000.00"
        Me.lblCob2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(53, 9)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(130, 19)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 113
        Me.PictureBox3.TabStop = False
        '
        'lblVal2
        '
        Me.lblVal2.BackColor = System.Drawing.SystemColors.Control
        Me.lblVal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVal2.Location = New System.Drawing.Point(54, 32)
        Me.lblVal2.Name = "lblVal2"
        Me.lblVal2.Size = New System.Drawing.Size(72, 25)
        Me.lblVal2.TabIndex = 0
        Me.lblVal2.Text = "1000.00"
        Me.lblVal2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fraPes
        '
        Me.fraPes.BackColor = System.Drawing.Color.Red
        Me.fraPes.Controls.Add(Me.lblCan1)
        Me.fraPes.Controls.Add(Me.lblDec1)
        Me.fraPes.Controls.Add(Me.lblSum1)
        Me.fraPes.Controls.Add(Me.lblCob1)
        Me.fraPes.Controls.Add(Me.PictureBox2)
        Me.fraPes.Controls.Add(Me.lblVal1)
        Me.fraPes.Controls.Add(Me.grdPes)
        Me.fraPes.Location = New System.Drawing.Point(1, 68)
        Me.fraPes.Name = "fraPes"
        Me.fraPes.Size = New System.Drawing.Size(235, 460)
        Me.fraPes.TabIndex = 0
        Me.fraPes.TabStop = False
        '
        'lblCan1
        '
        Me.lblCan1.BackColor = System.Drawing.SystemColors.Control
        Me.lblCan1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCan1.Location = New System.Drawing.Point(6, 32)
        Me.lblCan1.Name = "lblCan1"
        Me.lblCan1.Size = New System.Drawing.Size(48, 25)
        Me.lblCan1.TabIndex = 124
        Me.lblCan1.Text = "100"
        Me.lblCan1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDec1
        '
        Me.lblDec1.BackColor = System.Drawing.SystemColors.Control
        Me.lblDec1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec1.Location = New System.Drawing.Point(126, 32)
        Me.lblDec1.Name = "lblDec1"
        Me.lblDec1.Size = New System.Drawing.Size(101, 25)
        Me.lblDec1.TabIndex = 123
        Me.lblDec1.Text = "100000.00"
        Me.lblDec1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSum1
        '
        Me.lblSum1.BackColor = System.Drawing.SystemColors.Control
        Me.lblSum1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSum1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum1.Location = New System.Drawing.Point(125, 421)
        Me.lblSum1.Name = "lblSum1"
        Me.lblSum1.Size = New System.Drawing.Size(102, 26)
        Me.lblSum1.TabIndex = 118
        Me.lblSum1.Text = "1000000.00"
        Me.lblSum1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCob1
        '
        Me.lblCob1.BackColor = System.Drawing.Color.Red
        Me.lblCob1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCob1.ForeColor = System.Drawing.Color.White
        Me.lblCob1.Location = New System.Drawing.Point(23, 421)
        Me.lblCob1.Name = "lblCob1"
        Me.lblCob1.Size = New System.Drawing.Size(102, 26)
        Me.lblCob1.TabIndex = 114
        Me.lblCob1.Text = "1000000.00"
        Me.lblCob1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(51, 9)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(138, 19)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 113
        Me.PictureBox2.TabStop = False
        '
        'lblVal1
        '
        Me.lblVal1.BackColor = System.Drawing.SystemColors.Control
        Me.lblVal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVal1.Location = New System.Drawing.Point(54, 32)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(72, 25)
        Me.lblVal1.TabIndex = 0
        Me.lblVal1.Text = "1000.00"
        Me.lblVal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Ivory
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(362, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(222, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 112
        Me.PictureBox1.TabStop = False
        '
        'fraEse
        '
        Me.fraEse.BackColor = System.Drawing.Color.LemonChiffon
        Me.fraEse.Controls.Add(Me.lblCan4)
        Me.fraEse.Controls.Add(Me.lblDec4)
        Me.fraEse.Controls.Add(Me.lblSum4)
        Me.fraEse.Controls.Add(Me.Label3)
        Me.fraEse.Controls.Add(Me.lblDif4)
        Me.fraEse.Controls.Add(Me.lblCob4)
        Me.fraEse.Controls.Add(Me.lblDes4)
        Me.fraEse.Controls.Add(Me.PictureBox5)
        Me.fraEse.Controls.Add(Me.grdEse)
        Me.fraEse.Location = New System.Drawing.Point(473, 422)
        Me.fraEse.Name = "fraEse"
        Me.fraEse.Size = New System.Drawing.Size(313, 219)
        Me.fraEse.TabIndex = 114
        Me.fraEse.TabStop = False
        '
        'lblCan4
        '
        Me.lblCan4.BackColor = System.Drawing.SystemColors.Control
        Me.lblCan4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCan4.Location = New System.Drawing.Point(6, 32)
        Me.lblCan4.Name = "lblCan4"
        Me.lblCan4.Size = New System.Drawing.Size(48, 25)
        Me.lblCan4.TabIndex = 128
        Me.lblCan4.Text = "1000.00"
        Me.lblCan4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDec4
        '
        Me.lblDec4.BackColor = System.Drawing.SystemColors.Control
        Me.lblDec4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec4.Location = New System.Drawing.Point(198, 32)
        Me.lblDec4.Name = "lblDec4"
        Me.lblDec4.Size = New System.Drawing.Size(104, 25)
        Me.lblDec4.TabIndex = 127
        Me.lblDec4.Text = "1000000.00"
        Me.lblDec4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSum4
        '
        Me.lblSum4.BackColor = System.Drawing.SystemColors.Control
        Me.lblSum4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum4.Location = New System.Drawing.Point(200, 157)
        Me.lblSum4.Name = "lblSum4"
        Me.lblSum4.Size = New System.Drawing.Size(102, 26)
        Me.lblSum4.TabIndex = 122
        Me.lblSum4.Text = "1000000.00"
        Me.lblSum4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(104, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "Diferencia"
        '
        'lblDif4
        '
        Me.lblDif4.BackColor = System.Drawing.SystemColors.Control
        Me.lblDif4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDif4.Location = New System.Drawing.Point(200, 183)
        Me.lblDif4.Name = "lblDif4"
        Me.lblDif4.Size = New System.Drawing.Size(102, 26)
        Me.lblDif4.TabIndex = 119
        Me.lblDif4.Text = "1000000.00"
        Me.lblDif4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCob4
        '
        Me.lblCob4.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblCob4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCob4.ForeColor = System.Drawing.Color.Black
        Me.lblCob4.Location = New System.Drawing.Point(98, 157)
        Me.lblCob4.Name = "lblCob4"
        Me.lblCob4.Size = New System.Drawing.Size(102, 26)
        Me.lblCob4.TabIndex = 118
        Me.lblCob4.Text = "1000000.00"
        Me.lblCob4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDes4
        '
        Me.lblDes4.BackColor = System.Drawing.SystemColors.Control
        Me.lblDes4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes4.Location = New System.Drawing.Point(54, 32)
        Me.lblDes4.Name = "lblDes4"
        Me.lblDes4.Size = New System.Drawing.Size(144, 25)
        Me.lblDes4.TabIndex = 115
        Me.lblDes4.Text = "CHEQUES"
        Me.lblDes4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(84, 9)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(137, 19)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 113
        Me.PictureBox5.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 17)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "COBRADO"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(6, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "DECLARADO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(18, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 17)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "DIFERENCIA"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Blue
        Me.GroupBox1.Controls.Add(Me.lblDif)
        Me.GroupBox1.Controls.Add(Me.lblCob)
        Me.GroupBox1.Controls.Add(Me.lblDec)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(792, 409)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(223, 89)
        Me.GroupBox1.TabIndex = 126
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TOTAL  ARQUEO"
        '
        'lblDif
        '
        Me.lblDif.BackColor = System.Drawing.SystemColors.Control
        Me.lblDif.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDif.ForeColor = System.Drawing.Color.Black
        Me.lblDif.Location = New System.Drawing.Point(124, 61)
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Size = New System.Drawing.Size(88, 18)
        Me.lblDif.TabIndex = 128
        Me.lblDif.Text = "9999999.99"
        Me.lblDif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCob
        '
        Me.lblCob.BackColor = System.Drawing.SystemColors.Control
        Me.lblCob.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCob.ForeColor = System.Drawing.Color.Black
        Me.lblCob.Location = New System.Drawing.Point(124, 43)
        Me.lblCob.Name = "lblCob"
        Me.lblCob.Size = New System.Drawing.Size(88, 18)
        Me.lblCob.TabIndex = 127
        Me.lblCob.Text = "9999999.99"
        Me.lblCob.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDec
        '
        Me.lblDec.BackColor = System.Drawing.SystemColors.Control
        Me.lblDec.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec.ForeColor = System.Drawing.Color.Black
        Me.lblDec.Location = New System.Drawing.Point(124, 25)
        Me.lblDec.Name = "lblDec"
        Me.lblDec.Size = New System.Drawing.Size(88, 18)
        Me.lblDec.TabIndex = 126
        Me.lblDec.Text = "9999999.99"
        Me.lblDec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Controls.Add(Me.lblDifEfe)
        Me.GroupBox2.Controls.Add(Me.lblCobEfe)
        Me.GroupBox2.Controls.Add(Me.lblDecEfe)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(127, 538)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 85)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EFECTIVO"
        '
        'lblDifEfe
        '
        Me.lblDifEfe.BackColor = System.Drawing.SystemColors.Control
        Me.lblDifEfe.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifEfe.ForeColor = System.Drawing.Color.Black
        Me.lblDifEfe.Location = New System.Drawing.Point(124, 58)
        Me.lblDifEfe.Name = "lblDifEfe"
        Me.lblDifEfe.Size = New System.Drawing.Size(88, 18)
        Me.lblDifEfe.TabIndex = 128
        Me.lblDifEfe.Text = "9999999.99"
        Me.lblDifEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCobEfe
        '
        Me.lblCobEfe.BackColor = System.Drawing.SystemColors.Control
        Me.lblCobEfe.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCobEfe.ForeColor = System.Drawing.Color.Black
        Me.lblCobEfe.Location = New System.Drawing.Point(124, 40)
        Me.lblCobEfe.Name = "lblCobEfe"
        Me.lblCobEfe.Size = New System.Drawing.Size(88, 18)
        Me.lblCobEfe.TabIndex = 127
        Me.lblCobEfe.Text = "9999999.99"
        Me.lblCobEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDecEfe
        '
        Me.lblDecEfe.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecEfe.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDecEfe.ForeColor = System.Drawing.Color.Black
        Me.lblDecEfe.Location = New System.Drawing.Point(124, 22)
        Me.lblDecEfe.Name = "lblDecEfe"
        Me.lblDecEfe.Size = New System.Drawing.Size(88, 18)
        Me.lblDecEfe.TabIndex = 126
        Me.lblDecEfe.Text = "9999999.99"
        Me.lblDecEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(6, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 17)
        Me.Label12.TabIndex = 123
        Me.Label12.Text = "COBRADO"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(18, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 17)
        Me.Label13.TabIndex = 125
        Me.Label13.Text = "DIFERENCIA"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(6, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 17)
        Me.Label15.TabIndex = 124
        Me.Label15.Text = "DECLARADO"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(114, 728)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 728)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(838, 561)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(138, 80)
        Me.GroupBox3.TabIndex = 135
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "AVISO:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(8, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Sólo consultar e imprimir."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(8, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "No se permite modificar."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(8, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "El arqueo ya fue impreso."
        '
        'lblActMsg
        '
        Me.lblActMsg.AutoSize = True
        Me.lblActMsg.ForeColor = System.Drawing.Color.Red
        Me.lblActMsg.Location = New System.Drawing.Point(4, 676)
        Me.lblActMsg.Name = "lblActMsg"
        Me.lblActMsg.Size = New System.Drawing.Size(379, 13)
        Me.lblActMsg.TabIndex = 136
        Me.lblActMsg.Text = "Nota: Activada opción de restar entradas y salidas de efectivo a lo COBRADO."
        Me.lblActMsg.Visible = False
        '
        'frmPos_AltaArqueo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblActMsg)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraPes)
        Me.Controls.Add(Me.fraDls)
        Me.Controls.Add(Me.fraEse)
        Me.Controls.Add(Me.fraDoc)
        Me.Controls.Add(Me.lblCaj)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.fraTec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_AltaArqueo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTec.ResumeLayout(False)
        Me.fraTec.PerformLayout()
        Me.fraDoc.ResumeLayout(False)
        Me.fraDoc.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDls.ResumeLayout(False)
        Me.fraDls.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPes.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraEse.ResumeLayout(False)
        Me.fraEse.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    ' Controls this designer creates and no piece declared.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdPes As System.Windows.Forms.DataGridView
End Class
