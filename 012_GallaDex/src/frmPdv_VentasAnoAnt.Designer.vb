<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_VentasAnoAnt
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_VentasAnoAnt))
		Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Label24 = New System.Windows.Forms.Label
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label32 = New System.Windows.Forms.Label
		Me.txtUltDia = New System.Windows.Forms.TextBox
		Me.txtUltSem = New System.Windows.Forms.TextBox
		Me.txtUltMes = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtMaxPer = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtUltAno = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtUltAno2 = New System.Windows.Forms.TextBox
		Me.txtUltAno3 = New System.Windows.Forms.TextBox
		Me.txtUltAno4 = New System.Windows.Forms.TextBox
		Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.PicLogo = New System.Windows.Forms.PictureBox
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		Me.ErrorProv.ContainerControl = Me
		Me.Label24.Location = New System.Drawing.Point(10, 29)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(113, 21)
		Me.Label24.TabIndex = 106
		Me.Label24.Text = "Ultimo dia"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label24, "Venta último día del año anterior")
		Me.Label25.Location = New System.Drawing.Point(10, 50)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(113, 21)
		Me.Label25.TabIndex = 107
		Me.Label25.Text = "Ultima semana"
		Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label25, "Venta de la última semana del año anterior")
		Me.Label32.Location = New System.Drawing.Point(10, 71)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(113, 21)
		Me.Label32.TabIndex = 108
		Me.Label32.Text = "Ultimo mes"
		Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label32, "Venta del último mes del año anterior")
		Me.txtUltDia.Location = New System.Drawing.Point(123, 29)
		Me.txtUltDia.MaxLength = 12
		Me.txtUltDia.Name = "txtUltDia"
		Me.txtUltDia.Size = New System.Drawing.Size(88, 20)
		Me.txtUltDia.TabIndex = 0
		Me.txtUltDia.Text = "999,999,999.99"
		Me.txtUltDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltDia, "Ultimo día del año. Normalmente 31 de diecimbre.")
		Me.txtUltSem.Location = New System.Drawing.Point(123, 50)
		Me.txtUltSem.MaxLength = 12
		Me.txtUltSem.Name = "txtUltSem"
		Me.txtUltSem.Size = New System.Drawing.Size(88, 20)
		Me.txtUltSem.TabIndex = 1
		Me.txtUltSem.Text = "999,999,999.99"
		Me.txtUltSem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltSem, "Ultima semana del año anterior. Normalmente 52.")
		Me.txtUltMes.Location = New System.Drawing.Point(123, 71)
		Me.txtUltMes.MaxLength = 12
		Me.txtUltMes.Name = "txtUltMes"
		Me.txtUltMes.Size = New System.Drawing.Size(88, 20)
		Me.txtUltMes.TabIndex = 2
		Me.txtUltMes.Text = "999,999,999.99"
		Me.txtUltMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltMes, "Ultimo mes de año anterior. Normalmente diciembre (mes 12).")
		Me.Label12.BackColor = System.Drawing.Color.DodgerBlue
		Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label12.ForeColor = System.Drawing.Color.White
		Me.Label12.Location = New System.Drawing.Point(10, 14)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(201, 15)
		Me.Label12.TabIndex = 121
		Me.Label12.Text = "Ventas del año anterior"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.Label12, "Instancia.  Servidor,1433")
		Me.txtMaxPer.Location = New System.Drawing.Point(123, 183)
		Me.txtMaxPer.MaxLength = 4
		Me.txtMaxPer.Name = "txtMaxPer"
		Me.txtMaxPer.Size = New System.Drawing.Size(32, 20)
		Me.txtMaxPer.TabIndex = 7
		Me.txtMaxPer.Text = "9999"
		Me.txtMaxPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtMaxPer, "Máximo de personas en el local. Para determinar ocupación.")
		Me.Label2.Location = New System.Drawing.Point(10, 92)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(113, 21)
		Me.Label2.TabIndex = 122
		Me.Label2.Text = "Año anterior"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label2, "Venta del año anterior.")
		Me.txtUltAno.Location = New System.Drawing.Point(123, 92)
		Me.txtUltAno.MaxLength = 12
		Me.txtUltAno.Name = "txtUltAno"
		Me.txtUltAno.Size = New System.Drawing.Size(88, 20)
		Me.txtUltAno.TabIndex = 3
		Me.txtUltAno.Text = "999,999,999.99"
		Me.txtUltAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltAno, "Ventas del año anterior")
		Me.Label3.Location = New System.Drawing.Point(10, 113)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(113, 21)
		Me.Label3.TabIndex = 124
		Me.Label3.Text = "Año anterior 2"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label3, "Venta de hace 2 años.")
		Me.Label4.Location = New System.Drawing.Point(10, 134)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(113, 21)
		Me.Label4.TabIndex = 125
		Me.Label4.Text = "Año anterior 3"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label4, "Venta de hace 3 años.")
		Me.Label5.Location = New System.Drawing.Point(10, 155)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(113, 21)
		Me.Label5.TabIndex = 126
		Me.Label5.Text = "Año anterior 4"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label5, "Venta de hace 4 años.")
		Me.txtUltAno2.Location = New System.Drawing.Point(123, 113)
		Me.txtUltAno2.MaxLength = 12
		Me.txtUltAno2.Name = "txtUltAno2"
		Me.txtUltAno2.Size = New System.Drawing.Size(88, 20)
		Me.txtUltAno2.TabIndex = 4
		Me.txtUltAno2.Text = "999,999,999.99"
		Me.txtUltAno2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltAno2, "Ventas del año anterior")
		Me.txtUltAno3.Location = New System.Drawing.Point(123, 134)
		Me.txtUltAno3.MaxLength = 12
		Me.txtUltAno3.Name = "txtUltAno3"
		Me.txtUltAno3.Size = New System.Drawing.Size(88, 20)
		Me.txtUltAno3.TabIndex = 5
		Me.txtUltAno3.Text = "999,999,999.99"
		Me.txtUltAno3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltAno3, "Ventas del año anterior")
		Me.txtUltAno4.Location = New System.Drawing.Point(123, 155)
		Me.txtUltAno4.MaxLength = 12
		Me.txtUltAno4.Name = "txtUltAno4"
		Me.txtUltAno4.Size = New System.Drawing.Size(88, 20)
		Me.txtUltAno4.TabIndex = 6
		Me.txtUltAno4.Text = "999,999,999.99"
		Me.txtUltAno4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtUltAno4, "Ventas del año anterior")
		Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "REFRESH.ICO")
        Me.imlToolBar.Images.SetKeyName(5, "Provider.ico")
        Me.imlToolBar.Images.SetKeyName(6, "UPDATE.ICO")
        Me.imlToolBar.Images.SetKeyName(7, "NEW.BMP")
        Me.imlToolBar.Images.SetKeyName(8, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(9, "TokenCash0.jpg")
        Me.imlToolBar.Images.SetKeyName(10, "token.png")
        Me.imlToolBar.Images.SetKeyName(11, "ResolucionPantalla.ico")
        Me.imlToolBar.Images.SetKeyName(12, "GRAPH04.ICO")
        Me.imlToolBar.Images.SetKeyName(13, "GRAPH16.ICO")
        Me.imlToolBar.Images.SetKeyName(14, "SINEWAVE.ICO")
        Me.imlToolBar.Images.SetKeyName(15, "TABLE.ICO")
        Me.imlToolBar.Images.SetKeyName(16, "BaseDeDatos.ico")
        Me.imlToolBar.Images.SetKeyName(17, "Shell_19.ico")
        Me.imlToolBar.Images.SetKeyName(18, "JSsetup.ico")
        Me.imlToolBar.Images.SetKeyName(19, "ATLConsumer.ico")
		Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(190, 270)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(53, 47)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 42
		Me.PictureBox1.TabStop = False
		Me.Label1.Location = New System.Drawing.Point(10, 183)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(113, 21)
		Me.Label1.TabIndex = 100
		Me.Label1.Text = "Máximo de personas"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.GroupBox1.Controls.Add(Me.txtUltAno4)
		Me.GroupBox1.Controls.Add(Me.txtUltAno3)
		Me.GroupBox1.Controls.Add(Me.txtUltAno2)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtUltAno)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtMaxPer)
		Me.GroupBox1.Controls.Add(Me.Label12)
		Me.GroupBox1.Controls.Add(Me.txtUltMes)
		Me.GroupBox1.Controls.Add(Me.txtUltSem)
		Me.GroupBox1.Controls.Add(Me.txtUltDia)
		Me.GroupBox1.Controls.Add(Me.Label32)
		Me.GroupBox1.Controls.Add(Me.Label25)
		Me.GroupBox1.Controls.Add(Me.Label24)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(229, 217)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
		Me.PicLogo.Location = New System.Drawing.Point(12, 295)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(52, 22)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PicLogo.TabIndex = 149
		Me.PicLogo.TabStop = False
		Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuardarToolStripButton})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(255, 44)
		Me.ToolStrip1.TabIndex = 155
		Me.ToolStrip1.Text = "ToolStrip1"
		Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
		Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
		Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
		Me.GuardarToolStripButton.Text = "&Guardar"
		Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(255, 322)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPdv_VentasAnoAnt"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Ventas del año anterior"
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
	Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label32 As System.Windows.Forms.Label
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtUltDia As System.Windows.Forms.TextBox
	Friend WithEvents txtUltMes As System.Windows.Forms.TextBox
	Friend WithEvents txtUltSem As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents txtMaxPer As System.Windows.Forms.TextBox
	Friend WithEvents txtUltAno As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtUltAno4 As System.Windows.Forms.TextBox
	Friend WithEvents txtUltAno3 As System.Windows.Forms.TextBox
	Friend WithEvents txtUltAno2 As System.Windows.Forms.TextBox
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
#End Region
End Class
