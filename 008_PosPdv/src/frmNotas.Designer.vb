<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNotas))
        Me.grdCdx = New System.Windows.Forms.DataGridView()
        Me.Nota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cuenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaAbi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ptr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCobrar = New System.Windows.Forms.Label()
        Me.cmbWebColor = New System.Windows.Forms.ComboBox()
        Me.btnImpUna = New System.Windows.Forms.Button()
        Me.btnImpTod = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnImpEnUna = New System.Windows.Forms.Button()
        Me.btnCobUnaNota = New System.Windows.Forms.Button()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCdx
        '
        Me.grdCdx.AllowUserToAddRows = False
        Me.grdCdx.AllowUserToDeleteRows = False
        Me.grdCdx.AllowUserToResizeColumns = False
        Me.grdCdx.AllowUserToResizeRows = False
        Me.grdCdx.BackgroundColor = System.Drawing.Color.White
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCdx.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCdx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nota, Me.Cuenta, Me.Total, Me.StaAbi, Me.Column1, Me.Vod, Me.Ptr})
        Me.grdCdx.Location = New System.Drawing.Point(27, 60)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCdx.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdCdx.RowTemplate.Height = 30
        Me.grdCdx.Size = New System.Drawing.Size(292, 228)
        Me.grdCdx.TabIndex = 65
        '
        'Nota
        '
        Me.Nota.DataPropertyName = "aNot"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Nota.DefaultCellStyle = DataGridViewCellStyle7
        Me.Nota.HeaderText = "Nota"
        Me.Nota.Name = "Nota"
        Me.Nota.ReadOnly = True
        Me.Nota.Width = 60
        '
        'Cuenta
        '
        Me.Cuenta.DataPropertyName = "aCta"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Cuenta.DefaultCellStyle = DataGridViewCellStyle8
        Me.Cuenta.HeaderText = "     Cuenta"
        Me.Cuenta.Name = "Cuenta"
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 110
        '
        'Total
        '
        Me.Total.DataPropertyName = "aTot"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "##0.00"
        Me.Total.DefaultCellStyle = DataGridViewCellStyle9
        Me.Total.HeaderText = "         Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Width = 119
        '
        'StaAbi
        '
        Me.StaAbi.DataPropertyName = "aStaAbi"
        Me.StaAbi.HeaderText = "Sta"
        Me.StaAbi.Name = "StaAbi"
        Me.StaAbi.ReadOnly = True
        Me.StaAbi.Visible = False
        Me.StaAbi.Width = 30
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "aStaEnv"
        Me.Column1.HeaderText = "StaEnv"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Vod
        '
        Me.Vod.DataPropertyName = "aVod"
        Me.Vod.HeaderText = "Column2"
        Me.Vod.Name = "Vod"
        Me.Vod.ReadOnly = True
        Me.Vod.Visible = False
        '
        'Ptr
        '
        Me.Ptr.DataPropertyName = "aPtr"
        Me.Ptr.HeaderText = "Column3"
        Me.Ptr.Name = "Ptr"
        Me.Ptr.ReadOnly = True
        Me.Ptr.Visible = False
        '
        'lblTot
        '
        Me.lblTot.BackColor = System.Drawing.Color.Blue
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.ForeColor = System.Drawing.Color.White
        Me.lblTot.Location = New System.Drawing.Point(224, 294)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(95, 20)
        Me.lblTot.TabIndex = 66
        Me.lblTot.Text = "999,999.99"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(27, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(292, 32)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "NOTAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCobrar
        '
        Me.lblCobrar.BackColor = System.Drawing.Color.LightYellow
        Me.lblCobrar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCobrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCobrar.ForeColor = System.Drawing.Color.Black
        Me.lblCobrar.Location = New System.Drawing.Point(55, 391)
        Me.lblCobrar.Name = "lblCobrar"
        Me.lblCobrar.Size = New System.Drawing.Size(236, 32)
        Me.lblCobrar.TabIndex = 70
        Me.lblCobrar.Text = "CAMBIO        -99,999.00"
        Me.lblCobrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(299, 396)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'btnImpUna
        '
        Me.btnImpUna.BackgroundImage = CType(resources.GetObject("btnImpUna.BackgroundImage"), System.Drawing.Image)
        Me.btnImpUna.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpUna.FlatAppearance.BorderSize = 0
        Me.btnImpUna.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpUna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpUna.ForeColor = System.Drawing.Color.White
        Me.btnImpUna.Location = New System.Drawing.Point(16, 289)
        Me.btnImpUna.Name = "btnImpUna"
        Me.btnImpUna.Size = New System.Drawing.Size(102, 50)
        Me.btnImpUna.TabIndex = 73
        Me.btnImpUna.UseVisualStyleBackColor = True
        '
        'btnImpTod
        '
        Me.btnImpTod.BackgroundImage = CType(resources.GetObject("btnImpTod.BackgroundImage"), System.Drawing.Image)
        Me.btnImpTod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpTod.FlatAppearance.BorderSize = 0
        Me.btnImpTod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpTod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpTod.ForeColor = System.Drawing.Color.White
        Me.btnImpTod.Location = New System.Drawing.Point(16, 340)
        Me.btnImpTod.Name = "btnImpTod"
        Me.btnImpTod.Size = New System.Drawing.Size(102, 50)
        Me.btnImpTod.TabIndex = 69
        Me.btnImpTod.UseVisualStyleBackColor = True
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(222, 340)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(102, 50)
        Me.btnSalir.TabIndex = 68
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnImpEnUna
        '
        Me.btnImpEnUna.BackgroundImage = CType(resources.GetObject("btnImpEnUna.BackgroundImage"), System.Drawing.Image)
        Me.btnImpEnUna.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImpEnUna.FlatAppearance.BorderSize = 0
        Me.btnImpEnUna.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpEnUna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpEnUna.ForeColor = System.Drawing.Color.White
        Me.btnImpEnUna.Location = New System.Drawing.Point(119, 340)
        Me.btnImpEnUna.Name = "btnImpEnUna"
        Me.btnImpEnUna.Size = New System.Drawing.Size(102, 50)
        Me.btnImpEnUna.TabIndex = 71
        Me.btnImpEnUna.UseVisualStyleBackColor = True
        '
        'btnCobUnaNota
        '
        Me.btnCobUnaNota.BackgroundImage = CType(resources.GetObject("btnCobUnaNota.BackgroundImage"), System.Drawing.Image)
        Me.btnCobUnaNota.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCobUnaNota.FlatAppearance.BorderSize = 0
        Me.btnCobUnaNota.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCobUnaNota.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCobUnaNota.ForeColor = System.Drawing.Color.Black
        Me.btnCobUnaNota.Location = New System.Drawing.Point(119, 340)
        Me.btnCobUnaNota.Name = "btnCobUnaNota"
        Me.btnCobUnaNota.Size = New System.Drawing.Size(102, 50)
        Me.btnCobUnaNota.TabIndex = 72
        Me.btnCobUnaNota.UseVisualStyleBackColor = True
        '
        'frmNotas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(344, 425)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnImpUna)
        Me.Controls.Add(Me.lblCobrar)
        Me.Controls.Add(Me.btnImpTod)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.btnImpEnUna)
        Me.Controls.Add(Me.btnCobUnaNota)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(584, 123)
        Me.Name = "frmNotas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdCdx As System.Windows.Forms.DataGridView
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnImpTod As System.Windows.Forms.Button
    Friend WithEvents lblCobrar As System.Windows.Forms.Label
    Friend WithEvents btnImpEnUna As System.Windows.Forms.Button
    Friend WithEvents btnCobUnaNota As System.Windows.Forms.Button
    Friend WithEvents Nota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cuenta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaAbi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ptr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnImpUna As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
End Class
