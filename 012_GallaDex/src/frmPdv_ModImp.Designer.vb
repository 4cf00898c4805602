<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_ModImp
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código fuente.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ModImp))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkAct = New System.Windows.Forms.CheckBox
        Me.chkSta = New System.Windows.Forms.CheckBox
        Me.lblPor = New System.Windows.Forms.Label
        Me.lblDe = New System.Windows.Forms.Label
        Me.btnPor = New System.Windows.Forms.Button
        Me.btnDe = New System.Windows.Forms.Button
        Me.btnSustituir = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdImp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.Url = New GallaDex.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAct)
        Me.GroupBox4.Controls.Add(Me.chkSta)
        Me.GroupBox4.Controls.Add(Me.lblPor)
        Me.GroupBox4.Controls.Add(Me.lblDe)
        Me.GroupBox4.Controls.Add(Me.btnPor)
        Me.GroupBox4.Controls.Add(Me.btnDe)
        Me.GroupBox4.Controls.Add(Me.btnSustituir)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(488, 120)
        Me.GroupBox4.TabIndex = 147
        Me.GroupBox4.TabStop = False
        '
        'chkAct
        '
        Me.chkAct.ForeColor = System.Drawing.Color.Red
        Me.chkAct.Location = New System.Drawing.Point(398, 63)
        Me.chkAct.Name = "chkAct"
        Me.chkAct.Size = New System.Drawing.Size(87, 16)
        Me.chkAct.TabIndex = 136
        Me.chkAct.Text = "Activar"
        '
        'chkSta
        '
        Me.chkSta.ForeColor = System.Drawing.Color.Red
        Me.chkSta.Location = New System.Drawing.Point(398, 78)
        Me.chkSta.Name = "chkSta"
        Me.chkSta.Size = New System.Drawing.Size(87, 16)
        Me.chkSta.TabIndex = 135
        Me.chkSta.Text = "No imprimir"
        '
        'lblPor
        '
        Me.lblPor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPor.ForeColor = System.Drawing.Color.DimGray
        Me.lblPor.Location = New System.Drawing.Point(339, 64)
        Me.lblPor.Name = "lblPor"
        Me.lblPor.Size = New System.Drawing.Size(48, 28)
        Me.lblPor.TabIndex = 134
        Me.lblPor.Text = "001"
        '
        'lblDe
        '
        Me.lblDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDe.ForeColor = System.Drawing.Color.DimGray
        Me.lblDe.Location = New System.Drawing.Point(136, 64)
        Me.lblDe.Name = "lblDe"
        Me.lblDe.Size = New System.Drawing.Size(48, 28)
        Me.lblDe.TabIndex = 133
        Me.lblDe.Text = "001"
        '
        'btnPor
        '
        Me.btnPor.BackgroundImage = CType(resources.GetObject("btnPor.BackgroundImage"), System.Drawing.Image)
        Me.btnPor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPor.ForeColor = System.Drawing.Color.White
        Me.btnPor.Location = New System.Drawing.Point(304, 61)
        Me.btnPor.Name = "btnPor"
        Me.btnPor.Size = New System.Drawing.Size(35, 31)
        Me.btnPor.TabIndex = 132
        Me.btnPor.Text = "Por"
        Me.btnPor.UseVisualStyleBackColor = True
        '
        'btnDe
        '
        Me.btnDe.BackgroundImage = CType(resources.GetObject("btnDe.BackgroundImage"), System.Drawing.Image)
        Me.btnDe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDe.ForeColor = System.Drawing.Color.White
        Me.btnDe.Location = New System.Drawing.Point(101, 62)
        Me.btnDe.Name = "btnDe"
        Me.btnDe.Size = New System.Drawing.Size(35, 31)
        Me.btnDe.TabIndex = 131
        Me.btnDe.Text = "De"
        Me.btnDe.UseVisualStyleBackColor = True
        '
        'btnSustituir
        '
        Me.btnSustituir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSustituir.BackgroundImage = CType(resources.GetObject("btnSustituir.BackgroundImage"), System.Drawing.Image)
        Me.btnSustituir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSustituir.ForeColor = System.Drawing.Color.White
        Me.btnSustituir.Location = New System.Drawing.Point(189, 53)
        Me.btnSustituir.Name = "btnSustituir"
        Me.btnSustituir.Size = New System.Drawing.Size(109, 49)
        Me.btnSustituir.TabIndex = 130
        Me.btnSustituir.Text = "Sustituir"
        Me.btnSustituir.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(91, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(306, 34)
        Me.PictureBox1.TabIndex = 129
        Me.PictureBox1.TabStop = False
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
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdImp)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 310)
        Me.GroupBox2.TabIndex = 149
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
        Me.grdImp.Size = New System.Drawing.Size(472, 292)
        Me.grdImp.TabIndex = 57
        Me.grdImp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdImp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Desc, Me.Url})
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
        Me.Clave.HeaderText = "Clave"
        Me.Clave.MappingName = "aCve"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 45
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción de impresora"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 214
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
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(440, 451)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 150
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 464)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 151
        Me.PicLogo.TabStop = False
        '
        'frmPdv_ModImp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 496)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_ModImp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra - Modificar impresora de comandas"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdImp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdImp As System.Windows.Forms.DataGrid
    Friend WithEvents btnDe As System.Windows.Forms.Button
    Friend WithEvents btnSustituir As System.Windows.Forms.Button
    Friend WithEvents btnPor As System.Windows.Forms.Button
    Friend WithEvents lblPor As System.Windows.Forms.Label
    Friend WithEvents lblDe As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkSta As System.Windows.Forms.CheckBox
    Friend WithEvents chkAct As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

End Class
