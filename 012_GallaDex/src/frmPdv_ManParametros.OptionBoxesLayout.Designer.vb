Partial Class frmPdv_ManParametros
	Inherits System.Windows.Forms.Form
	
	'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_ManParametros))
        '
        'chkNoActImg
        '
        Me.chkNoActImg.Text = "No actualizar imágenes al encender la terminal pos"
        Me.ToolTip1.SetToolTip(Me.chkNoActImg, "No actualizar imágenes al encender la terminal pos. Sólo actualiza  los nuevos bo" & _
                "tones.")
        Me.chkNoActImg.UseVisualStyleBackColor = True
        '
        'chkIniSvrImp
        '
        Me.chkIniSvrImp.AutoSize = True
        Me.chkIniSvrImp.Location = New System.Drawing.Point(5, 390)
        Me.chkIniSvrImp.Name = "chkIniSvrImp"
        Me.chkIniSvrImp.Size = New System.Drawing.Size(300, 17)
        Me.chkIniSvrImp.TabIndex = 11
        Me.chkIniSvrImp.Text = "Iniciar servidor de comandas en cierre diario (para tablets )"
        Me.ToolTip1.SetToolTip(Me.chkIniSvrImp, "Iniciar servidor de comandas en cierre diario (para tablets )")
        Me.chkIniSvrImp.UseVisualStyleBackColor = True
        '
        'chkExhNotCom
        '
        Me.chkExhNotCom.AutoSize = True
        Me.chkExhNotCom.Location = New System.Drawing.Point(5, 6)
        Me.chkExhNotCom.Name = "chkExhNotCom"
        Me.chkExhNotCom.Size = New System.Drawing.Size(261, 17)
        Me.chkExhNotCom.TabIndex = 0
        Me.chkExhNotCom.Text = "DEMO.   Exhibir nota y comanda antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhNotCom, "DEMO.   Exhibir nota y comanda antes de imprimir")
        Me.chkExhNotCom.UseVisualStyleBackColor = True
        '
        'chkNbRss
        '
        Me.chkNbRss.AutoSize = True
        Me.chkNbRss.Location = New System.Drawing.Point(5, 342)
        Me.chkNbRss.Name = "chkNbRss"
        Me.chkNbRss.Size = New System.Drawing.Size(158, 17)
        Me.chkNbRss.TabIndex = 162
        Me.chkNbRss.Text = "No borrar registros sin salida"
        Me.ToolTip1.SetToolTip(Me.chkNbRss, "No borrar registros sin salida")
        Me.chkNbRss.UseVisualStyleBackColor = True
        '
        'chkNoAgr
        '
        Me.chkNoAgr.AutoSize = True
        Me.chkNoAgr.Location = New System.Drawing.Point(5, 500)
        Me.chkNoAgr.Name = "chkNoAgr"
        Me.chkNoAgr.Size = New System.Drawing.Size(302, 17)
        Me.chkNoAgr.TabIndex = 164
        Me.chkNoAgr.Text = "No permitir agregar plus a la nota si ya fue impresa. Aut = 8"
        Me.ToolTip1.SetToolTip(Me.chkNoAgr, "No permitir agregar plus a la nota si ya fue impresa. Aut = 8")
        Me.chkNoAgr.UseVisualStyleBackColor = True
        '
        'chkCmdCon
        '
        Me.chkCmdCon.AutoSize = True
        Me.chkCmdCon.Location = New System.Drawing.Point(5, 22)
        Me.chkCmdCon.Name = "chkCmdCon"
        Me.chkCmdCon.Size = New System.Drawing.Size(191, 17)
        Me.chkCmdCon.TabIndex = 142
        Me.chkCmdCon.Text = "Formato de comanda condensada "
        Me.ToolTip1.SetToolTip(Me.chkCmdCon, "Formato de comanda condensada ")
        Me.chkCmdCon.UseVisualStyleBackColor = True
        '
        'chkNoUno
        '
        Me.chkNoUno.AutoSize = True
        Me.chkNoUno.Location = New System.Drawing.Point(5, 38)
        Me.chkNoUno.Name = "chkNoUno"
        Me.chkNoUno.Size = New System.Drawing.Size(188, 17)
        Me.chkNoUno.TabIndex = 143
        Me.chkNoUno.Text = "No exhibir cantidad 1 en comanda"
        Me.ToolTip1.SetToolTip(Me.chkNoUno, "No exhibir cantidad 1 en comanda")
        Me.chkNoUno.UseVisualStyleBackColor = True
        '
        'chkValCer
        '
        Me.chkValCer.AutoSize = True
        Me.chkValCer.Location = New System.Drawing.Point(5, 118)
        Me.chkValCer.Name = "chkValCer"
        Me.chkValCer.Size = New System.Drawing.Size(162, 17)
        Me.chkValCer.TabIndex = 148
        Me.chkValCer.Text = "Validar tarjeta de certificados"
        Me.ToolTip1.SetToolTip(Me.chkValCer, "Validar tarjeta de certificados")
        Me.chkValCer.UseVisualStyleBackColor = True
        '
        'chkValPun
        '
        Me.chkValPun.AutoSize = True
        Me.chkValPun.Location = New System.Drawing.Point(5, 134)
        Me.chkValPun.Name = "chkValPun"
        Me.chkValPun.Size = New System.Drawing.Size(171, 17)
        Me.chkValPun.TabIndex = 149
        Me.chkValPun.Text = "Validar tarjeta de recompensas"
        Me.ToolTip1.SetToolTip(Me.chkValPun, "Validar tarjeta de recompensas")
        Me.chkValPun.UseVisualStyleBackColor = True
        '
        'chkBakEsp
        '
        Me.chkBakEsp.AutoSize = True
        Me.chkBakEsp.Location = New System.Drawing.Point(5, 166)
        Me.chkBakEsp.Name = "chkBakEsp"
        Me.chkBakEsp.Size = New System.Drawing.Size(283, 17)
        Me.chkBakEsp.TabIndex = 150
        Me.chkBakEsp.Text = "Activar respaldo espejo - Requiere licencia. BK en red."
        Me.ToolTip1.SetToolTip(Me.chkBakEsp, "Activar respaldo espejo - Requiere licencia. Respalda en ruta de respaldo red.")
        Me.chkBakEsp.UseVisualStyleBackColor = True
        '
        'picTmr
        '
        Me.picTmr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picTmr.Image = CType(resources.GetObject("picTmr.Image"), System.Drawing.Image)
        Me.picTmr.Location = New System.Drawing.Point(296, 166)
        Me.picTmr.Name = "picTmr"
        Me.picTmr.Size = New System.Drawing.Size(17, 17)
        Me.picTmr.TabIndex = 8
        Me.picTmr.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picTmr, "Programar intervalo de tiempo")
        Me.picTmr.Visible = False
        '
        'chkSolEfeArq
        '
        Me.chkSolEfeArq.AutoSize = True
        Me.chkSolEfeArq.Location = New System.Drawing.Point(5, 102)
        Me.chkSolEfeArq.Name = "chkSolEfeArq"
        Me.chkSolEfeArq.Size = New System.Drawing.Size(291, 17)
        Me.chkSolEfeArq.TabIndex = 147
        Me.chkSolEfeArq.Text = "Solicitar sólo total efectivo en arqueo sin denomincación"
        Me.ToolTip1.SetToolTip(Me.chkSolEfeArq, "Solicitar sólo total efectivo en arqueo sin denomincación")
        Me.chkSolEfeArq.UseVisualStyleBackColor = True
        '
        'chkSolHueDig
        '
        Me.chkSolHueDig.AutoSize = True
        Me.chkSolHueDig.Location = New System.Drawing.Point(5, 150)
        Me.chkSolHueDig.Name = "chkSolHueDig"
        Me.chkSolHueDig.Size = New System.Drawing.Size(230, 17)
        Me.chkSolHueDig.TabIndex = 152
        Me.chkSolHueDig.Text = "Solicitar huella digital en inicio y fin de turno"
        Me.ToolTip1.SetToolTip(Me.chkSolHueDig, "Solicitar huella digital en inicio y fin de turno")
        Me.chkSolHueDig.UseVisualStyleBackColor = True
        '
        'chkCtaAlfa
        '
        Me.chkCtaAlfa.AutoSize = True
        Me.chkCtaAlfa.Location = New System.Drawing.Point(5, 86)
        Me.chkCtaAlfa.Name = "chkCtaAlfa"
        Me.chkCtaAlfa.Size = New System.Drawing.Size(298, 17)
        Me.chkCtaAlfa.TabIndex = 145
        Me.chkCtaAlfa.Text = "Habilita cuentas alfanuméricas en adminsitrador de mesas"
        Me.ToolTip1.SetToolTip(Me.chkCtaAlfa, "Habilita asignar cuentas alfanuméricas en adminsitrador de mesas")
        Me.chkCtaAlfa.UseVisualStyleBackColor = True
        '
        'chkMskCer
        '
        Me.chkMskCer.AutoSize = True
        Me.chkMskCer.Location = New System.Drawing.Point(5, 182)
        Me.chkMskCer.Name = "chkMskCer"
        Me.chkMskCer.Size = New System.Drawing.Size(222, 17)
        Me.chkMskCer.TabIndex = 153
        Me.chkMskCer.Text = "Utilizar máscara en tarjeta de certificados."
        Me.ToolTip1.SetToolTip(Me.chkMskCer, "Utilizar máscara en tarjeta de certificados.")
        Me.chkMskCer.UseVisualStyleBackColor = True
        '
        'chkEstPun
        '
        Me.chkEstPun.AutoSize = True
        Me.chkEstPun.Location = New System.Drawing.Point(5, 54)
        Me.chkEstPun.Name = "chkEstPun"
        Me.chkEstPun.Size = New System.Drawing.Size(318, 17)
        Me.chkEstPun.TabIndex = 144
        Me.chkEstPun.Text = "Estrategia de puntos. No aplicar puntos en horarios señalados"
        Me.ToolTip1.SetToolTip(Me.chkEstPun, "Estrategia de puntos. No aplicar puntos en horarios señalados")
        Me.chkEstPun.UseVisualStyleBackColor = True
        '
        'chkMskPun
        '
        Me.chkMskPun.AutoSize = True
        Me.chkMskPun.Location = New System.Drawing.Point(5, 198)
        Me.chkMskPun.Name = "chkMskPun"
        Me.chkMskPun.Size = New System.Drawing.Size(200, 17)
        Me.chkMskPun.TabIndex = 154
        Me.chkMskPun.Text = "Utilizar máscara en tarjeta de puntos."
        Me.ToolTip1.SetToolTip(Me.chkMskPun, "Utilizar máscara en tarjeta de puntos.")
        Me.chkMskPun.UseVisualStyleBackColor = True
        '
        'chkNip
        '
        Me.chkNip.AutoSize = True
        Me.chkNip.Location = New System.Drawing.Point(5, 214)
        Me.chkNip.Name = "chkNip"
        Me.chkNip.Size = New System.Drawing.Size(203, 17)
        Me.chkNip.TabIndex = 155
        Me.chkNip.Text = "Solicitar NIP al pagar con certificados"
        Me.ToolTip1.SetToolTip(Me.chkNip, "Solicitar NIP al pagar con certificados")
        Me.chkNip.UseVisualStyleBackColor = True
        '
        'chkCmd
        '
        Me.chkCmd.AutoSize = True
        Me.chkCmd.Location = New System.Drawing.Point(5, 230)
        Me.chkCmd.Name = "chkCmd"
        Me.chkCmd.Size = New System.Drawing.Size(202, 17)
        Me.chkCmd.TabIndex = 156
        Me.chkCmd.Text = "Enviar descripción corta en comanda"
        Me.ToolTip1.SetToolTip(Me.chkCmd, "Enviar descripción corta en comanda")
        Me.chkCmd.UseVisualStyleBackColor = True
        '
        'chkEnr2da
        '
        Me.chkEnr2da.AutoSize = True
        Me.chkEnr2da.Location = New System.Drawing.Point(5, 278)
        Me.chkEnr2da.Name = "chkEnr2da"
        Me.chkEnr2da.Size = New System.Drawing.Size(251, 17)
        Me.chkEnr2da.TabIndex = 0
        Me.chkEnr2da.Text = "ReEnrutar segunda orden enviada de la cuenta"
        Me.ToolTip1.SetToolTip(Me.chkEnr2da, "ReEnrutar segunda orden enviada de la cuenta")
        Me.chkEnr2da.UseVisualStyleBackColor = True
        '
        'chkImpCie
        '
        Me.chkImpCie.AutoSize = True
        Me.chkImpCie.Location = New System.Drawing.Point(5, 246)
        Me.chkImpCie.Name = "chkImpCie"
        Me.chkImpCie.Size = New System.Drawing.Size(217, 17)
        Me.chkImpCie.TabIndex = 157
        Me.chkImpCie.Text = "Imprimir en cierre reportes seleccionados"
        Me.ToolTip1.SetToolTip(Me.chkImpCie, "cierre reportes seleccionados")
        Me.chkImpCie.UseVisualStyleBackColor = True
        '
        'lblImp1
        '
        Me.lblImp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImp1.ContextMenuStrip = Me.cmsConImp1
        Me.lblImp1.Location = New System.Drawing.Point(253, 278)
        Me.lblImp1.Name = "lblImp1"
        Me.lblImp1.Size = New System.Drawing.Size(30, 17)
        Me.lblImp1.TabIndex = 3
        Me.lblImp1.Text = "001"
        Me.lblImp1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblImp1, "Número de impresor.  Clic derecho para consultar.")
        Me.lblImp1.Visible = False
        '
        'cmsConImp1
        '
        Me.cmsConImp1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarImpresorasToolStripMenuItem})
        Me.cmsConImp1.Name = "cmsConImp"
        Me.cmsConImp1.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarImpresorasToolStripMenuItem
        '
        Me.ConsultarImpresorasToolStripMenuItem.Name = "ConsultarImpresorasToolStripMenuItem"
        Me.ConsultarImpresorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarImpresorasToolStripMenuItem.Text = "&Consultar Impresoras"
        '
        'lblImp2
        '
        Me.lblImp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImp2.ContextMenuStrip = Me.cmsConImp2
        Me.lblImp2.Location = New System.Drawing.Point(284, 278)
        Me.lblImp2.Name = "lblImp2"
        Me.lblImp2.Size = New System.Drawing.Size(30, 17)
        Me.lblImp2.TabIndex = 4
        Me.lblImp2.Text = "002"
        Me.lblImp2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblImp2, "Número de impresor.  Clic derecho para consultar.")
        Me.lblImp2.Visible = False
        '
        'cmsConImp2
        '
        Me.cmsConImp2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmsConImp2.Name = "cmsConImp"
        Me.cmsConImp2.Size = New System.Drawing.Size(187, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar Impresoras"
        '
        'chkResMes
        '
        Me.chkResMes.AutoSize = True
        Me.chkResMes.Location = New System.Drawing.Point(5, 262)
        Me.chkResMes.Name = "chkResMes"
        Me.chkResMes.Size = New System.Drawing.Size(176, 17)
        Me.chkResMes.TabIndex = 158
        Me.chkResMes.Text = "Activar reservaciones de mesas"
        Me.ToolTip1.SetToolTip(Me.chkResMes, "Activar reservaciones de mesas")
        Me.chkResMes.UseVisualStyleBackColor = True
        '
        'chkRes
        '
        Me.chkRes.AutoSize = True
        Me.chkRes.Location = New System.Drawing.Point(5, 294)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(172, 17)
        Me.chkRes.TabIndex = 153
        Me.chkRes.Text = "Leer respaldo al instalar ventas"
        Me.ToolTip1.SetToolTip(Me.chkRes, "Leer respaldo al instalar ventas")
        Me.chkRes.UseVisualStyleBackColor = True
        '
        'chkSalVen
        '
        Me.chkSalVen.AutoSize = True
        Me.chkSalVen.Location = New System.Drawing.Point(5, 6)
        Me.chkSalVen.Name = "chkSalVen"
        Me.chkSalVen.Size = New System.Drawing.Size(223, 17)
        Me.chkSalVen.TabIndex = 160
        Me.chkSalVen.Text = "No autorizar crédito si tiene saldo vencido"
        Me.ToolTip1.SetToolTip(Me.chkSalVen, "No autorizar crédito si tiene saldo vencido")
        Me.chkSalVen.UseVisualStyleBackColor = True
        '
        'chkSolDoc
        '
        Me.chkSolDoc.AutoSize = True
        Me.chkSolDoc.Location = New System.Drawing.Point(5, 326)
        Me.chkSolDoc.Name = "chkSolDoc"
        Me.chkSolDoc.Size = New System.Drawing.Size(201, 17)
        Me.chkSolDoc.TabIndex = 154
        Me.chkSolDoc.Text = "Solicitar documentos en pagos a Cxc"
        Me.ToolTip1.SetToolTip(Me.chkSolDoc, "Solicitar documentos en pagos a Cxc")
        Me.chkSolDoc.UseVisualStyleBackColor = True
        '
        'chkNoIvaPun
        '
        Me.chkNoIvaPun.AutoSize = True
        Me.chkNoIvaPun.Location = New System.Drawing.Point(5, 70)
        Me.chkNoIvaPun.Name = "chkNoIvaPun"
        Me.chkNoIvaPun.Size = New System.Drawing.Size(204, 17)
        Me.chkNoIvaPun.TabIndex = 159
        Me.chkNoIvaPun.Text = "No considerar IVA al acumular puntos"
        Me.ToolTip1.SetToolTip(Me.chkNoIvaPun, "No considerar IVA al acumular puntos")
        Me.chkNoIvaPun.UseVisualStyleBackColor = True
        '
        'chkAdi
        '
        Me.chkAdi.AutoSize = True
        Me.chkAdi.Location = New System.Drawing.Point(5, 342)
        Me.chkAdi.Name = "chkAdi"
        Me.chkAdi.Size = New System.Drawing.Size(168, 17)
        Me.chkAdi.TabIndex = 155
        Me.chkAdi.Text = "Habilitar precio en modificador"
        Me.ToolTip1.SetToolTip(Me.chkAdi, "Habilitar precio en modificador")
        Me.chkAdi.UseVisualStyleBackColor = True
        '
        'chkEpTip
        '
        Me.chkEpTip.AutoSize = True
        Me.chkEpTip.Location = New System.Drawing.Point(5, 375)
        Me.chkEpTip.Name = "chkEpTip"
        Me.chkEpTip.Size = New System.Drawing.Size(243, 17)
        Me.chkEpTip.TabIndex = 156
        Me.chkEpTip.Text = "Activar estrategia de precios por tipo de venta"
        Me.ToolTip1.SetToolTip(Me.chkEpTip, "Activar estrategia de precios por tipo de venta")
        Me.chkEpTip.UseVisualStyleBackColor = True
        '
        'chkHabEPT
        '
        Me.chkHabEPT.AutoSize = True
        Me.chkHabEPT.Location = New System.Drawing.Point(5, 358)
        Me.chkHabEPT.Name = "chkHabEPT"
        Me.chkHabEPT.Size = New System.Drawing.Size(256, 17)
        Me.chkHabEPT.TabIndex = 157
        Me.chkHabEPT.Text = "Habilitar forma para estrategia de precios por tipo"
        Me.ToolTip1.SetToolTip(Me.chkHabEPT, "Habilitar forma para estrategia de precios por tipo")
        Me.chkHabEPT.UseVisualStyleBackColor = True
        '
        'chkNoAbrCaj92
        '
        Me.chkNoAbrCaj92.AutoSize = True
        Me.chkNoAbrCaj92.Location = New System.Drawing.Point(5, 391)
        Me.chkNoAbrCaj92.Name = "chkNoAbrCaj92"
        Me.chkNoAbrCaj92.Size = New System.Drawing.Size(297, 17)
        Me.chkNoAbrCaj92.TabIndex = 158
        Me.chkNoAbrCaj92.Text = "No abrir caja si el pago es sólo con tarjeta de crédito (92)."
        Me.ToolTip1.SetToolTip(Me.chkNoAbrCaj92, "No abrir caja si el pago es sólo con tarjeta de crédito (92).")
        Me.chkNoAbrCaj92.UseVisualStyleBackColor = True
        '
        'chkNoImp
        '
        Me.chkNoImp.AutoSize = True
        Me.chkNoImp.Location = New System.Drawing.Point(5, 310)
        Me.chkNoImp.Name = "chkNoImp"
        Me.chkNoImp.Size = New System.Drawing.Size(205, 17)
        Me.chkNoImp.TabIndex = 160
        Me.chkNoImp.Text = "No exhibir importe en cobro al totalizar"
        Me.ToolTip1.SetToolTip(Me.chkNoImp, "No exhibir importe en cobro al totalizar")
        Me.chkNoImp.UseVisualStyleBackColor = True
        '
        'ChkNoBakNotas
        '
        Me.ChkNoBakNotas.AutoSize = True
        Me.ChkNoBakNotas.Location = New System.Drawing.Point(5, 406)
        Me.ChkNoBakNotas.Name = "ChkNoBakNotas"
        Me.ChkNoBakNotas.Size = New System.Drawing.Size(228, 17)
        Me.ChkNoBakNotas.TabIndex = 163
        Me.ChkNoBakNotas.Text = "En cierre, no respaldar tickets en Notas.zip"
        Me.ToolTip1.SetToolTip(Me.ChkNoBakNotas, "En cierre, no respaldar tickets en Notas.zip")
        Me.ChkNoBakNotas.UseVisualStyleBackColor = True
        '
        'chkEsTab
        '
        Me.chkEsTab.AutoSize = True
        Me.chkEsTab.Location = New System.Drawing.Point(5, 422)
        Me.chkEsTab.Name = "chkEsTab"
        Me.chkEsTab.Size = New System.Drawing.Size(268, 17)
        Me.chkEsTab.TabIndex = 164
        Me.chkEsTab.Text = "Activar estrategia de tableros y botones por horario."
        Me.ToolTip1.SetToolTip(Me.chkEsTab, "Activar estrategia de tableros y botones. Autoriza botones en horario.")
        Me.chkEsTab.UseVisualStyleBackColor = True
        '
        'chkPorLoc
        '
        Me.chkPorLoc.AutoSize = True
        Me.chkPorLoc.Location = New System.Drawing.Point(5, 438)
        Me.chkPorLoc.Name = "chkPorLoc"
        Me.chkPorLoc.Size = New System.Drawing.Size(236, 17)
        Me.chkPorLoc.TabIndex = 165
        Me.chkPorLoc.Text = "Exhibir cuentas abiertas sólo por localización"
        Me.ToolTip1.SetToolTip(Me.chkPorLoc, "Exhibir cuentas abiertas sólo por localización asignada a terminal POS")
        Me.chkPorLoc.UseVisualStyleBackColor = True
        '
        'chkNomSuc
        '
        Me.chkNomSuc.AutoSize = True
        Me.chkNomSuc.Location = New System.Drawing.Point(5, 454)
        Me.chkNomSuc.Name = "chkNomSuc"
        Me.chkNomSuc.Size = New System.Drawing.Size(241, 17)
        Me.chkNomSuc.TabIndex = 166
        Me.chkNomSuc.Text = "Sustituir nombre fiscal por nombre de sucursal"
        Me.ToolTip1.SetToolTip(Me.chkNomSuc, "Sustituir nombre fiscal por nombre de sucursal")
        Me.chkNomSuc.UseVisualStyleBackColor = True
        '
        'chkEnvRep
        '
        Me.chkEnvRep.AutoSize = True
        Me.chkEnvRep.Location = New System.Drawing.Point(5, 470)
        Me.chkEnvRep.Name = "chkEnvRep"
        Me.chkEnvRep.Size = New System.Drawing.Size(276, 17)
        Me.chkEnvRep.TabIndex = 167
        Me.chkEnvRep.Text = "Enviar reportes en el cierre aunque la venta sea cero"
        Me.ToolTip1.SetToolTip(Me.chkEnvRep, "Enviar reportes en el cierre aunque la venta sea cero")
        Me.chkEnvRep.UseVisualStyleBackColor = True
        '
        'chkSolArq
        '
        Me.chkSolArq.AutoSize = True
        Me.chkSolArq.Location = New System.Drawing.Point(5, 486)
        Me.chkSolArq.Name = "chkSolArq"
        Me.chkSolArq.Size = New System.Drawing.Size(284, 17)
        Me.chkSolArq.TabIndex = 168
        Me.chkSolArq.Text = "Sólo exhibir captura de arqueo. No mostrar diferencias."
        Me.ToolTip1.SetToolTip(Me.chkSolArq, "Sólo exhibir captura de arqueo. No mostrar diferencias.")
        Me.chkSolArq.UseVisualStyleBackColor = True
        '
        'chkTodEmp
        '
        Me.chkTodEmp.AutoSize = True
        Me.chkTodEmp.Location = New System.Drawing.Point(5, 502)
        Me.chkTodEmp.Name = "chkTodEmp"
        Me.chkTodEmp.Size = New System.Drawing.Size(267, 17)
        Me.chkTodEmp.TabIndex = 169
        Me.chkTodEmp.Text = "Habilitar en AVT todos los empleados para correos "
        Me.ToolTip1.SetToolTip(Me.chkTodEmp, "Habilitar en AVT todos los empleados para correos ")
        Me.chkTodEmp.UseVisualStyleBackColor = True
        '
        'chkPrgImp
        '
        Me.chkPrgImp.AutoSize = True
        Me.chkPrgImp.ForeColor = System.Drawing.Color.Red
        Me.chkPrgImp.Location = New System.Drawing.Point(4, 374)
        Me.chkPrgImp.Name = "chkPrgImp"
        Me.chkPrgImp.Size = New System.Drawing.Size(206, 17)
        Me.chkPrgImp.TabIndex = 10
        Me.chkPrgImp.Text = "Programa de impresoras de comandas"
        Me.ToolTip1.SetToolTip(Me.chkPrgImp, "Habilitar programa de impresoras de comandas")
        Me.chkPrgImp.UseVisualStyleBackColor = True
        '
        'chkActLin
        '
        Me.chkActLin.AutoSize = True
        Me.chkActLin.ForeColor = System.Drawing.Color.Red
        Me.chkActLin.Location = New System.Drawing.Point(4, 358)
        Me.chkActLin.Name = "chkActLin"
        Me.chkActLin.Size = New System.Drawing.Size(289, 17)
        Me.chkActLin.TabIndex = 6
        Me.chkActLin.Text = "Actualización en línea.  Los cambios entran al momento"
        Me.ToolTip1.SetToolTip(Me.chkActLin, "Actualización en línea.  Los cambios entran automáticamente.")
        Me.chkActLin.UseVisualStyleBackColor = True
        '
        'chkNoCieCtaAbi
        '
        Me.chkNoCieCtaAbi.AutoSize = True
        Me.chkNoCieCtaAbi.ForeColor = System.Drawing.Color.Red
        Me.chkNoCieCtaAbi.Location = New System.Drawing.Point(4, 342)
        Me.chkNoCieCtaAbi.Name = "chkNoCieCtaAbi"
        Me.chkNoCieCtaAbi.Size = New System.Drawing.Size(216, 17)
        Me.chkNoCieCtaAbi.TabIndex = 5
        Me.chkNoCieCtaAbi.Text = "No permitir cierre si hay cuentas abiertas"
        Me.ToolTip1.SetToolTip(Me.chkNoCieCtaAbi, "No permitir cierre si hay cuentas abiertas")
        Me.chkNoCieCtaAbi.UseVisualStyleBackColor = True
        '
        'chkIniFol
        '
        Me.chkIniFol.AutoSize = True
        Me.chkIniFol.ForeColor = System.Drawing.Color.Red
        Me.chkIniFol.Location = New System.Drawing.Point(4, 390)
        Me.chkIniFol.Name = "chkIniFol"
        Me.chkIniFol.Size = New System.Drawing.Size(285, 17)
        Me.chkIniFol.TabIndex = 141
        Me.chkIniFol.Text = "Inicializar folio consecutivo a cero en proceso de cierre"
        Me.ToolTip1.SetToolTip(Me.chkIniFol, "Inicializar folio consecutivo a cero en proceso de cierre")
        Me.chkIniFol.UseVisualStyleBackColor = True
        '
        'chkReEnv
        '
        Me.chkReEnv.AutoSize = True
        Me.chkReEnv.ForeColor = System.Drawing.Color.Red
        Me.chkReEnv.Location = New System.Drawing.Point(4, 406)
        Me.chkReEnv.Name = "chkReEnv"
        Me.chkReEnv.Size = New System.Drawing.Size(172, 17)
        Me.chkReEnv.TabIndex = 5
        Me.chkReEnv.Text = "Habilitar re-envio de comandas"
        Me.ToolTip1.SetToolTip(Me.chkReEnv, "Habilitar re-envio de comandas")
        Me.chkReEnv.UseVisualStyleBackColor = True
        '
        'chkCieAut
        '
        Me.chkCieAut.AutoSize = True
        Me.chkCieAut.ForeColor = System.Drawing.Color.Red
        Me.chkCieAut.Location = New System.Drawing.Point(4, 326)
        Me.chkCieAut.Name = "chkCieAut"
        Me.chkCieAut.Size = New System.Drawing.Size(143, 17)
        Me.chkCieAut.TabIndex = 4
        Me.chkCieAut.Text = "Activar cierre automático"
        Me.ToolTip1.SetToolTip(Me.chkCieAut, "Activar cierre automático")
        Me.chkCieAut.UseVisualStyleBackColor = True
        '
        'chkBorRec
        '
        Me.chkBorRec.AutoSize = True
        Me.chkBorRec.ForeColor = System.Drawing.Color.Red
        Me.chkBorRec.Location = New System.Drawing.Point(4, 438)
        Me.chkBorRec.Name = "chkBorRec"
        Me.chkBorRec.Size = New System.Drawing.Size(241, 17)
        Me.chkBorRec.TabIndex = 159
        Me.chkBorRec.Text = "Borrar recetas en sucursal antes de actualizar"
        Me.ToolTip1.SetToolTip(Me.chkBorRec, "Borrar recetas en sucursal antes de actualizar")
        Me.chkBorRec.UseVisualStyleBackColor = True
        '
        'chkActCto
        '
        Me.chkActCto.AutoSize = True
        Me.chkActCto.ForeColor = System.Drawing.Color.Red
        Me.chkActCto.Location = New System.Drawing.Point(4, 422)
        Me.chkActCto.Name = "chkActCto"
        Me.chkActCto.Size = New System.Drawing.Size(225, 17)
        Me.chkActCto.TabIndex = 166
        Me.chkActCto.Text = "Actualizar costo de insumos en sucursales"
        Me.ToolTip1.SetToolTip(Me.chkActCto, "Actualizar costo de insumos en sucursales")
        Me.chkActCto.UseVisualStyleBackColor = True
        '
        'chkBorIns
        '
        Me.chkBorIns.AutoSize = True
        Me.chkBorIns.ForeColor = System.Drawing.Color.Red
        Me.chkBorIns.Location = New System.Drawing.Point(4, 488)
        Me.chkBorIns.Name = "chkBorIns"
        Me.chkBorIns.Size = New System.Drawing.Size(244, 17)
        Me.chkBorIns.TabIndex = 167
        Me.chkBorIns.Text = "Borrar insumos en sucursal antes de actualizar"
        Me.ToolTip1.SetToolTip(Me.chkBorIns, "Borrar insumos en sucursal antes de actualizar")
        Me.chkBorIns.UseVisualStyleBackColor = True
        Me.chkBorIns.Visible = False
        '
        'chkBorGpo
        '
        Me.chkBorGpo.AutoSize = True
        Me.chkBorGpo.ForeColor = System.Drawing.Color.Red
        Me.chkBorGpo.Location = New System.Drawing.Point(4, 455)
        Me.chkBorGpo.Name = "chkBorGpo"
        Me.chkBorGpo.Size = New System.Drawing.Size(256, 17)
        Me.chkBorGpo.TabIndex = 168
        Me.chkBorGpo.Text = "Borrar grupos y agrupaciones antes de actualizar"
        Me.ToolTip1.SetToolTip(Me.chkBorGpo, "Borrar grupos y agrupaciones antes de actualizar")
        Me.chkBorGpo.UseVisualStyleBackColor = True
        '
        'chkBorTab
        '
        Me.chkBorTab.AutoSize = True
        Me.chkBorTab.ForeColor = System.Drawing.Color.Red
        Me.chkBorTab.Location = New System.Drawing.Point(4, 471)
        Me.chkBorTab.Name = "chkBorTab"
        Me.chkBorTab.Size = New System.Drawing.Size(186, 17)
        Me.chkBorTab.TabIndex = 169
        Me.chkBorTab.Text = "Borrar tableros antes de actualizar"
        Me.ToolTip1.SetToolTip(Me.chkBorTab, "Borrar tableros antes de actualizar")
        Me.chkBorTab.UseVisualStyleBackColor = True
        '
        'chkNoImp09
        '
        Me.chkNoImp09.AutoSize = True
        Me.chkNoImp09.Location = New System.Drawing.Point(4, 6)
        Me.chkNoImp09.Name = "chkNoImp09"
        Me.chkNoImp09.Size = New System.Drawing.Size(290, 17)
        Me.chkNoImp09.TabIndex = 170
        Me.chkNoImp09.Text = "No exhibir importe en venta de plus por tarjeta en rep 09"
        Me.ToolTip1.SetToolTip(Me.chkNoImp09, "No exhibir importe en venta de plus por tarjeta en rporte 09")
        Me.chkNoImp09.UseVisualStyleBackColor = True
        '
        'chkEfeCaj
        '
        Me.chkEfeCaj.AutoSize = True
        Me.chkEfeCaj.Location = New System.Drawing.Point(4, 22)
        Me.chkEfeCaj.Name = "chkEfeCaj"
        Me.chkEfeCaj.Size = New System.Drawing.Size(136, 17)
        Me.chkEfeCaj.TabIndex = 171
        Me.chkEfeCaj.Text = "Exhibir efectivo en caja"
        Me.ToolTip1.SetToolTip(Me.chkEfeCaj, "Exhibir efectivo en caja. Sólo autorizados a cobrar.")
        Me.chkEfeCaj.UseVisualStyleBackColor = True
        '
        'txtDiaBak
        '
        Me.txtDiaBak.Location = New System.Drawing.Point(106, 273)
        Me.txtDiaBak.MaxLength = 3
        Me.txtDiaBak.Name = "txtDiaBak"
        Me.txtDiaBak.Size = New System.Drawing.Size(29, 20)
        Me.txtDiaBak.TabIndex = 19
        Me.txtDiaBak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDiaBak, "Número de dias de respaldos. 0 = todos")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 273)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 21)
        Me.Label13.TabIndex = 109
        Me.Label13.Text = "Respaldos"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Número de dias de respaldos")
        Me.Label13.UseCompatibleTextRendering = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 231)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 21)
        Me.Label12.TabIndex = 108
        Me.Label12.Text = "Propina mesero %"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Propina por mesero")
        '
        'txtCar
        '
        Me.txtCar.Location = New System.Drawing.Point(310, 251)
        Me.txtCar.MaxLength = 3
        Me.txtCar.Name = "txtCar"
        Me.txtCar.Size = New System.Drawing.Size(29, 20)
        Me.txtCar.TabIndex = 18
        Me.txtCar.Text = "001"
        Me.ToolTip1.SetToolTip(Me.txtCar, "Clave de cargo en cxc")
        '
        'txtProDes
        '
        Me.txtProDes.Location = New System.Drawing.Point(106, 231)
        Me.txtProDes.MaxLength = 80
        Me.txtProDes.Name = "txtProDes"
        Me.txtProDes.Size = New System.Drawing.Size(99, 20)
        Me.txtProDes.TabIndex = 15
        Me.txtProDes.Text = "Corte de Mesero ="
        Me.ToolTip1.SetToolTip(Me.txtProDes, "Descripción de propina por mesero.  Rep 27 Ventas del día.")
        '
        'txtProPor
        '
        Me.txtProPor.Location = New System.Drawing.Point(205, 231)
        Me.txtProPor.MaxLength = 5
        Me.txtProPor.Name = "txtProPor"
        Me.txtProPor.Size = New System.Drawing.Size(34, 20)
        Me.txtProPor.TabIndex = 16
        Me.txtProPor.Text = "7.50"
        Me.txtProPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtProPor, "Porcentaje de propina por mesero.  Rep 27 Ventas del día.")
        '
        'txtAbo
        '
        Me.txtAbo.Location = New System.Drawing.Point(310, 272)
        Me.txtAbo.MaxLength = 3
        Me.txtAbo.Name = "txtAbo"
        Me.txtAbo.Size = New System.Drawing.Size(29, 20)
        Me.txtAbo.TabIndex = 21
        Me.txtAbo.Text = "010"
        Me.ToolTip1.SetToolTip(Me.txtAbo, "Clave de abono en cxc")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(243, 251)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 21)
        Me.Label14.TabIndex = 113
        Me.Label14.Text = "Cargo Cxc"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Clave de cargo en cuentas por cobrar")
        '
        'txtTkt
        '
        Me.txtTkt.Location = New System.Drawing.Point(310, 169)
        Me.txtTkt.MaxLength = 3
        Me.txtTkt.Name = "txtTkt"
        Me.txtTkt.Size = New System.Drawing.Size(29, 20)
        Me.txtTkt.TabIndex = 11
        Me.txtTkt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTkt, "Número de tickets de consumo de historial")
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(305, 210)
        Me.txtIva.MaxLength = 5
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(34, 20)
        Me.txtIva.TabIndex = 14
        Me.txtIva.Text = "16.00"
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva, "Porcentaje de iva general")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(243, 272)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 21)
        Me.Label15.TabIndex = 114
        Me.Label15.Text = "Abono Cxc"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Clave de abono en cuentas por cobrar")
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(218, 210)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(87, 21)
        Me.Label38.TabIndex = 101
        Me.Label38.Text = "Iva general"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label38, "Porcentaje de iva general")
        '
        'txtHor2
        '
        Me.txtHor2.Location = New System.Drawing.Point(305, 127)
        Me.txtHor2.MaxLength = 80
        Me.txtHor2.Name = "txtHor2"
        Me.txtHor2.Size = New System.Drawing.Size(34, 20)
        Me.txtHor2.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtHor2, "Hora final para pago de comisión  00:00 a 24:00")
        '
        'TxtHor1
        '
        Me.TxtHor1.Location = New System.Drawing.Point(269, 127)
        Me.TxtHor1.MaxLength = 80
        Me.TxtHor1.Name = "TxtHor1"
        Me.TxtHor1.Size = New System.Drawing.Size(34, 20)
        Me.TxtHor1.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TxtHor1, "Hora inicial para pago de comisión  00:00 a 24:00")
        '
        'nudMinImp
        '
        Me.nudMinImp.Location = New System.Drawing.Point(182, 273)
        Me.nudMinImp.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudMinImp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMinImp.Name = "nudMinImp"
        Me.nudMinImp.Size = New System.Drawing.Size(43, 20)
        Me.nudMinImp.TabIndex = 20
        Me.nudMinImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nudMinImp, "Minutos después de imprimir nota para cambiar de color cuenta")
        Me.nudMinImp.Value = New Decimal(New Integer() {18, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tipo de cambio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Tipo de cambio")
        '
        'txtTc
        '
        Me.txtTc.Location = New System.Drawing.Point(105, 43)
        Me.txtTc.MaxLength = 8
        Me.txtTc.Name = "txtTc"
        Me.txtTc.Size = New System.Drawing.Size(70, 20)
        Me.txtTc.TabIndex = 2
        Me.txtTc.Text = "17.5524"
        Me.txtTc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTc, "Tipo de cambio")
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(155, 273)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(27, 21)
        Me.Label45.TabIndex = 116
        Me.Label45.Text = "Min"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label45, "Minutos después de imprimir nota para cambiar de color")
        '
        'txtSvrBak
        '
        Me.txtSvrBak.Location = New System.Drawing.Point(106, 190)
        Me.txtSvrBak.MaxLength = 80
        Me.txtSvrBak.Name = "txtSvrBak"
        Me.txtSvrBak.Size = New System.Drawing.Size(233, 20)
        Me.txtSvrBak.TabIndex = 12
        Me.txtSvrBak.Text = "\\sqlServer\c"
        Me.ToolTip1.SetToolTip(Me.txtSvrBak, "Ruta de copia de respaldo en la red y servidor espejo.  \\Servidor\c")
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(284, 319)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(34, 21)
        Me.Label44.TabIndex = 117
        Me.Label44.Text = "Pos"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label44, "Número de terminal POS")
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 189)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(100, 21)
        Me.Label35.TabIndex = 92
        Me.Label35.Text = "Copia respaldo red"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Ruta de copia de respaldo en la red.  \\Equipo\c")
        '
        'txtCtaAut
        '
        Me.txtCtaAut.Location = New System.Drawing.Point(106, 5)
        Me.txtCtaAut.MaxLength = 6
        Me.txtCtaAut.Name = "txtCtaAut"
        Me.txtCtaAut.Size = New System.Drawing.Size(44, 20)
        Me.txtCtaAut.TabIndex = 0
        Me.txtCtaAut.Text = "001000"
        Me.ToolTip1.SetToolTip(Me.txtCtaAut, "Folio inicial para cuenta automática.  Se aplica en el cierre.")
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.dtpFecVta)
        Me.GroupBox9.Location = New System.Drawing.Point(206, 46)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(133, 53)
        Me.GroupBox9.TabIndex = 90
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Fecha de venta actual"
        Me.ToolTip1.SetToolTip(Me.GroupBox9, "Fecha de venta actual")
        '
        'dtpFecVta
        '
        Me.dtpFecVta.Enabled = False
        Me.dtpFecVta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecVta.Location = New System.Drawing.Point(22, 22)
        Me.dtpFecVta.Name = "dtpFecVta"
        Me.dtpFecVta.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecVta.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.dtpFecVta, "Fecha de venta actual")
        '
        'txtPos
        '
        Me.txtPos.Location = New System.Drawing.Point(318, 319)
        Me.txtPos.MaxLength = 2
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(21, 20)
        Me.txtPos.TabIndex = 24
        Me.txtPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPos, "Número de terminal POS. Se requiere para reportes de existencia.")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 252)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 21)
        Me.Label31.TabIndex = 84
        Me.Label31.Text = "Acumular puntos"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Metodo para acumular puntos")
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(6, 294)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(100, 21)
        Me.Label47.TabIndex = 118
        Me.Label47.Text = "QRCode"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label47, "Imprimir QRCode. Página o dirección de facturación.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Hora de cierre"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Hora de cierre automático")
        '
        'cmbPunImp
        '
        Me.cmbPunImp.FormattingEnabled = True
        Me.cmbPunImp.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbPunImp.Location = New System.Drawing.Point(24, 18)
        Me.cmbPunImp.Name = "cmbPunImp"
        Me.cmbPunImp.Size = New System.Drawing.Size(32, 21)
        Me.cmbPunImp.TabIndex = 84
        Me.cmbPunImp.Text = "9"
        Me.ToolTip1.SetToolTip(Me.cmbPunImp, "Tabla de puntos")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(100, 18)
        Me.txtImp.MaxLength = 8
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(62, 20)
        Me.txtImp.TabIndex = 1
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe")
        '
        'txtPun
        '
        Me.txtPun.Location = New System.Drawing.Point(56, 18)
        Me.txtPun.MaxLength = 6
        Me.txtPun.Name = "txtPun"
        Me.txtPun.Size = New System.Drawing.Size(44, 20)
        Me.txtPun.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPun, "Puntos")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.Location = New System.Drawing.Point(117, 116)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(25, 16)
        Me.lblReg2.TabIndex = 109
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "2. registros")
        '
        'cmbCanjPun
        '
        Me.cmbCanjPun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCanjPun.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmbCanjPun.FormattingEnabled = True
        Me.cmbCanjPun.Items.AddRange(New Object() {"1. Categoría - porcentaje", "2. Puntos - Importe", "3. Puntos - Porcentaje"})
        Me.cmbCanjPun.Location = New System.Drawing.Point(6, 18)
        Me.cmbCanjPun.Name = "cmbCanjPun"
        Me.cmbCanjPun.Size = New System.Drawing.Size(147, 21)
        Me.cmbCanjPun.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.cmbCanjPun, "Método para canjear puntos")
        '
        'cmbCatPor
        '
        Me.cmbCatPor.FormattingEnabled = True
        Me.cmbCatPor.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbCatPor.Location = New System.Drawing.Point(20, 18)
        Me.cmbCatPor.Name = "cmbCatPor"
        Me.cmbCatPor.Size = New System.Drawing.Size(34, 21)
        Me.cmbCatPor.TabIndex = 83
        Me.cmbCatPor.Text = "9"
        Me.ToolTip1.SetToolTip(Me.cmbCatPor, "Categoría")
        '
        'txtPor
        '
        Me.txtPor.Location = New System.Drawing.Point(54, 18)
        Me.txtPor.MaxLength = 8
        Me.txtPor.Name = "txtPor"
        Me.txtPor.Size = New System.Drawing.Size(44, 20)
        Me.txtPor.TabIndex = 0
        Me.txtPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPor, "Porcentaje")
        '
        'lblReg1
        '
        Me.lblReg1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg1.Location = New System.Drawing.Point(60, 182)
        Me.lblReg1.Name = "lblReg1"
        Me.lblReg1.Size = New System.Drawing.Size(25, 16)
        Me.lblReg1.TabIndex = 109
        Me.lblReg1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg1, "1. registros")
        '
        'cmbPunPor
        '
        Me.cmbPunPor.FormattingEnabled = True
        Me.cmbPunPor.Items.AddRange(New Object() {"A", "B", "C", "D", "E"})
        Me.cmbPunPor.Location = New System.Drawing.Point(25, 17)
        Me.cmbPunPor.Name = "cmbPunPor"
        Me.cmbPunPor.Size = New System.Drawing.Size(32, 21)
        Me.cmbPunPor.TabIndex = 84
        Me.cmbPunPor.Text = "A"
        Me.ToolTip1.SetToolTip(Me.cmbPunPor, "Tabla de puntos")
        '
        'txtPor3
        '
        Me.txtPor3.Location = New System.Drawing.Point(101, 17)
        Me.txtPor3.MaxLength = 8
        Me.txtPor3.Name = "txtPor3"
        Me.txtPor3.Size = New System.Drawing.Size(62, 20)
        Me.txtPor3.TabIndex = 1
        Me.txtPor3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPor3, "Porcentaje")
        '
        'txtPun3
        '
        Me.txtPun3.Location = New System.Drawing.Point(57, 17)
        Me.txtPun3.MaxLength = 6
        Me.txtPun3.Name = "txtPun3"
        Me.txtPun3.Size = New System.Drawing.Size(44, 20)
        Me.txtPun3.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPun3, "Puntos")
        '
        'lblReg3
        '
        Me.lblReg3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg3.Location = New System.Drawing.Point(119, 116)
        Me.lblReg3.Name = "lblReg3"
        Me.lblReg3.Size = New System.Drawing.Size(25, 16)
        Me.lblReg3.TabIndex = 110
        Me.lblReg3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg3, "3. registros")
        '
        'cmbAcumPun
        '
        Me.cmbAcumPun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAcumPun.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmbAcumPun.FormattingEnabled = True
        Me.cmbAcumPun.Items.AddRange(New Object() {"En base al importe", "Puntos por plu"})
        Me.cmbAcumPun.Location = New System.Drawing.Point(106, 252)
        Me.cmbAcumPun.Name = "cmbAcumPun"
        Me.cmbAcumPun.Size = New System.Drawing.Size(119, 21)
        Me.cmbAcumPun.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.cmbAcumPun, "Método para acumular puntos")
        '
        'txtHorCie
        '
        Me.txtHorCie.Location = New System.Drawing.Point(106, 65)
        Me.txtHorCie.MaxLength = 5
        Me.txtHorCie.Name = "txtHorCie"
        Me.txtHorCie.Size = New System.Drawing.Size(36, 20)
        Me.txtHorCie.TabIndex = 3
        Me.txtHorCie.Text = "05:00"
        Me.ToolTip1.SetToolTip(Me.txtHorCie, "Hora de cierre automático")
        '
        'txtPunReq
        '
        Me.txtPunReq.Location = New System.Drawing.Point(106, 211)
        Me.txtPunReq.MaxLength = 6
        Me.txtPunReq.Name = "txtPunReq"
        Me.txtPunReq.Size = New System.Drawing.Size(46, 20)
        Me.txtPunReq.TabIndex = 13
        Me.txtPunReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPunReq, "Puntos mínimos requeridos para canjear")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Máximo cambio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Cobro excesivo.  Máximo cambio.  Pago debe ser menor o igual")
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 210)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 21)
    End Sub
    
End Class
