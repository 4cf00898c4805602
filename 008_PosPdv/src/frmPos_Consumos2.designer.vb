<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_Consumos2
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_Consumos2))
        Me.grdTkt = New System.Windows.Forms.DataGridView()
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cve = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tkt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbAno = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblCli = New System.Windows.Forms.Label()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.btnAñoAnt = New System.Windows.Forms.Button()
        Me.lblAno = New System.Windows.Forms.Label()
        CType(Me.grdTkt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTkt
        '
        Me.grdTkt.BackgroundColor = System.Drawing.Color.White
        Me.grdTkt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTkt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTkt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fol, Me.Fec, Me.Imp, Me.Cve, Me.Tkt})
        Me.grdTkt.Location = New System.Drawing.Point(35, 85)
        Me.grdTkt.Name = "grdTkt"
        Me.grdTkt.RowHeadersWidth = 24
        Me.grdTkt.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTkt.RowTemplate.Height = 30
        Me.grdTkt.RowTemplate.ReadOnly = True
        Me.grdTkt.Size = New System.Drawing.Size(320, 493)
        Me.grdTkt.TabIndex = 64
        '
        'Fol
        '
        Me.Fol.DataPropertyName = "aFol"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Fol.DefaultCellStyle = DataGridViewCellStyle4
        Me.Fol.HeaderText = "   Ticket"
        Me.Fol.Name = "Fol"
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 72
        '
        'Fec
        '
        Me.Fec.DataPropertyName = "aFec"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Format = "dd/MM/yyyy HH:mm:ss"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle5
        Me.Fec.HeaderText = "         Fecha              Hora"
        Me.Fec.Name = "Fec"
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 160
        '
        'Imp
        '
        Me.Imp.DataPropertyName = "aImp"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Imp.DefaultCellStyle = DataGridViewCellStyle6
        Me.Imp.HeaderText = "      Importe"
        Me.Imp.Name = "Imp"
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 85
        '
        'Cve
        '
        Me.Cve.DataPropertyName = "aCve"
        Me.Cve.HeaderText = "Column2"
        Me.Cve.Name = "Cve"
        Me.Cve.Visible = False
        '
        'Tkt
        '
        Me.Tkt.DataPropertyName = "aTkt"
        Me.Tkt.HeaderText = "Column3"
        Me.Tkt.Name = "Tkt"
        Me.Tkt.Visible = False
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAno.FormattingEnabled = True
        Me.cmbAno.IntegralHeight = False
        Me.cmbAno.Location = New System.Drawing.Point(12, 617)
        Me.cmbAno.MaxDropDownItems = 20
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(20, 37)
        Me.cmbAno.TabIndex = 66
        Me.cmbAno.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.lblCli)
        Me.GroupBox4.Controls.Add(Me.lblTit)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(367, 74)
        Me.GroupBox4.TabIndex = 121
        Me.GroupBox4.TabStop = False
        '
        'lblCli
        '
        Me.lblCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCli.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCli.Location = New System.Drawing.Point(6, 47)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(355, 16)
        Me.lblCli.TabIndex = 2
        Me.lblCli.Text = "JUAN PEREZ LOPEZ"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTit.Location = New System.Drawing.Point(6, 15)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(357, 37)
        Me.lblTit.TabIndex = 1
        Me.lblTit.Text = "C  O  N  S  U  M  O  S"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(222, 581)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(39, 16)
        Me.lblReg.TabIndex = 122
        Me.lblReg.Text = "9999"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.btnImprimir.Location = New System.Drawing.Point(109, 639)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(120, 45)
        Me.btnImprimir.TabIndex = 124
        Me.btnImprimir.UseVisualStyleBackColor = False
        Me.btnImprimir.Visible = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(235, 639)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 45)
        Me.btnSalir.TabIndex = 123
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(70, 663)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(267, 581)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(88, 16)
        Me.lblTot.TabIndex = 135
        Me.lblTot.Text = "9,999,999.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 662)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 136
        Me.PicLogo.TabStop = False
        '
        'btnAñoAnt
        '
        Me.btnAñoAnt.Location = New System.Drawing.Point(122, 584)
        Me.btnAñoAnt.Name = "btnAñoAnt"
        Me.btnAñoAnt.Size = New System.Drawing.Size(84, 42)
        Me.btnAñoAnt.TabIndex = 137
        Me.btnAñoAnt.Text = "Año anterior 2024"
        Me.btnAñoAnt.UseVisualStyleBackColor = True
        '
        'lblAno
        '
        Me.lblAno.AutoSize = True
        Me.lblAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.Location = New System.Drawing.Point(41, 581)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(54, 24)
        Me.lblAno.TabIndex = 138
        Me.lblAno.Text = "2025"
        '
        'frmPos_Consumos2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(387, 694)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblAno)
        Me.Controls.Add(Me.btnAñoAnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmbAno)
        Me.Controls.Add(Me.grdTkt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_Consumos2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdTkt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdTkt As System.Windows.Forms.DataGridView
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents Fol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Imp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cve As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tkt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnAñoAnt As System.Windows.Forms.Button
    Friend WithEvents lblAno As System.Windows.Forms.Label

End Class
