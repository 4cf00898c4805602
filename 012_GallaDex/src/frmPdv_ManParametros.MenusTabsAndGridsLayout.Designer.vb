Partial Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ManParametros))
        '
        'InstanciasToolStripButton
        '
        Me.InstanciasToolStripButton.Image = CType(resources.GetObject("InstanciasToolStripButton.Image"), System.Drawing.Image)
        Me.InstanciasToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InstanciasToolStripButton.Name = "InstanciasToolStripButton"
        Me.InstanciasToolStripButton.Size = New System.Drawing.Size(63, 41)
        Me.InstanciasToolStripButton.Text = "Ins&tancias"
        Me.InstanciasToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InstanciasToolStripButton.ToolTipText = "Asignar instancias"
        '
        'VerificarToolStripButton1
        '
        Me.VerificarToolStripButton1.Image = CType(resources.GetObject("VerificarToolStripButton1.Image"), System.Drawing.Image)
        Me.VerificarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VerificarToolStripButton1.Name = "VerificarToolStripButton1"
        Me.VerificarToolStripButton1.Size = New System.Drawing.Size(53, 41)
        Me.VerificarToolStripButton1.Text = "&Verificar"
        Me.VerificarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VerificarToolStripButton1.ToolTipText = "Verificar conexiones a BD"
        '
        'TicketToolStripButton1
        '
        Me.TicketToolStripButton1.Image = CType(resources.GetObject("TicketToolStripButton1.Image"), System.Drawing.Image)
        Me.TicketToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TicketToolStripButton1.Name = "TicketToolStripButton1"
        Me.TicketToolStripButton1.Size = New System.Drawing.Size(43, 41)
        Me.TicketToolStripButton1.Text = "&Ticket"
        Me.TicketToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TicketToolStripButton1.ToolTipText = "Personalizar ticket"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'AuditarToolStripButton2
        '
        Me.AuditarToolStripButton2.Image = CType(resources.GetObject("AuditarToolStripButton2.Image"), System.Drawing.Image)
        Me.AuditarToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AuditarToolStripButton2.Name = "AuditarToolStripButton2"
        Me.AuditarToolStripButton2.Size = New System.Drawing.Size(50, 41)
        Me.AuditarToolStripButton2.Text = "C&rédito"
        Me.AuditarToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AuditarToolStripButton2.ToolTipText = "Auditar tickets  a crédito"
        '
        'AuditarCertificadosToolStripButton1
        '
        Me.AuditarCertificadosToolStripButton1.Image = CType(resources.GetObject("AuditarCertificadosToolStripButton1.Image"), System.Drawing.Image)
        Me.AuditarCertificadosToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AuditarCertificadosToolStripButton1.Name = "AuditarCertificadosToolStripButton1"
        Me.AuditarCertificadosToolStripButton1.Size = New System.Drawing.Size(74, 41)
        Me.AuditarCertificadosToolStripButton1.Text = "&Certificados"
        Me.AuditarCertificadosToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AuditarCertificadosToolStripButton1.ToolTipText = "Auditar tickets  de certificados"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MasOpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.MenuStrip1.Size = New System.Drawing.Size(1009, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MasOpcionesToolStripMenuItem
        '
        Me.MasOpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarNombreDeSecciónToolStripMenuItem, Me.TokenCashToolStripMenuItem, Me.IniciaFolioSATToolStripMenuItem, Me.ProgramarToolStripMenuItem, Me.ReservacionesToolStripMenuItem, Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem, Me.ResoluciónDePantallaToolStripMenuItem, Me.MensajesEnOperaciónToolStripMenuItem})
        Me.MasOpcionesToolStripMenuItem.Name = "MasOpcionesToolStripMenuItem"
        Me.MasOpcionesToolStripMenuItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MasOpcionesToolStripMenuItem.Size = New System.Drawing.Size(112, 24)
        Me.MasOpcionesToolStripMenuItem.Text = "Más opciones"
        '
        'ModificarNombreDeSecciónToolStripMenuItem
        '
        Me.ModificarNombreDeSecciónToolStripMenuItem.Image = CType(resources.GetObject("ModificarNombreDeSecciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificarNombreDeSecciónToolStripMenuItem.Name = "ModificarNombreDeSecciónToolStripMenuItem"
        Me.ModificarNombreDeSecciónToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.ModificarNombreDeSecciónToolStripMenuItem.Text = "&Modificar nombre de sección"
        '
        'TokenCashToolStripMenuItem
        '
        Me.TokenCashToolStripMenuItem.Image = CType(resources.GetObject("TokenCashToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TokenCashToolStripMenuItem.Name = "TokenCashToolStripMenuItem"
        Me.TokenCashToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.TokenCashToolStripMenuItem.Text = "&Token Cash"
        '
        'IniciaFolioSATToolStripMenuItem
        '
        Me.IniciaFolioSATToolStripMenuItem.Image = CType(resources.GetObject("IniciaFolioSATToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IniciaFolioSATToolStripMenuItem.Name = "IniciaFolioSATToolStripMenuItem"
        Me.IniciaFolioSATToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.IniciaFolioSATToolStripMenuItem.Text = "&Inicia folio SAT"
        '
        'ProgramarToolStripMenuItem
        '
        Me.ProgramarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem, Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem, Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem})
        Me.ProgramarToolStripMenuItem.Image = CType(resources.GetObject("ProgramarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramarToolStripMenuItem.Name = "ProgramarToolStripMenuItem"
        Me.ProgramarToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.ProgramarToolStripMenuItem.Text = "Programar"
        '
        'ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem
        '
        Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Image = CType(resources.GetObject("ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Name = "ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem"
        Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Size = New System.Drawing.Size(394, 24)
        Me.ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem.Text = "Hora de envío de reportes de ventas y auditoria"
        '
        'ProgramaciónDeImpresorasDeComandasToolStripMenuItem
        '
        Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Image = CType(resources.GetObject("ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Name = "ProgramaciónDeImpresorasDeComandasToolStripMenuItem"
        Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Size = New System.Drawing.Size(394, 24)
        Me.ProgramaciónDeImpresorasDeComandasToolStripMenuItem.Text = "Iimpresoras de comandas"
        '
        'ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem
        '
        Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Image = CType(resources.GetObject("ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Name = "ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem"
        Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Size = New System.Drawing.Size(394, 24)
        Me.ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem.Text = "Horario para no aplicar puntos"
        '
        'ReservacionesToolStripMenuItem
        '
        Me.ReservacionesToolStripMenuItem.Image = CType(resources.GetObject("ReservacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReservacionesToolStripMenuItem.Name = "ReservacionesToolStripMenuItem"
        Me.ReservacionesToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.ReservacionesToolStripMenuItem.Text = "Ventas del año anterior y máximo de personas"
        '
        'ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem
        '
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AsignarMesasAZonasToolStripMenuItem, Me.ReservacionesToolStripMenuItem1, Me.AltaDeReservaciones2ToolStripMenuItem, Me.GruposToolStripMenuItem})
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.Image = CType(resources.GetObject("ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.Name = "ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem"
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem.Text = "&Reservaciones"
        '
        'AsignarMesasAZonasToolStripMenuItem
        '
        Me.AsignarMesasAZonasToolStripMenuItem.Image = CType(resources.GetObject("AsignarMesasAZonasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AsignarMesasAZonasToolStripMenuItem.Name = "AsignarMesasAZonasToolStripMenuItem"
        Me.AsignarMesasAZonasToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.AsignarMesasAZonasToolStripMenuItem.Text = "&Asignar mesas a zonas"
        '
        'ReservacionesToolStripMenuItem1
        '
        Me.ReservacionesToolStripMenuItem1.Image = CType(resources.GetObject("ReservacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ReservacionesToolStripMenuItem1.Name = "ReservacionesToolStripMenuItem1"
        Me.ReservacionesToolStripMenuItem1.Size = New System.Drawing.Size(231, 24)
        Me.ReservacionesToolStripMenuItem1.Text = "&Reservaciones"
        '
        'AltaDeReservaciones2ToolStripMenuItem
        '
        Me.AltaDeReservaciones2ToolStripMenuItem.Image = CType(resources.GetObject("AltaDeReservaciones2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeReservaciones2ToolStripMenuItem.Name = "AltaDeReservaciones2ToolStripMenuItem"
        Me.AltaDeReservaciones2ToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.AltaDeReservaciones2ToolStripMenuItem.Text = "&Alta de reservaciones 2"
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.Image = CType(resources.GetObject("GruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.GruposToolStripMenuItem.Text = "&Grupos"
        '
        'ResoluciónDePantallaToolStripMenuItem
        '
        Me.ResoluciónDePantallaToolStripMenuItem.Image = CType(resources.GetObject("ResoluciónDePantallaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResoluciónDePantallaToolStripMenuItem.Name = "ResoluciónDePantallaToolStripMenuItem"
        Me.ResoluciónDePantallaToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.ResoluciónDePantallaToolStripMenuItem.Text = "Resolución de  pantalla"
        '
        'MensajesEnOperaciónToolStripMenuItem
        '
        Me.MensajesEnOperaciónToolStripMenuItem.Image = CType(resources.GetObject("MensajesEnOperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MensajesEnOperaciónToolStripMenuItem.Name = "MensajesEnOperaciónToolStripMenuItem"
        Me.MensajesEnOperaciónToolStripMenuItem.Size = New System.Drawing.Size(384, 24)
        Me.MensajesEnOperaciónToolStripMenuItem.Text = "Mensajes en operación"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Controls.Add(Me.Panel5)
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(994, 529)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Más opciones"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Location = New System.Drawing.Point(678, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(310, 520)
        Me.Panel6.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Location = New System.Drawing.Point(342, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(333, 520)
        Me.Panel5.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.chkPdvC)
        Me.Panel4.Controls.Add(Me.Label54)
        Me.Panel4.Controls.Add(Me.Label53)
        Me.Panel4.Controls.Add(Me.chkExhBit)
        Me.Panel4.Controls.Add(Me.chkBdCnt)
        Me.Panel4.Controls.Add(Me.chkCieMan)
        Me.Panel4.Controls.Add(Me.chkBDCer)
        Me.Panel4.Controls.Add(Me.chkLibCon)
        Me.Panel4.Controls.Add(Me.chkExhVta)
        Me.Panel4.Controls.Add(Me.chkBdCxp)
        Me.Panel4.Controls.Add(Me.chkBDRec)
        Me.Panel4.Controls.Add(Me.chkBdWeb)
        Me.Panel4.Controls.Add(Me.chkBDRfc)
        Me.Panel4.Controls.Add(Me.chkBDAvt)
        Me.Panel4.Controls.Add(Me.chkBdOpe)
        Me.Panel4.Controls.Add(Me.chkBDAnv)
        Me.Panel4.Controls.Add(Me.chkBdNom)
        Me.Panel4.Controls.Add(Me.chkBdCxc)
        Me.Panel4.Location = New System.Drawing.Point(6, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(333, 520)
        Me.Panel4.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Blue
        Me.Label54.Location = New System.Drawing.Point(3, 5)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(118, 13)
        Me.Label54.TabIndex = 159
        Me.Label54.Text = "Habilitar Base de Datos"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Blue
        Me.Label53.Location = New System.Drawing.Point(3, 218)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(122, 13)
        Me.Label53.TabIndex = 158
        Me.Label53.Text = "Servisor Punto de Venta"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(994, 529)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.chkResEys)
        Me.Panel3.Controls.Add(Me.chkNoDocZro)
        Me.Panel3.Controls.Add(Me.ChkNoArq)
        Me.Panel3.Controls.Add(Me.chkEfeCaj)
        Me.Panel3.Controls.Add(Me.chkNoImp09)
        Me.Panel3.Controls.Add(Me.chkBorTab)
        Me.Panel3.Controls.Add(Me.chkBorGpo)
        Me.Panel3.Controls.Add(Me.chkBorIns)
        Me.Panel3.Controls.Add(Me.chkActCto)
        Me.Panel3.Controls.Add(Me.chkBorRec)
        Me.Panel3.Controls.Add(Me.chkCieAut)
        Me.Panel3.Controls.Add(Me.chkReEnv)
        Me.Panel3.Controls.Add(Me.chkIniFol)
        Me.Panel3.Controls.Add(Me.chkNoCieCtaAbi)
        Me.Panel3.Controls.Add(Me.chkActLin)
        Me.Panel3.Controls.Add(Me.chkPrgImp)
        Me.Panel3.Location = New System.Drawing.Point(684, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(304, 520)
        Me.Panel3.TabIndex = 157
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.chkTodEmp)
        Me.Panel2.Controls.Add(Me.chkSolArq)
        Me.Panel2.Controls.Add(Me.chkEnvRep)
        Me.Panel2.Controls.Add(Me.chkNomSuc)
        Me.Panel2.Controls.Add(Me.chkPorLoc)
        Me.Panel2.Controls.Add(Me.chkEsTab)
        Me.Panel2.Controls.Add(Me.ChkNoBakNotas)
        Me.Panel2.Controls.Add(Me.chkNoImp)
        Me.Panel2.Controls.Add(Me.chkNoAbrCaj92)
        Me.Panel2.Controls.Add(Me.chkHabEPT)
        Me.Panel2.Controls.Add(Me.chkEpTip)
        Me.Panel2.Controls.Add(Me.chkAdi)
        Me.Panel2.Controls.Add(Me.chkNoIvaPun)
        Me.Panel2.Controls.Add(Me.chkSolDoc)
        Me.Panel2.Controls.Add(Me.chkSalVen)
        Me.Panel2.Controls.Add(Me.chkRes)
        Me.Panel2.Controls.Add(Me.chkResMes)
        Me.Panel2.Controls.Add(Me.lblImp2)
        Me.Panel2.Controls.Add(Me.lblImp1)
        Me.Panel2.Controls.Add(Me.chkImpCie)
        Me.Panel2.Controls.Add(Me.chkEnr2da)
        Me.Panel2.Controls.Add(Me.chkCmd)
        Me.Panel2.Controls.Add(Me.chkNip)
        Me.Panel2.Controls.Add(Me.chkMskPun)
        Me.Panel2.Controls.Add(Me.chkEstPun)
        Me.Panel2.Controls.Add(Me.chkMskCer)
        Me.Panel2.Controls.Add(Me.chkCtaAlfa)
        Me.Panel2.Controls.Add(Me.chkSolHueDig)
        Me.Panel2.Controls.Add(Me.chkSolEfeArq)
        Me.Panel2.Controls.Add(Me.picTmr)
        Me.Panel2.Controls.Add(Me.chkBakEsp)
        Me.Panel2.Controls.Add(Me.chkValPun)
        Me.Panel2.Controls.Add(Me.chkValCer)
        Me.Panel2.Controls.Add(Me.chkNoUno)
        Me.Panel2.Controls.Add(Me.chkCmdCon)
        Me.Panel2.Location = New System.Drawing.Point(345, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(333, 520)
        Me.Panel2.TabIndex = 157
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.chkNoAgr)
        Me.Panel1.Controls.Add(Me.chkNbRss)
        Me.Panel1.Controls.Add(Me.chkExhNotCom)
        Me.Panel1.Controls.Add(Me.chkIniSvrImp)
        Me.Panel1.Controls.Add(Me.chkNoActImg)
        Me.Panel1.Controls.Add(Me.chkNomCE)
        Me.Panel1.Controls.Add(Me.chkNoExhDatEnCmd)
        Me.Panel1.Controls.Add(Me.chkNoDatGrl)
        Me.Panel1.Controls.Add(Me.chkSvrCmd)
        Me.Panel1.Controls.Add(Me.chkNoValRfc)
        Me.Panel1.Controls.Add(Me.chkNoExhNomAsig)
        Me.Panel1.Controls.Add(Me.chkTodSuc)
        Me.Panel1.Controls.Add(Me.chkPlat)
        Me.Panel1.Controls.Add(Me.chkCmdSepNot)
        Me.Panel1.Controls.Add(Me.chkNoCmdCons)
        Me.Panel1.Controls.Add(Me.chkNoSal)
        Me.Panel1.Controls.Add(Me.chkNoCms)
        Me.Panel1.Controls.Add(Me.chkNoExhTipEnCmd)
        Me.Panel1.Controls.Add(Me.chkRepCmd)
        Me.Panel1.Controls.Add(Me.chkIvaNo)
        Me.Panel1.Controls.Add(Me.chkAgrCmb)
        Me.Panel1.Controls.Add(Me.chkNoExhTipEnNot)
        Me.Panel1.Controls.Add(Me.chkBonCms)
        Me.Panel1.Controls.Add(Me.chkImpAdi)
        Me.Panel1.Controls.Add(Me.chkIniEnrAlt)
        Me.Panel1.Controls.Add(Me.chkBKnoVta)
        Me.Panel1.Controls.Add(Me.chkNoExhNomAsigCmd)
        Me.Panel1.Controls.Add(Me.chkEnrAlt)
        Me.Panel1.Controls.Add(Me.chkAlert)
        Me.Panel1.Controls.Add(Me.chkEnvRepAud)
        Me.Panel1.Controls.Add(Me.chkExhSuc)
        Me.Panel1.Controls.Add(Me.chkEyS)
        Me.Panel1.Location = New System.Drawing.Point(6, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(333, 520)
        Me.Panel1.TabIndex = 157
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.txtCmsDsc)
        Me.TabPage1.Controls.Add(Me.txtSuc)
        Me.TabPage1.Controls.Add(Me.txtImpSvr)
        Me.TabPage1.Controls.Add(Me.txtFolSat)
        Me.TabPage1.Controls.Add(Me.txtCmsGrl)
        Me.TabPage1.Controls.Add(Me.txtQRCode)
        Me.TabPage1.Controls.Add(Me.txtCodSeg)
        Me.TabPage1.Controls.Add(Me.txtCobExc)
        Me.TabPage1.Controls.Add(Me.txtPunReq)
        Me.TabPage1.Controls.Add(Me.txtHorCie)
        Me.TabPage1.Controls.Add(Me.txtPos)
        Me.TabPage1.Controls.Add(Me.txtCtaAut)
        Me.TabPage1.Controls.Add(Me.txtSvrBak)
        Me.TabPage1.Controls.Add(Me.txtTc)
        Me.TabPage1.Controls.Add(Me.TxtHor1)
        Me.TabPage1.Controls.Add(Me.txtHor2)
        Me.TabPage1.Controls.Add(Me.txtIva)
        Me.TabPage1.Controls.Add(Me.txtTkt)
        Me.TabPage1.Controls.Add(Me.txtAbo)
        Me.TabPage1.Controls.Add(Me.txtProPor)
        Me.TabPage1.Controls.Add(Me.txtProDes)
        Me.TabPage1.Controls.Add(Me.txtCar)
        Me.TabPage1.Controls.Add(Me.txtDiaBak)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.GroupBox13)
        Me.TabPage1.Controls.Add(Me.cmbTieAir)
        Me.TabPage1.Controls.Add(Me.fraModImp)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.chkSolo91Tc)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.chkAgrCB)
        Me.TabPage1.Controls.Add(Me.lblSuc)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox15)
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbAcumPun)
        Me.TabPage1.Controls.Add(Me.GroupBox10)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.nudMinImp)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(994, 529)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Parámetros"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(140, 131)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(15, 13)
        Me.Label22.TabIndex = 71
        Me.Label22.Text = "%"
        '
        'fraModImp
        '
        Me.fraModImp.Controls.Add(Me.btnRem)
        Me.fraModImp.Controls.Add(Me.btnPos)
        Me.fraModImp.Controls.Add(Me.txtRutImp)
        Me.fraModImp.Location = New System.Drawing.Point(9, 434)
        Me.fraModImp.Name = "fraModImp"
        Me.fraModImp.Size = New System.Drawing.Size(159, 78)
        Me.fraModImp.TabIndex = 35
        Me.fraModImp.TabStop = False
        Me.fraModImp.Text = "Modificar ruta de impresora"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label48)
        Me.GroupBox4.Controls.Add(Me.Label51)
        Me.GroupBox4.Controls.Add(Me.nupKio)
        Me.GroupBox4.Controls.Add(Me.txtPswKio)
        Me.GroupBox4.Location = New System.Drawing.Point(114, 371)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(145, 56)
        Me.GroupBox4.TabIndex = 152
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Kiosco banner"
        '
        'lblSuc
        '
        Me.lblSuc.Location = New System.Drawing.Point(136, 148)
        Me.lblSuc.Name = "lblSuc"
        Me.lblSuc.Size = New System.Drawing.Size(203, 20)
        Me.lblSuc.TabIndex = 77
        Me.lblSuc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(170, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(147, 13)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Pago <= Total debe + importe"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmbTipo)
        Me.GroupBox7.Controls.Add(Me.lblS8)
        Me.GroupBox7.Controls.Add(Me.lblS7)
        Me.GroupBox7.Controls.Add(Me.lblS6)
        Me.GroupBox7.Controls.Add(Me.lblS5)
        Me.GroupBox7.Controls.Add(Me.lblS4)
        Me.GroupBox7.Controls.Add(Me.lblS3)
        Me.GroupBox7.Controls.Add(Me.lblS2)
        Me.GroupBox7.Controls.Add(Me.lblS1)
        Me.GroupBox7.Controls.Add(Me.btnS8)
        Me.GroupBox7.Controls.Add(Me.btnS7)
        Me.GroupBox7.Controls.Add(Me.btnS6)
        Me.GroupBox7.Controls.Add(Me.btnS5)
        Me.GroupBox7.Controls.Add(Me.btnS4)
        Me.GroupBox7.Controls.Add(Me.btnS3)
        Me.GroupBox7.Controls.Add(Me.btnS2)
        Me.GroupBox7.Controls.Add(Me.btnS1)
        Me.GroupBox7.Location = New System.Drawing.Point(387, 113)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(105, 237)
        Me.GroupBox7.TabIndex = 22
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Clasificación Sup"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label50)
        Me.GroupBox15.Controls.Add(Me.txtLicCer)
        Me.GroupBox15.Controls.Add(Me.txtLicPun)
        Me.GroupBox15.Controls.Add(Me.Label49)
        Me.GroupBox15.Location = New System.Drawing.Point(9, 370)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(94, 58)
        Me.GroupBox15.TabIndex = 8
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Validar tarjeta"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.btnAct)
        Me.GroupBox14.Controls.Add(Me.Label46)
        Me.GroupBox14.Controls.Add(Me.dtpFec)
        Me.GroupBox14.Location = New System.Drawing.Point(191, 434)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(146, 78)
        Me.GroupBox14.TabIndex = 142
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Actualizar Fecha en la BD"
        Me.GroupBox14.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.fraPunPor)
        Me.GroupBox10.Controls.Add(Me.fraCatPor)
        Me.GroupBox10.Controls.Add(Me.cmbCanjPun)
        Me.GroupBox10.Controls.Add(Me.fraPunImp)
        Me.GroupBox10.Location = New System.Drawing.Point(526, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(357, 494)
        Me.GroupBox10.TabIndex = 25
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Canjear puntos"
        '
        'fraPunPor
        '
        Me.fraPunPor.Controls.Add(Me.lblReg3)
        Me.fraPunPor.Controls.Add(Me.grdPunPor)
        Me.fraPunPor.Controls.Add(Me.txtPun3)
        Me.fraPunPor.Controls.Add(Me.txtPor3)
        Me.fraPunPor.Controls.Add(Me.cmbPunPor)
        Me.fraPunPor.ForeColor = System.Drawing.Color.Red
        Me.fraPunPor.Location = New System.Drawing.Point(181, 55)
        Me.fraPunPor.Name = "fraPunPor"
        Me.fraPunPor.Size = New System.Drawing.Size(169, 134)
        Me.fraPunPor.TabIndex = 84
        Me.fraPunPor.TabStop = False
        Me.fraPunPor.Text = "3. Puntos - Porcentaje"
        '
        'grdPunPor
        '
        Me.grdPunPor.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPunPor.CaptionVisible = False
        Me.grdPunPor.DataMember = ""
        Me.grdPunPor.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPunPor.Location = New System.Drawing.Point(6, 40)
        Me.grdPunPor.Name = "grdPunPor"
        Me.grdPunPor.ReadOnly = True
        Me.grdPunPor.Size = New System.Drawing.Size(157, 73)
        Me.grdPunPor.TabIndex = 85
        Me.grdPunPor.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AllowSorting = False
        Me.DataGridTableStyle3.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdPunPor
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tabPunPor"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'fraCatPor
        '
        Me.fraCatPor.Controls.Add(Me.lblReg1)
        Me.fraCatPor.Controls.Add(Me.grdCatPor)
        Me.fraCatPor.Controls.Add(Me.txtPor)
        Me.fraCatPor.Controls.Add(Me.cmbCatPor)
        Me.fraCatPor.ForeColor = System.Drawing.Color.Red
        Me.fraCatPor.Location = New System.Drawing.Point(6, 55)
        Me.fraCatPor.Name = "fraCatPor"
        Me.fraCatPor.Size = New System.Drawing.Size(169, 201)
        Me.fraCatPor.TabIndex = 80
        Me.fraCatPor.TabStop = False
        Me.fraCatPor.Text = "1. Categoría - Porcentaje"
        '
        'grdCatPor
        '
        Me.grdCatPor.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCatPor.CaptionForeColor = System.Drawing.Color.White
        Me.grdCatPor.CaptionVisible = False
        Me.grdCatPor.DataMember = ""
        Me.grdCatPor.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCatPor.Location = New System.Drawing.Point(5, 41)
        Me.grdCatPor.Name = "grdCatPor"
        Me.grdCatPor.ReadOnly = True
        Me.grdCatPor.Size = New System.Drawing.Size(90, 139)
        Me.grdCatPor.TabIndex = 87
        Me.grdCatPor.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCatPor
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCatPor"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'fraPunImp
        '
        Me.fraPunImp.Controls.Add(Me.lblReg2)
        Me.fraPunImp.Controls.Add(Me.grdPunImp)
        Me.fraPunImp.Controls.Add(Me.txtPun)
        Me.fraPunImp.Controls.Add(Me.txtImp)
        Me.fraPunImp.Controls.Add(Me.cmbPunImp)
        Me.fraPunImp.ForeColor = System.Drawing.Color.Red
        Me.fraPunImp.Location = New System.Drawing.Point(6, 262)
        Me.fraPunImp.Name = "fraPunImp"
        Me.fraPunImp.Size = New System.Drawing.Size(169, 135)
        Me.fraPunImp.TabIndex = 83
        Me.fraPunImp.TabStop = False
        Me.fraPunImp.Text = "2. Puntos - Importe"
        '
        'grdPunImp
        '
        Me.grdPunImp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPunImp.CaptionForeColor = System.Drawing.Color.White
        Me.grdPunImp.CaptionVisible = False
        Me.grdPunImp.DataMember = ""
        Me.grdPunImp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPunImp.Location = New System.Drawing.Point(6, 40)
        Me.grdPunImp.Name = "grdPunImp"
        Me.grdPunImp.ReadOnly = True
        Me.grdPunImp.Size = New System.Drawing.Size(157, 73)
        Me.grdPunImp.TabIndex = 90
        Me.grdPunImp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AllowSorting = False
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdPunImp
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DataGridTableStyle2.MappingName = "tabPunImp"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(156, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(147, 13)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "     Folio inicial.  Ejem: 001000"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(218, 127)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(51, 21)
        Me.Label39.TabIndex = 103
        Me.Label39.Text = "Horario"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(218, 168)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(92, 21)
        Me.Label36.TabIndex = 104
        Me.Label36.Text = "Tickets consumo"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(7, 73)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1002, 555)
        Me.TabControl1.TabIndex = 155
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Cve"
        Me.DataGridTextBoxColumn6.MappingName = "aCve"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 30
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn7.Format = "##0"
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Puntos ."
        Me.DataGridTextBoxColumn7.MappingName = "aPun"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.ReadOnly = True
        Me.DataGridTextBoxColumn7.Width = 50
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn8.Format = "##0.0000"
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Porc ."
        Me.DataGridTextBoxColumn8.MappingName = "aPor"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.ReadOnly = True
        Me.DataGridTextBoxColumn8.Width = 65
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Cve"
        Me.DataGridTextBoxColumn1.MappingName = "aCve"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 30
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn2.Format = "##0.00"
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Porc ."
        Me.DataGridTextBoxColumn2.MappingName = "aPor"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = 45
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Cve"
        Me.DataGridTextBoxColumn3.MappingName = "aCve"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 30
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn4.Format = "##0"
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Puntos ."
        Me.DataGridTextBoxColumn4.MappingName = "aPun"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.ReadOnly = True
        Me.DataGridTextBoxColumn4.Width = 50
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn5.Format = "#,##0.00"
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Importe ."
        Me.DataGridTextBoxColumn5.MappingName = "aImp"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.ReadOnly = True
        Me.DataGridTextBoxColumn5.Width = 60
        '
        'ImpPI
        '
        Me.ImpPI.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ImpPI.Format = ""
        Me.ImpPI.FormatInfo = Nothing
        Me.ImpPI.HeaderText = "Importe  ."
        Me.ImpPI.MappingName = "aImp"
        Me.ImpPI.NullText = ""
        Me.ImpPI.ReadOnly = True
        Me.ImpPI.Width = 60
        '
        'PunPI
        '
        Me.PunPI.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PunPI.Format = "##0"
        Me.PunPI.FormatInfo = Nothing
        Me.PunPI.HeaderText = "Puntos  ."
        Me.PunPI.MappingName = "aPun"
        Me.PunPI.NullText = ""
        Me.PunPI.ReadOnly = True
        Me.PunPI.Width = 45
        '
        'CvePI
        '
        Me.CvePI.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvePI.Format = ""
        Me.CvePI.FormatInfo = Nothing
        Me.CvePI.HeaderText = "Cve"
        Me.CvePI.MappingName = "aCve"
        Me.CvePI.NullText = ""
        Me.CvePI.ReadOnly = True
        Me.CvePI.Width = 35
        '
        'Porc
        '
        Me.Porc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Porc.Format = ""
        Me.Porc.FormatInfo = Nothing
        Me.Porc.HeaderText = "%  ."
        Me.Porc.MappingName = "aPor"
        Me.Porc.NullText = ""
        Me.Porc.ReadOnly = True
        Me.Porc.Width = 45
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Cat"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 35
        '
        'PorPP
        '
        Me.PorPP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorPP.Format = "##0.00"
        Me.PorPP.FormatInfo = Nothing
        Me.PorPP.HeaderText = "%  ."
        Me.PorPP.MappingName = "aPor"
        Me.PorPP.NullText = ""
        Me.PorPP.ReadOnly = True
        Me.PorPP.Width = 60
        '
        'PunPP
        '
        Me.PunPP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PunPP.Format = "##0"
        Me.PunPP.FormatInfo = Nothing
        Me.PunPP.HeaderText = "Puntos  ."
        Me.PunPP.MappingName = "aPun"
        Me.PunPP.NullText = ""
        Me.PunPP.ReadOnly = True
        Me.PunPP.Width = 45
        '
        'CvePP
        '
        Me.CvePP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvePP.Format = ""
        Me.CvePP.FormatInfo = Nothing
        Me.CvePP.HeaderText = "Cve"
        Me.CvePP.MappingName = "aCve"
        Me.CvePP.NullText = ""
        Me.CvePP.ReadOnly = True
        Me.CvePP.Width = 35
        '
        'chkResEys
        '
        Me.chkResEys.AutoSize = True
        Me.chkResEys.Location = New System.Drawing.Point(4, 70)
        Me.chkResEys.Name = "chkResEys"
        Me.chkResEys.Size = New System.Drawing.Size(261, 17)
        Me.chkResEys.TabIndex = 174
        Me.chkResEys.Text = "En arqueo restar Ent/Sal de efectivo a lo cobrado"
        Me.ToolTip1.SetToolTip(Me.chkResEys, "En arqueo restar entradas y salidas de efectivo a lo cobrado")
        Me.chkResEys.UseVisualStyleBackColor = True
        '
        'frmPdv_ManParametros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.pbar1)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.chkNoEliCtaZro)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.chkIvaTab)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.chkActVerPos)
        Me.Controls.Add(Me.txtSvrCer)
        Me.Controls.Add(Me.chkEnvCta)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmbProRep)
        Me.Controls.Add(Me.txtSvrRec)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtSvrRfc)
        Me.Controls.Add(Me.txtSvrOpe)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPdv_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta Sierra  -  Parámetros"
        Me.cmsSuc.ResumeLayout(False)
        Me.cmsConTab.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConImp1.ResumeLayout(False)
        Me.cmsConImp2.ResumeLayout(False)
        CType(Me.nudMinImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nud2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupKio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.fraModImp.ResumeLayout(False)
        Me.fraModImp.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.fraPunPor.ResumeLayout(False)
        Me.fraPunPor.PerformLayout()
        CType(Me.grdPunPor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCatPor.ResumeLayout(False)
        Me.fraCatPor.PerformLayout()
        CType(Me.grdCatPor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPunImp.ResumeLayout(False)
        Me.fraPunImp.PerformLayout()
        CType(Me.grdPunImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
