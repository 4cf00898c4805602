<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_DuplicadoNotas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_DuplicadoNotas))
        Me.grdTkt = New System.Windows.Forms.DataGridView
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.btnEnviar = New System.Windows.Forms.Button
        Me.btnFolio = New System.Windows.Forms.Button
        Me.btnTodos = New System.Windows.Forms.Button
        Me.AxAcroPDF1 = New AxAcroPDFLib.AxAcroPDF
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdTkt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxAcroPDF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTkt
        '
        Me.grdTkt.BackgroundColor = System.Drawing.Color.White
        Me.grdTkt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTkt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTkt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fol, Me.Fec})
        Me.grdTkt.Location = New System.Drawing.Point(12, 76)
        Me.grdTkt.Name = "grdTkt"
        Me.grdTkt.RowHeadersWidth = 24
        Me.grdTkt.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTkt.RowTemplate.Height = 30
        Me.grdTkt.RowTemplate.ReadOnly = True
        Me.grdTkt.Size = New System.Drawing.Size(302, 575)
        Me.grdTkt.TabIndex = 64
        '
        'Fol
        '
        Me.Fol.DataPropertyName = "aFol"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Fol.DefaultCellStyle = DataGridViewCellStyle1
        Me.Fol.HeaderText = "   Ticket"
        Me.Fol.Name = "Fol"
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 72
        '
        'Fec
        '
        Me.Fec.DataPropertyName = "aFec"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Format = "dd/MM/yyyy HH:mm:ss"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle2
        Me.Fec.HeaderText = "         Fecha                Hora"
        Me.Fec.Name = "Fec"
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 210
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAno.FormattingEnabled = True
        Me.cmbAno.IntegralHeight = False
        Me.cmbAno.Location = New System.Drawing.Point(56, 657)
        Me.cmbAno.MaxDropDownItems = 20
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(90, 37)
        Me.cmbAno.TabIndex = 66
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Blue
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(604, 65)
        Me.GroupBox4.TabIndex = 121
        Me.GroupBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(148, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(315, 50)
        Me.PictureBox1.TabIndex = 116
        Me.PictureBox1.TabStop = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(11, 657)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(39, 16)
        Me.lblReg.TabIndex = 122
        Me.lblReg.Text = "9999"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(526, 657)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(90, 55)
        Me.btnSalir.TabIndex = 123
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnImprimir
        '
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.BackgroundImage = CType(resources.GetObject("btnImprimir.BackgroundImage"), System.Drawing.Image)
        Me.btnImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.ForeColor = System.Drawing.Color.White
        Me.btnImprimir.Location = New System.Drawing.Point(433, 657)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(90, 55)
        Me.btnImprimir.TabIndex = 124
        Me.btnImprimir.UseVisualStyleBackColor = False
        '
        'btnEnviar
        '
        Me.btnEnviar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnviar.BackgroundImage = CType(resources.GetObject("btnEnviar.BackgroundImage"), System.Drawing.Image)
        Me.btnEnviar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviar.ForeColor = System.Drawing.Color.White
        Me.btnEnviar.Location = New System.Drawing.Point(340, 657)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(90, 55)
        Me.btnEnviar.TabIndex = 128
        Me.btnEnviar.UseVisualStyleBackColor = False
        '
        'btnFolio
        '
        Me.btnFolio.BackColor = System.Drawing.SystemColors.Control
        Me.btnFolio.BackgroundImage = CType(resources.GetObject("btnFolio.BackgroundImage"), System.Drawing.Image)
        Me.btnFolio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFolio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolio.ForeColor = System.Drawing.Color.White
        Me.btnFolio.Location = New System.Drawing.Point(247, 657)
        Me.btnFolio.Name = "btnFolio"
        Me.btnFolio.Size = New System.Drawing.Size(90, 55)
        Me.btnFolio.TabIndex = 129
        Me.btnFolio.UseVisualStyleBackColor = False
        '
        'btnTodos
        '
        Me.btnTodos.BackColor = System.Drawing.SystemColors.Control
        Me.btnTodos.BackgroundImage = CType(resources.GetObject("btnTodos.BackgroundImage"), System.Drawing.Image)
        Me.btnTodos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTodos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTodos.ForeColor = System.Drawing.Color.White
        Me.btnTodos.Location = New System.Drawing.Point(154, 657)
        Me.btnTodos.Name = "btnTodos"
        Me.btnTodos.Size = New System.Drawing.Size(90, 55)
        Me.btnTodos.TabIndex = 130
        Me.btnTodos.Text = "Todos los tickets"
        Me.btnTodos.UseVisualStyleBackColor = False
        '
        'AxAcroPDF1
        '
        Me.AxAcroPDF1.Enabled = True
        Me.AxAcroPDF1.Location = New System.Drawing.Point(320, 76)
        Me.AxAcroPDF1.Name = "AxAcroPDF1"
        Me.AxAcroPDF1.OcxState = CType(resources.GetObject("AxAcroPDF1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAcroPDF1.Size = New System.Drawing.Size(296, 575)
        Me.AxAcroPDF1.TabIndex = 126
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(121, 709)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 708)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 134
        Me.PicLogo.TabStop = False
        '
        'frmPos_DuplicadoNotas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(627, 734)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnTodos)
        Me.Controls.Add(Me.btnFolio)
        Me.Controls.Add(Me.btnEnviar)
        Me.Controls.Add(Me.AxAcroPDF1)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmbAno)
        Me.Controls.Add(Me.grdTkt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_DuplicadoNotas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdTkt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxAcroPDF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdTkt As System.Windows.Forms.DataGridView
    Friend WithEvents Fol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents AxAcroPDF1 As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents btnFolio As System.Windows.Forms.Button
    Friend WithEvents btnTodos As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
