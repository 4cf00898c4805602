Partial Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ManParametros))
        Label30.TabIndex = 80
        Label30.Text = "Puntos requeridos"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label30, "Puntos mínimos requeridos para canjear")
        txtCobExc.Location = New System.Drawing.Point(106, 25)
        txtCobExc.MaxLength = 8
        txtCobExc.Name = "txtCobExc"
        txtCobExc.Size = New System.Drawing.Size(58, 20)
        txtCobExc.TabIndex = 1
        txtCobExc.Text = "1000.00"
        txtCobExc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtCobExc, "Cobro excesivo.  Máximo cambio.  Pago debe ser menor o igual. 0=Sin límite.")
        txtCodSeg.Location = New System.Drawing.Point(106, 169)
        txtCodSeg.MaxLength = 3
        txtCodSeg.Name = "txtCodSeg"
        txtCodSeg.Size = New System.Drawing.Size(29, 20)
        txtCodSeg.TabIndex = 10
        ToolTip1.SetToolTip(txtCodSeg, "Código de seguridad")
        txtQRCode.Location = New System.Drawing.Point(106, 294)
        txtQRCode.MaxLength = 80
        txtQRCode.Name = "txtQRCode"
        txtQRCode.Size = New System.Drawing.Size(163, 20)
        txtQRCode.TabIndex = 22
        txtQRCode.Text = "www.empresa.example"
        ToolTip1.SetToolTip(txtQRCode, "Imprimir QRCode. Página o dirección de facturación.")
        dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpFec.Location = New System.Drawing.Point(47, 18)
        dtpFec.Name = "dtpFec"
        dtpFec.Size = New System.Drawing.Size(88, 20)
        dtpFec.TabIndex = 0
        ToolTip1.SetToolTip(dtpFec, "Fecha de Base de Datos")
        Label46.Location = New System.Drawing.Point(6, 18)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(41, 20)
        Label46.TabIndex = 73
        Label46.Text = "Fecha"
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label46, "Número de sucursal 000 a 999")
        btnAct.BackColor = System.Drawing.Color.DodgerBlue
        btnAct.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btnAct.ForeColor = System.Drawing.SystemColors.Window
        btnAct.Location = New System.Drawing.Point(65, 39)
        btnAct.Name = "btnAct"
        btnAct.Size = New System.Drawing.Size(70, 35)
        btnAct.TabIndex = 74
        btnAct.Text = "Actualizar"
        ToolTip1.SetToolTip(btnAct, "Modificar fecha en la Base de Datos BDPdv")
        btnAct.UseVisualStyleBackColor = False
        Label49.Location = New System.Drawing.Point(3, 15)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(43, 16)
        Label49.TabIndex = 149
        Label49.Text = "Certific"
        ToolTip1.SetToolTip(Label49, "Certificados")
        txtLicPun.Location = New System.Drawing.Point(46, 31)
        txtLicPun.MaxLength = 6
        txtLicPun.Name = "txtLicPun"
        txtLicPun.Size = New System.Drawing.Size(43, 20)
        txtLicPun.TabIndex = 1
        txtLicPun.Text = "999999"
        ToolTip1.SetToolTip(txtLicPun, "Licencia a validar en puntos")
        txtLicCer.Location = New System.Drawing.Point(3, 31)
        txtLicCer.MaxLength = 6
        txtLicCer.Name = "txtLicCer"
        txtLicCer.Size = New System.Drawing.Size(43, 20)
        txtLicCer.TabIndex = 0
        txtLicCer.Text = "999999"
        ToolTip1.SetToolTip(txtLicCer, "Licencia a validar en certificados")
        Label50.Location = New System.Drawing.Point(46, 15)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(43, 16)
        Label50.TabIndex = 150
        Label50.Text = "Puntos"
        ToolTip1.SetToolTip(Label50, "Puntos o recompensas")
        btnS1.Location = New System.Drawing.Point(8, 40)
        btnS1.Name = "btnS1"
        btnS1.Size = New System.Drawing.Size(24, 24)
        btnS1.TabIndex = 1
        btnS1.Text = "1"
        ToolTip1.SetToolTip(btnS1, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS2.Location = New System.Drawing.Point(8, 64)
        btnS2.Name = "btnS2"
        btnS2.Size = New System.Drawing.Size(24, 24)
        btnS2.TabIndex = 2
        btnS2.Text = "2"
        ToolTip1.SetToolTip(btnS2, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS3.Location = New System.Drawing.Point(8, 88)
        btnS3.Name = "btnS3"
        btnS3.Size = New System.Drawing.Size(24, 24)
        btnS3.TabIndex = 3
        btnS3.Text = "3"
        ToolTip1.SetToolTip(btnS3, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS4.Location = New System.Drawing.Point(8, 112)
        btnS4.Name = "btnS4"
        btnS4.Size = New System.Drawing.Size(24, 24)
        btnS4.TabIndex = 4
        btnS4.Text = "4"
        ToolTip1.SetToolTip(btnS4, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS5.Location = New System.Drawing.Point(8, 136)
        btnS5.Name = "btnS5"
        btnS5.Size = New System.Drawing.Size(24, 24)
        btnS5.TabIndex = 5
        btnS5.Text = "5"
        ToolTip1.SetToolTip(btnS5, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS6.Location = New System.Drawing.Point(8, 160)
        btnS6.Name = "btnS6"
        btnS6.Size = New System.Drawing.Size(24, 24)
        btnS6.TabIndex = 6
        btnS6.Text = "6"
        ToolTip1.SetToolTip(btnS6, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS7.Location = New System.Drawing.Point(8, 184)
        btnS7.Name = "btnS7"
        btnS7.Size = New System.Drawing.Size(24, 24)
        btnS7.TabIndex = 7
        btnS7.Text = "7"
        ToolTip1.SetToolTip(btnS7, "Supercategoría.  Clic para asignar tipo de plu.")
        btnS8.Location = New System.Drawing.Point(8, 208)
        btnS8.Name = "btnS8"
        btnS8.Size = New System.Drawing.Size(24, 24)
        btnS8.TabIndex = 8
        btnS8.Text = "8"
        ToolTip1.SetToolTip(btnS8, "Supercategoría.  Clic para asignar tipo de plu.")
        lblS1.ForeColor = System.Drawing.Color.DimGray
        lblS1.Location = New System.Drawing.Point(40, 40)
        lblS1.Name = "lblS1"
        lblS1.Size = New System.Drawing.Size(56, 24)
        lblS1.TabIndex = 8
        lblS1.Text = "S1"
        lblS1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS1, "Clasificación asignada a la supercategoría")
        lblS2.ForeColor = System.Drawing.Color.DimGray
        lblS2.Location = New System.Drawing.Point(40, 64)
        lblS2.Name = "lblS2"
        lblS2.Size = New System.Drawing.Size(56, 24)
        lblS2.TabIndex = 9
        lblS2.Text = "S2"
        lblS2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS2, "Clasificación asignada a la supercategoría")
        lblS3.ForeColor = System.Drawing.Color.DimGray
        lblS3.Location = New System.Drawing.Point(40, 88)
        lblS3.Name = "lblS3"
        lblS3.Size = New System.Drawing.Size(56, 24)
        lblS3.TabIndex = 10
        lblS3.Text = "S3"
        lblS3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS3, "Clasificación asignada a la supercategoría")
        lblS4.ForeColor = System.Drawing.Color.DimGray
        lblS4.Location = New System.Drawing.Point(40, 112)
        lblS4.Name = "lblS4"
        lblS4.Size = New System.Drawing.Size(56, 24)
        lblS4.TabIndex = 11
        lblS4.Text = "S4"
        lblS4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS4, "Clasificación asignada a la supercategoría")
        lblS5.ForeColor = System.Drawing.Color.DimGray
        lblS5.Location = New System.Drawing.Point(40, 136)
        lblS5.Name = "lblS5"
        lblS5.Size = New System.Drawing.Size(56, 24)
        lblS5.TabIndex = 12
        lblS5.Text = "S5"
        lblS5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS5, "Clasificación asignada a la supercategoría")
        lblS6.ForeColor = System.Drawing.Color.DimGray
        lblS6.Location = New System.Drawing.Point(40, 160)
        lblS6.Name = "lblS6"
        lblS6.Size = New System.Drawing.Size(56, 24)
        lblS6.TabIndex = 13
        lblS6.Text = "S6"
        lblS6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS6, "Clasificación asignada a la supercategoría")
        lblS7.ForeColor = System.Drawing.Color.DimGray
        lblS7.Location = New System.Drawing.Point(40, 184)
        lblS7.Name = "lblS7"
        lblS7.Size = New System.Drawing.Size(56, 24)
        lblS7.TabIndex = 14
        lblS7.Text = "S7"
        lblS7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS7, "Clasificación asignada a la supercategoría")
        lblS8.ForeColor = System.Drawing.Color.DimGray
        lblS8.Location = New System.Drawing.Point(40, 208)
        lblS8.Name = "lblS8"
        lblS8.Size = New System.Drawing.Size(56, 24)
        lblS8.TabIndex = 15
        lblS8.Text = "S8"
        lblS8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(lblS8, "Clasificación asignada a la supercategoría")
        cmbTipo.DisplayMember = "0"
        cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbTipo.Location = New System.Drawing.Point(8, 17)
        cmbTipo.Name = "cmbTipo"
        cmbTipo.Size = New System.Drawing.Size(88, 21)
        cmbTipo.TabIndex = 0
        ToolTip1.SetToolTip(cmbTipo, "Clasificación de plu")
        cmbTipo.ValueMember = "0"
        Label29.Location = New System.Drawing.Point(6, 168)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(100, 21)
        Label29.TabIndex = 79
        Label29.Text = "Código seguridad"
        Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label29, "Código de seguridad")
        GroupBox5.Controls.Add(Label20)
        GroupBox5.Controls.Add(nud2)
        GroupBox5.Controls.Add(Label19)
        GroupBox5.Controls.Add(Label18)
        GroupBox5.Controls.Add(Label17)
        GroupBox5.Controls.Add(nud1)
        GroupBox5.Location = New System.Drawing.Point(387, 6)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(133, 101)
        GroupBox5.TabIndex = 23
        GroupBox5.TabStop = False
        GroupBox5.Text = "Administrador de mesas"
        ToolTip1.SetToolTip(GroupBox5, "Administrador de mesas")
        Label20.AutoSize = True
        Label20.Location = New System.Drawing.Point(72, 19)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(44, 13)
        Label20.TabIndex = 5
        Label20.Text = "Minutos"
        nud2.Location = New System.Drawing.Point(72, 56)
        nud2.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        nud2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nud2.Name = "nud2"
        nud2.Size = New System.Drawing.Size(43, 20)
        nud2.TabIndex = 1
        nud2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(nud2, "Minutos.  Menor a.")
        nud2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Label19.AutoSize = True
        Label19.BackColor = System.Drawing.Color.Red
        Label19.ForeColor = System.Drawing.Color.White
        Label19.Location = New System.Drawing.Point(20, 78)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(53, 13)
        Label19.TabIndex = 3
        Label19.Text = "Rojo      >"
        ToolTip1.SetToolTip(Label19, "Color de mesa si es mayor o igual al tiempo especificado")
        Label18.AutoSize = True
        Label18.BackColor = System.Drawing.Color.Yellow
        Label18.Location = New System.Drawing.Point(20, 59)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(52, 13)
        Label18.TabIndex = 2
        Label18.Text = "Amarillo <"
        ToolTip1.SetToolTip(Label18, "Color de mesa si es menor al tiempo especificado")
        Label17.AutoSize = True
        Label17.BackColor = System.Drawing.Color.Green
        Label17.ForeColor = System.Drawing.Color.White
        Label17.Location = New System.Drawing.Point(20, 39)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(53, 13)
        Label17.TabIndex = 1
        Label17.Text = "Verde    <"
        ToolTip1.SetToolTip(Label17, "Color de mesa si es menor al tiempo especificado")
        nud1.Location = New System.Drawing.Point(72, 35)
        nud1.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        nud1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nud1.Name = "nud1"
        nud1.Size = New System.Drawing.Size(43, 20)
        nud1.TabIndex = 0
        nud1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(nud1, "Minutos.  Menor a.")
        nud1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        txtCmsGrl.Location = New System.Drawing.Point(106, 127)
        txtCmsGrl.MaxLength = 8
        txtCmsGrl.Name = "txtCmsGrl"
        txtCmsGrl.Size = New System.Drawing.Size(33, 20)
        txtCmsGrl.TabIndex = 6
        txtCmsGrl.Text = "99.99"
        txtCmsGrl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtCmsGrl, "Porcentaje de venta de plus sujetos a comisión de meseros")
        chkAgrCB.AutoSize = True
        chkAgrCB.Location = New System.Drawing.Point(276, 297)
        chkAgrCB.Name = "chkAgrCB"
        chkAgrCB.Size = New System.Drawing.Size(96, 17)
        chkAgrCB.TabIndex = 149
        chkAgrCB.Text = "Agregar al final"
        ToolTip1.SetToolTip(chkAgrCB, "Agregar código de barras al final del ticket")
        chkAgrCB.UseVisualStyleBackColor = True
        Label9.Location = New System.Drawing.Point(6, 85)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(100, 20)
        Label9.TabIndex = 60
        Label9.Text = "Folio Sat"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label9, "Folio Sat")
        txtFolSat.Location = New System.Drawing.Point(106, 85)
        txtFolSat.MaxLength = 6
        txtFolSat.Name = "txtFolSat"
        txtFolSat.Size = New System.Drawing.Size(44, 20)
        txtFolSat.TabIndex = 4
        txtFolSat.Text = "0"
        txtFolSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtFolSat, "Folio fiscal Sat")
        chkSolo91Tc.AutoSize = True
        chkSolo91Tc.Location = New System.Drawing.Point(244, 234)
        chkSolo91Tc.Name = "chkSolo91Tc"
        chkSolo91Tc.Size = New System.Drawing.Size(134, 17)
        chkSolo91Tc.TabIndex = 152
        chkSolo91Tc.Text = "Sólo efectivo + tarjetas"
        ToolTip1.SetToolTip(chkSolo91Tc, "Sólo considerar efectivo neto + tarjetas de crédito.")
        chkSolo91Tc.UseVisualStyleBackColor = True
        Label16.Location = New System.Drawing.Point(6, 105)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(100, 21)
        Label16.TabIndex = 69
        Label16.Text = "Impresora Servidor"
        Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label16, "Ruta de la Impresora para generar reportes pos en pdf. En servidor y mantenimient" &
        "o.")
        txtImpSvr.Location = New System.Drawing.Point(106, 106)
        txtImpSvr.MaxLength = 80
        txtImpSvr.Name = "txtImpSvr"
        txtImpSvr.Size = New System.Drawing.Size(233, 20)
        txtImpSvr.TabIndex = 5
        txtImpSvr.Text = "\\PcServidor\PP8000"
        ToolTip1.SetToolTip(txtImpSvr, "Ruta de la Impresora para generar reportes pos en pdf. En servidor y mantenimient" &
        "o.. \\NombrePc\Impresor")
        txtPswKio.Location = New System.Drawing.Point(68, 31)
        txtPswKio.MaxLength = 80
        txtPswKio.Name = "txtPswKio"
        txtPswKio.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtPswKio.Size = New System.Drawing.Size(73, 20)
        txtPswKio.TabIndex = 25
        ToolTip1.SetToolTip(txtPswKio, "Contraseña para salir")
        nupKio.Location = New System.Drawing.Point(12, 31)
        nupKio.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        nupKio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        nupKio.Name = "nupKio"
        nupKio.Size = New System.Drawing.Size(43, 20)
        nupKio.TabIndex = 13
        nupKio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(nupKio, "Segundos para banner en kiosco.")
        nupKio.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Label51.Location = New System.Drawing.Point(6, 15)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(57, 16)
        Label51.TabIndex = 152
        Label51.Text = "Segundos"
        ToolTip1.SetToolTip(Label51, "Segundos para banner en kiosco.")
        Label48.Location = New System.Drawing.Point(68, 14)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(73, 16)
        Label48.TabIndex = 153
        Label48.Text = "Contraseña"
        ToolTip1.SetToolTip(Label48, "Contraseña para salir")
        Label52.Location = New System.Drawing.Point(6, 342)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(76, 20)
        Label52.TabIndex = 153
        Label52.Text = "Tiempo aire"
        Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label52, "Tiempo aire")
        Label52.UseCompatibleTextRendering = True
        Label23.Location = New System.Drawing.Point(6, 147)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(100, 21)
        Label23.TabIndex = 72
        Label23.Text = "Sucursal"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label23, "Número de sucursal 000 a 999")
        txtRutImp.Location = New System.Drawing.Point(6, 18)
        txtRutImp.MaxLength = 80
        txtRutImp.Name = "txtRutImp"
        txtRutImp.Size = New System.Drawing.Size(147, 20)
        txtRutImp.TabIndex = 0
        txtRutImp.Text = "\\PcCaja\CAJA"
        ToolTip1.SetToolTip(txtRutImp, "Ruta de impresora a modificar.. \\NombrePc\Impresor")
        btnPos.BackColor = System.Drawing.Color.DodgerBlue
        btnPos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btnPos.ForeColor = System.Drawing.SystemColors.Window
        btnPos.Location = New System.Drawing.Point(6, 40)
        btnPos.Name = "btnPos"
        btnPos.Size = New System.Drawing.Size(70, 35)
        btnPos.TabIndex = 55
        btnPos.Text = "Pos"
        ToolTip1.SetToolTip(btnPos, "Modificar ruta de impresora en todas las terminales POS")
        btnPos.UseVisualStyleBackColor = False
        btnRem.BackColor = System.Drawing.Color.DodgerBlue
        btnRem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btnRem.ForeColor = System.Drawing.SystemColors.Window
        btnRem.Location = New System.Drawing.Point(83, 40)
        btnRem.Name = "btnRem"
        btnRem.Size = New System.Drawing.Size(70, 35)
        btnRem.TabIndex = 56
        btnRem.Text = "Remotos"
        ToolTip1.SetToolTip(btnRem, "Modificar ruta de impresora en todas las impresoras de comandas")
        btnRem.UseVisualStyleBackColor = False
        cmbTieAir.FormattingEnabled = True
        cmbTieAir.Items.AddRange(New Object() {"En DEMO", "En producción"})
        cmbTieAir.Location = New System.Drawing.Point(106, 343)
        cmbTieAir.Name = "cmbTieAir"
        cmbTieAir.Size = New System.Drawing.Size(91, 21)
        cmbTieAir.TabIndex = 154
        cmbTieAir.Text = "En producción"
        ToolTip1.SetToolTip(cmbTieAir, "Tiempo aire")
        GroupBox13.Controls.Add(txtProSug5)
        GroupBox13.Controls.Add(txtProSug4)
        GroupBox13.Controls.Add(Label43)
        GroupBox13.Controls.Add(Label42)
        GroupBox13.Controls.Add(txtProSug3)
        GroupBox13.Controls.Add(Label41)
        GroupBox13.Controls.Add(txtP5)
        GroupBox13.Controls.Add(txtProSug2)
        GroupBox13.Controls.Add(txtP4)
        GroupBox13.Controls.Add(Label40)
        GroupBox13.Controls.Add(txtProSug1)
        GroupBox13.Controls.Add(Label10)
        GroupBox13.Controls.Add(txtP1)
        GroupBox13.Controls.Add(txtP3)
        GroupBox13.Controls.Add(txtP2)
        GroupBox13.Location = New System.Drawing.Point(387, 371)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(133, 129)
        GroupBox13.TabIndex = 24
        GroupBox13.TabStop = False
        GroupBox13.Text = "%  Propina sugerida"
        ToolTip1.SetToolTip(GroupBox13, "Propina sugerida")
        txtProSug5.Location = New System.Drawing.Point(47, 101)
        txtProSug5.MaxLength = 10
        txtProSug5.Name = "txtProSug5"
        txtProSug5.Size = New System.Drawing.Size(75, 20)
        txtProSug5.TabIndex = 9
        txtProSug5.Text = "Propina"
        ToolTip1.SetToolTip(txtProSug5, "Descripción de propina sugerida")
        txtProSug4.Location = New System.Drawing.Point(47, 81)
        txtProSug4.MaxLength = 10
        txtProSug4.Name = "txtProSug4"
        txtProSug4.Size = New System.Drawing.Size(75, 20)
        txtProSug4.TabIndex = 8
        txtProSug4.Text = "Propina"
        ToolTip1.SetToolTip(txtProSug4, "Descripción de propina sugerida")
        Label43.Location = New System.Drawing.Point(10, 101)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(18, 20)
        Label43.TabIndex = 74
        Label43.Text = "5"
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Label43, "Porcentaje de propina sugerida 2")
        Label42.Location = New System.Drawing.Point(10, 81)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(18, 20)
        Label42.TabIndex = 73
        Label42.Text = "4"
        Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Label42, "Porcentaje de propina sugerida 2")
        txtProSug3.Location = New System.Drawing.Point(47, 61)
        txtProSug3.MaxLength = 10
        txtProSug3.Name = "txtProSug3"
        txtProSug3.Size = New System.Drawing.Size(75, 20)
        txtProSug3.TabIndex = 7
        txtProSug3.Text = "Propina"
        ToolTip1.SetToolTip(txtProSug3, "Descripción de propina sugerida")
        Label41.Location = New System.Drawing.Point(10, 61)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(18, 20)
        Label41.TabIndex = 71
        Label41.Text = "3"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Label41, "Porcentaje de propina sugerida 2")
        txtP5.Location = New System.Drawing.Point(28, 101)
        txtP5.MaxLength = 2
        txtP5.Name = "txtP5"
        txtP5.Size = New System.Drawing.Size(19, 20)
        txtP5.TabIndex = 4
        txtP5.Text = "00"
        ToolTip1.SetToolTip(txtP5, "Procentaje de propina incluida 5")
        txtProSug2.Location = New System.Drawing.Point(47, 41)
        txtProSug2.MaxLength = 10
        txtProSug2.Name = "txtProSug2"
        txtProSug2.Size = New System.Drawing.Size(75, 20)
        txtProSug2.TabIndex = 6
        txtProSug2.Text = "Propina"
        ToolTip1.SetToolTip(txtProSug2, "Descripción de propina sugerida")
        txtP4.Location = New System.Drawing.Point(28, 81)
        txtP4.MaxLength = 2
        txtP4.Name = "txtP4"
        txtP4.Size = New System.Drawing.Size(19, 20)
        txtP4.TabIndex = 3
        txtP4.Text = "00"
        ToolTip1.SetToolTip(txtP4, "Procentaje de propina incluida 4")
        Label40.Location = New System.Drawing.Point(10, 41)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(18, 20)
        Label40.TabIndex = 69
        Label40.Text = "2"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Label40, "Porcentaje de propina sugerida 2")
        txtProSug1.Location = New System.Drawing.Point(47, 21)
        txtProSug1.MaxLength = 10
        txtProSug1.Name = "txtProSug1"
        txtProSug1.Size = New System.Drawing.Size(75, 20)
        txtProSug1.TabIndex = 5
        txtProSug1.Text = "Propina"
        ToolTip1.SetToolTip(txtProSug1, "Descripción de propina sugerida")
        Label10.Location = New System.Drawing.Point(10, 21)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(18, 20)
        Label10.TabIndex = 68
        Label10.Text = "1"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Label10, "Porcentaje de propina sugerida 1")
        txtP1.Location = New System.Drawing.Point(28, 21)
        txtP1.MaxLength = 2
        txtP1.Name = "txtP1"
        txtP1.Size = New System.Drawing.Size(19, 20)
        txtP1.TabIndex = 0
        txtP1.Text = "00"
        ToolTip1.SetToolTip(txtP1, "Porcentaje de propina sugerida")
        txtP3.Location = New System.Drawing.Point(28, 61)
        txtP3.MaxLength = 2
        txtP3.Name = "txtP3"
        txtP3.Size = New System.Drawing.Size(19, 20)
        txtP3.TabIndex = 2
        txtP3.Text = "00"
        ToolTip1.SetToolTip(txtP3, "Procentaje de propina incluida 3")
        txtP2.Location = New System.Drawing.Point(28, 41)
        txtP2.MaxLength = 2
        txtP2.Name = "txtP2"
        txtP2.Size = New System.Drawing.Size(19, 20)
        txtP2.TabIndex = 1
        txtP2.Text = "00"
        ToolTip1.SetToolTip(txtP2, "Porcentaje de propina sugerida")
        Label11.Location = New System.Drawing.Point(6, 126)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(100, 21)
        Label11.TabIndex = 70
        Label11.Text = "Comisión Mesero"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label11, "Porcentaje de venta de plus sujetos a comisión de meseros")
        txtSuc.ContextMenuStrip = cmsSuc
        txtSuc.Location = New System.Drawing.Point(106, 148)
        txtSuc.MaxLength = 3
        txtSuc.Name = "txtSuc"
        txtSuc.Size = New System.Drawing.Size(29, 20)
        txtSuc.TabIndex = 9
        ToolTip1.SetToolTip(txtSuc, "Clic derecho.  Consultar sucursales.")
        Label5.Location = New System.Drawing.Point(6, 5)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(100, 20)
        Label5.TabIndex = 53
        Label5.Text = "Cuenta automática"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label5, "Folio inicial para cuenta automática")
        txtCmsDsc.Location = New System.Drawing.Point(105, 320)
        txtCmsDsc.MaxLength = 8
        txtCmsDsc.Name = "txtCmsDsc"
        txtCmsDsc.Size = New System.Drawing.Size(33, 20)
        txtCmsDsc.TabIndex = 23
        txtCmsDsc.Text = "0.00"
        txtCmsDsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtCmsDsc, "Porcentaje de descuento de comisión de la propina en tarjetas de crédito")
        Label21.Location = New System.Drawing.Point(6, 323)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(91, 16)
        Label21.TabIndex = 156
        Label21.Text = "% Comisión TC"
        ToolTip1.SetToolTip(Label21, "Porcentaje de descuento de comisión de la propina en tarjetas de crédito")
        chkPdvC.AutoSize = True
        chkPdvC.Location = New System.Drawing.Point(6, 196)
        chkPdvC.Name = "chkPdvC"
        chkPdvC.Size = New System.Drawing.Size(131, 17)
        chkPdvC.TabIndex = 160
        chkPdvC.Text = "Servidor Pdv en Cedis"
        ToolTip1.SetToolTip(chkPdvC, "Habilitar base de datos de PDV en CEDIS")
        chkPdvC.UseVisualStyleBackColor = True
        chkExhBit.AutoSize = True
        chkExhBit.Location = New System.Drawing.Point(6, 265)
        chkExhBit.Name = "chkExhBit"
        chkExhBit.Size = New System.Drawing.Size(98, 17)
        chkExhBit.TabIndex = 148
        chkExhBit.Text = "Exhibir bitácora"
        ToolTip1.SetToolTip(chkExhBit, "Habilitar exhibir bitácora")
        chkExhBit.UseVisualStyleBackColor = True
        chkBdCnt.AutoSize = True
        chkBdCnt.Location = New System.Drawing.Point(6, 180)
        chkBdCnt.Name = "chkBdCnt"
        chkBdCnt.Size = New System.Drawing.Size(84, 17)
        chkBdCnt.TabIndex = 157
        chkBdCnt.Text = "Contabilidad"
        ToolTip1.SetToolTip(chkBdCnt, "Habilitar base de datos de contabilidad")
        chkBdCnt.UseVisualStyleBackColor = True
        chkCieMan.AutoSize = True
        chkCieMan.Location = New System.Drawing.Point(6, 281)
        chkCieMan.Name = "chkCieMan"
        chkCieMan.Size = New System.Drawing.Size(119, 17)
        chkCieMan.TabIndex = 149
        chkCieMan.Text = "Cierre manual y salir"
        ToolTip1.SetToolTip(chkCieMan, "Habilitar cierre manual")
        chkCieMan.UseVisualStyleBackColor = True
        chkBDCer.AutoSize = True
        chkBDCer.Location = New System.Drawing.Point(6, 20)
        chkBDCer.Name = "chkBDCer"
        chkBDCer.Size = New System.Drawing.Size(81, 17)
        chkBDCer.TabIndex = 143
        chkBDCer.Text = "Certificados"
        ToolTip1.SetToolTip(chkBDCer, "Habilitar base de datos de certificados")
        chkBDCer.UseVisualStyleBackColor = True
        chkLibCon.AutoSize = True
        chkLibCon.Location = New System.Drawing.Point(6, 233)
        chkLibCon.Name = "chkLibCon"
        chkLibCon.Size = New System.Drawing.Size(123, 17)
        chkLibCon.TabIndex = 144
        chkLibCon.Text = "Liberar concurrencia"
        ToolTip1.SetToolTip(chkLibCon, "Habilitar liberar concurrencia")
        chkLibCon.UseVisualStyleBackColor = True
        chkExhVta.AutoSize = True
        chkExhVta.Location = New System.Drawing.Point(6, 249)
        chkExhVta.Name = "chkExhVta"
        chkExhVta.Size = New System.Drawing.Size(92, 17)
        chkExhVta.TabIndex = 146
        chkExhVta.Text = "Exhibir ventas"
        ToolTip1.SetToolTip(chkExhVta, "Habilitar exhibir ventas")
        chkExhVta.UseVisualStyleBackColor = True
        chkBdCxp.AutoSize = True
        chkBdCxp.Location = New System.Drawing.Point(6, 164)
        chkBdCxp.Name = "chkBdCxp"
        chkBdCxp.Size = New System.Drawing.Size(95, 17)
        chkBdCxp.TabIndex = 156
        chkBdCxp.Text = "Cuentas pagar"
        ToolTip1.SetToolTip(chkBdCxp, "Habilitar base de datos de cuentas por pagar")
        chkBdCxp.UseVisualStyleBackColor = True
        chkBDRec.AutoSize = True
        chkBDRec.Location = New System.Drawing.Point(6, 36)
        chkBDRec.Name = "chkBDRec"
        chkBDRec.Size = New System.Drawing.Size(97, 17)
        chkBDRec.TabIndex = 145
        chkBDRec.Text = "Rrecompensas"
        ToolTip1.SetToolTip(chkBDRec, "Habilitar base de datos de recompensas o cliente frecuente")
        chkBDRec.UseVisualStyleBackColor = True
        chkBdWeb.AutoSize = True
        chkBdWeb.Location = New System.Drawing.Point(6, 148)
        chkBdWeb.Name = "chkBdWeb"
        chkBdWeb.Size = New System.Drawing.Size(108, 17)
        chkBdWeb.TabIndex = 155
        chkBdWeb.Text = "Facturación Web"
        ToolTip1.SetToolTip(chkBdWeb, "Habilitar base de datos estadística ventas")
        chkBdWeb.UseVisualStyleBackColor = True
        chkBDRfc.AutoSize = True
        chkBDRfc.Location = New System.Drawing.Point(6, 52)
        chkBDRfc.Name = "chkBDRfc"
        chkBDRfc.Size = New System.Drawing.Size(102, 17)
        chkBDRfc.TabIndex = 147
        chkBDRfc.Text = "Facturación Rfc"
        ToolTip1.SetToolTip(chkBDRfc, "Habilitar base de datos de facturación")
        chkBDRfc.UseVisualStyleBackColor = True
        chkBDAvt.AutoSize = True
        chkBDAvt.Location = New System.Drawing.Point(6, 132)
        chkBDAvt.Name = "chkBDAvt"
        chkBDAvt.Size = New System.Drawing.Size(102, 17)
        chkBDAvt.TabIndex = 154
        chkBDAvt.Text = "Auditoria ventas"
        ToolTip1.SetToolTip(chkBDAvt, "Habilitar base de datos estadística ventas")
        chkBDAvt.UseVisualStyleBackColor = True
        chkBdOpe.AutoSize = True
        chkBdOpe.Location = New System.Drawing.Point(6, 68)
        chkBdOpe.Name = "chkBdOpe"
        chkBdOpe.Size = New System.Drawing.Size(75, 17)
        chkBdOpe.TabIndex = 150
        chkBdOpe.Text = "Operación"
        ToolTip1.SetToolTip(chkBdOpe, "Habilitar base de datos de operación")
        chkBdOpe.UseVisualStyleBackColor = True
        chkBDAnv.AutoSize = True
        chkBDAnv.Location = New System.Drawing.Point(6, 116)
        chkBDAnv.Name = "chkBDAnv"
        chkBDAnv.Size = New System.Drawing.Size(114, 17)
        chkBDAnv.TabIndex = 153
        chkBDAnv.Text = "Estadística ventas"
        ToolTip1.SetToolTip(chkBDAnv, "Habilitar base de datos estadística ventas")
        chkBDAnv.UseVisualStyleBackColor = True
        chkBdNom.AutoSize = True
        chkBdNom.Location = New System.Drawing.Point(6, 84)
        chkBdNom.Name = "chkBdNom"
        chkBdNom.Size = New System.Drawing.Size(62, 17)
        chkBdNom.TabIndex = 151
        chkBdNom.Text = "Nómina"
        ToolTip1.SetToolTip(chkBdNom, "Habilitar base de datos de nómina")
        chkBdNom.UseVisualStyleBackColor = True
        chkBdCxc.AutoSize = True
        chkBdCxc.Location = New System.Drawing.Point(6, 100)
        chkBdCxc.Name = "chkBdCxc"
        chkBdCxc.Size = New System.Drawing.Size(98, 17)
        chkBdCxc.TabIndex = 152
        chkBdCxc.Text = "Cuentas cobrar"
        ToolTip1.SetToolTip(chkBdCxc, "Habilitar base de datos de cuentas por cobrar")
        chkBdCxc.UseVisualStyleBackColor = True
        ChkNoArq.AutoSize = True
        ChkNoArq.Location = New System.Drawing.Point(4, 38)
        ChkNoArq.Name = "ChkNoArq"
        ChkNoArq.Size = New System.Drawing.Size(252, 17)
        ChkNoArq.TabIndex = 172
        ChkNoArq.Text = "No permitir modificar arqueo despues de imprimir"
        ToolTip1.SetToolTip(ChkNoArq, "No permitir modificar arqueo de cajero despues de imprimir")
        ChkNoArq.UseVisualStyleBackColor = True
        chkNoDocZro.AutoSize = True
        chkNoDocZro.Location = New System.Drawing.Point(4, 54)
        chkNoDocZro.Name = "chkNoDocZro"
        chkNoDocZro.Size = New System.Drawing.Size(279, 17)
        chkNoDocZro.TabIndex = 173
        chkNoDocZro.Text = "No exhibir Documentos y Ent/Sal de Efectivo en cero"
        ToolTip1.SetToolTip(chkNoDocZro, "No exhibir Documentos y Entradas/Salidas de Efectivo en cero. En Reportes 15 y 2" &
        "7.")
        chkNoDocZro.UseVisualStyleBackColor = True
        GroupBox6.Controls.Add(txtCms1)
        GroupBox6.Controls.Add(txtCms3)
        GroupBox6.Controls.Add(txtTab)
        GroupBox6.Controls.Add(txtCms2)
        GroupBox6.Controls.Add(Label2)
        GroupBox6.Controls.Add(Label26)
        GroupBox6.Controls.Add(Label28)
        GroupBox6.Controls.Add(Label3)
        GroupBox6.Controls.Add(txtForNot)
        GroupBox6.Controls.Add(lblNomTab)
        GroupBox6.Controls.Add(Label27)
        GroupBox6.Location = New System.Drawing.Point(647, 623)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(362, 32)
        GroupBox6.TabIndex = 79
        GroupBox6.TabStop = False
        GroupBox6.Visible = False
        GroupBox12.Controls.Add(cmbFuente)
        GroupBox12.Controls.Add(Label37)
        GroupBox12.Controls.Add(btnFuente)
        GroupBox12.Location = New System.Drawing.Point(254, 634)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(21, 19)
        GroupBox12.TabIndex = 9
        GroupBox12.TabStop = False
        GroupBox12.Text = "Botones"
        GroupBox12.Visible = False
        btnFuente.BackgroundImage = CType(resources.GetObject("btnFuente.BackgroundImage"), System.Drawing.Image)
        btnFuente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btnFuente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnFuente.ForeColor = System.Drawing.Color.White
        btnFuente.Location = New System.Drawing.Point(76, 12)
        btnFuente.Name = "btnFuente"
        btnFuente.Size = New System.Drawing.Size(120, 60)
        btnFuente.TabIndex = 93
        btnFuente.Text = "COCA COLA"
        btnFuente.UseVisualStyleBackColor = True
        pbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        pbar1.Location = New System.Drawing.Point(0, 657)
        pbar1.Name = "pbar1"
        pbar1.Size = New System.Drawing.Size(1009, 10)
        pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        pbar1.TabIndex = 140
        pbar1.Visible = False
        PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        PicLogo.Location = New System.Drawing.Point(10, 635)
        PicLogo.Name = "PicLogo"
        PicLogo.Size = New System.Drawing.Size(52, 22)
        PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        PicLogo.TabIndex = 156
        PicLogo.TabStop = False
        ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {GuardarToolStripButton, InicializarBDToolStripButton, TablaToolStripButton, InfoToolStripButton, InstanciasToolStripButton, VerificarToolStripButton1, TicketToolStripButton1, ToolStripSeparator1, AuditarToolStripButton2, AuditarCertificadosToolStripButton1, ToolStripSeparator2})
        ToolStrip1.Location = New System.Drawing.Point(0, 28)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New System.Drawing.Size(1009, 44)
        ToolStrip1.TabIndex = 157
        ToolStrip1.Text = "ToolStrip1"
        GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        GuardarToolStripButton.Name = "GuardarToolStripButton"
        GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        GuardarToolStripButton.Text = "&Guardar"
        GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        InicializarBDToolStripButton.Image = CType(resources.GetObject("InicializarBDToolStripButton.Image"), System.Drawing.Image)
        InicializarBDToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        InicializarBDToolStripButton.Name = "InicializarBDToolStripButton"
        InicializarBDToolStripButton.Size = New System.Drawing.Size(57, 41)
        InicializarBDToolStripButton.Text = "&Inicia BD"
        InicializarBDToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        InicializarBDToolStripButton.ToolTipText = "Inicializar Base de Datos"
        TablaToolStripButton.Image = CType(resources.GetObject("TablaToolStripButton.Image"), System.Drawing.Image)
        TablaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        TablaToolStripButton.Name = "TablaToolStripButton"
        TablaToolStripButton.Size = New System.Drawing.Size(39, 41)
        TablaToolStripButton.Text = "&Tabla"
        TablaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        TablaToolStripButton.ToolTipText = "Asignar tabla de precios por tipos"
        InfoToolStripButton.Image = CType(resources.GetObject("InfoToolStripButton.Image"), System.Drawing.Image)
        InfoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        InfoToolStripButton.Name = "InfoToolStripButton"
        InfoToolStripButton.Size = New System.Drawing.Size(32, 41)
        InfoToolStripButton.Text = "In&fo"
        InfoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        InfoToolStripButton.ToolTipText = "Información de la base de Datos"
    End Sub

End Class
