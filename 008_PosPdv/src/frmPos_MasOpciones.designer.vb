<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_MasOpciones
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_MasOpciones))
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.btnAltSku = New System.Windows.Forms.Button()
    Me.btnGte = New System.Windows.Forms.Button()
    Me.btnPinPad = New System.Windows.Forms.Button()
    Me.btnImp2V = New System.Windows.Forms.Button()
    Me.btnExiUpcSku = New System.Windows.Forms.Button()
    Me.btnAsiRep = New System.Windows.Forms.Button()
    Me.btnAsigPro = New System.Windows.Forms.Button()
    Me.btnBasculaManual = New System.Windows.Forms.Button()
    Me.btnCancCta = New System.Windows.Forms.Button()
    Me.btnModTipo = New System.Windows.Forms.Button()
    Me.btnDuplicado = New System.Windows.Forms.Button()
    Me.btnFirma = New System.Windows.Forms.Button()
    Me.btnVtasDom = New System.Windows.Forms.Button()
    Me.btnMemo = New System.Windows.Forms.Button()
    Me.btnImpConsolidado = New System.Windows.Forms.Button()
    Me.btnCredito = New System.Windows.Forms.Button()
    Me.btnSku = New System.Windows.Forms.Button()
    Me.btnUpc = New System.Windows.Forms.Button()
    Me.btnPre = New System.Windows.Forms.Button()
    Me.btnModPer = New System.Windows.Forms.Button()
    Me.btnModNot = New System.Windows.Forms.Button()
    Me.btnSepNot = New System.Windows.Forms.Button()
    Me.btnDlls = New System.Windows.Forms.Button()
    Me.btnAsiNom = New System.Windows.Forms.Button()
    Me.btnTabPre = New System.Windows.Forms.Button()
    Me.cmbWebColor = New System.Windows.Forms.ComboBox()
    Me.btnSalir = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnDscPlu = New System.Windows.Forms.Button()
    Me.PicLogo = New System.Windows.Forms.PictureBox()
    Me.GroupBox2.SuspendLayout()
    CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'GroupBox2
    '
    Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
    Me.GroupBox2.Controls.Add(Me.btnAltSku)
    Me.GroupBox2.Controls.Add(Me.btnGte)
    Me.GroupBox2.Controls.Add(Me.btnPinPad)
    Me.GroupBox2.Controls.Add(Me.btnImp2V)
    Me.GroupBox2.Controls.Add(Me.btnExiUpcSku)
    Me.GroupBox2.Controls.Add(Me.btnAsiRep)
    Me.GroupBox2.Controls.Add(Me.btnAsigPro)
    Me.GroupBox2.Controls.Add(Me.btnBasculaManual)
    Me.GroupBox2.Controls.Add(Me.btnCancCta)
    Me.GroupBox2.Controls.Add(Me.btnModTipo)
    Me.GroupBox2.Controls.Add(Me.btnDuplicado)
    Me.GroupBox2.Controls.Add(Me.btnFirma)
    Me.GroupBox2.Controls.Add(Me.btnVtasDom)
    Me.GroupBox2.Controls.Add(Me.btnMemo)
    Me.GroupBox2.Controls.Add(Me.btnImpConsolidado)
    Me.GroupBox2.Controls.Add(Me.btnCredito)
    Me.GroupBox2.Controls.Add(Me.btnSku)
    Me.GroupBox2.Controls.Add(Me.btnUpc)
    Me.GroupBox2.Controls.Add(Me.btnPre)
    Me.GroupBox2.Controls.Add(Me.btnModPer)
    Me.GroupBox2.Controls.Add(Me.btnModNot)
    Me.GroupBox2.Controls.Add(Me.btnSepNot)
    Me.GroupBox2.Controls.Add(Me.btnDlls)
    Me.GroupBox2.Controls.Add(Me.btnAsiNom)
    Me.GroupBox2.Location = New System.Drawing.Point(12, 55)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(522, 444)
    Me.GroupBox2.TabIndex = 61
    Me.GroupBox2.TabStop = False
    '
    'btnAltSku
    '
    Me.btnAltSku.BackColor = System.Drawing.SystemColors.Control
    Me.btnAltSku.BackgroundImage = CType(resources.GetObject("btnAltSku.BackgroundImage"), System.Drawing.Image)
    Me.btnAltSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnAltSku.FlatAppearance.BorderSize = 0
    Me.btnAltSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAltSku.Font = New System.Drawing.Font("Roboto", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAltSku.ForeColor = System.Drawing.Color.White
    Me.btnAltSku.Location = New System.Drawing.Point(264, 369)
    Me.btnAltSku.Name = "btnAltSku"
    Me.btnAltSku.Size = New System.Drawing.Size(122, 65)
    Me.btnAltSku.TabIndex = 183
    Me.btnAltSku.Text = "Alta de UPCs/SKUs"
    Me.btnAltSku.UseVisualStyleBackColor = False
    '
    'btnGte
    '
    Me.btnGte.BackColor = System.Drawing.SystemColors.Control
    Me.btnGte.BackgroundImage = CType(resources.GetObject("btnGte.BackgroundImage"), System.Drawing.Image)
    Me.btnGte.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnGte.FlatAppearance.BorderSize = 0
    Me.btnGte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnGte.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnGte.ForeColor = System.Drawing.Color.White
    Me.btnGte.Location = New System.Drawing.Point(392, 369)
    Me.btnGte.Name = "btnGte"
    Me.btnGte.Size = New System.Drawing.Size(122, 65)
    Me.btnGte.TabIndex = 130
    Me.btnGte.Text = "Gerente"
    Me.btnGte.UseVisualStyleBackColor = False
    '
    'btnPinPad
    '
    Me.btnPinPad.BackColor = System.Drawing.SystemColors.Control
    Me.btnPinPad.BackgroundImage = CType(resources.GetObject("btnPinPad.BackgroundImage"), System.Drawing.Image)
    Me.btnPinPad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnPinPad.FlatAppearance.BorderSize = 0
    Me.btnPinPad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnPinPad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPinPad.ForeColor = System.Drawing.Color.Black
    Me.btnPinPad.Location = New System.Drawing.Point(8, 369)
    Me.btnPinPad.Name = "btnPinPad"
    Me.btnPinPad.Size = New System.Drawing.Size(122, 65)
    Me.btnPinPad.TabIndex = 129
    Me.btnPinPad.UseVisualStyleBackColor = False
    '
    'btnImp2V
    '
    Me.btnImp2V.BackColor = System.Drawing.SystemColors.Control
    Me.btnImp2V.BackgroundImage = CType(resources.GetObject("btnImp2V.BackgroundImage"), System.Drawing.Image)
    Me.btnImp2V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnImp2V.FlatAppearance.BorderSize = 0
    Me.btnImp2V.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnImp2V.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnImp2V.ForeColor = System.Drawing.Color.White
    Me.btnImp2V.Location = New System.Drawing.Point(136, 369)
    Me.btnImp2V.Name = "btnImp2V"
    Me.btnImp2V.Size = New System.Drawing.Size(122, 65)
    Me.btnImp2V.TabIndex = 128
    Me.btnImp2V.UseVisualStyleBackColor = False
    '
    'btnExiUpcSku
    '
    Me.btnExiUpcSku.BackColor = System.Drawing.SystemColors.Control
    Me.btnExiUpcSku.BackgroundImage = CType(resources.GetObject("btnExiUpcSku.BackgroundImage"), System.Drawing.Image)
    Me.btnExiUpcSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnExiUpcSku.FlatAppearance.BorderSize = 0
    Me.btnExiUpcSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnExiUpcSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnExiUpcSku.ForeColor = System.Drawing.Color.White
    Me.btnExiUpcSku.Location = New System.Drawing.Point(392, 298)
    Me.btnExiUpcSku.Name = "btnExiUpcSku"
    Me.btnExiUpcSku.Size = New System.Drawing.Size(122, 65)
    Me.btnExiUpcSku.TabIndex = 127
    Me.btnExiUpcSku.UseVisualStyleBackColor = False
    '
    'btnAsiRep
    '
    Me.btnAsiRep.BackColor = System.Drawing.SystemColors.Control
    Me.btnAsiRep.BackgroundImage = CType(resources.GetObject("btnAsiRep.BackgroundImage"), System.Drawing.Image)
    Me.btnAsiRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnAsiRep.FlatAppearance.BorderSize = 0
    Me.btnAsiRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAsiRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAsiRep.ForeColor = System.Drawing.Color.White
    Me.btnAsiRep.Location = New System.Drawing.Point(264, 298)
    Me.btnAsiRep.Name = "btnAsiRep"
    Me.btnAsiRep.Size = New System.Drawing.Size(122, 65)
    Me.btnAsiRep.TabIndex = 43
    Me.btnAsiRep.UseVisualStyleBackColor = False
    '
    'btnAsigPro
    '
    Me.btnAsigPro.BackColor = System.Drawing.SystemColors.Control
    Me.btnAsigPro.BackgroundImage = CType(resources.GetObject("btnAsigPro.BackgroundImage"), System.Drawing.Image)
    Me.btnAsigPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnAsigPro.FlatAppearance.BorderSize = 0
    Me.btnAsigPro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAsigPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAsigPro.ForeColor = System.Drawing.Color.White
    Me.btnAsigPro.Location = New System.Drawing.Point(136, 298)
    Me.btnAsigPro.Name = "btnAsigPro"
    Me.btnAsigPro.Size = New System.Drawing.Size(122, 65)
    Me.btnAsigPro.TabIndex = 42
    Me.btnAsigPro.UseVisualStyleBackColor = False
    '
    'btnBasculaManual
    '
    Me.btnBasculaManual.BackColor = System.Drawing.SystemColors.Control
    Me.btnBasculaManual.BackgroundImage = CType(resources.GetObject("btnBasculaManual.BackgroundImage"), System.Drawing.Image)
    Me.btnBasculaManual.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnBasculaManual.FlatAppearance.BorderSize = 0
    Me.btnBasculaManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnBasculaManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnBasculaManual.ForeColor = System.Drawing.Color.White
    Me.btnBasculaManual.Location = New System.Drawing.Point(8, 298)
    Me.btnBasculaManual.Name = "btnBasculaManual"
    Me.btnBasculaManual.Size = New System.Drawing.Size(122, 65)
    Me.btnBasculaManual.TabIndex = 41
    Me.btnBasculaManual.UseVisualStyleBackColor = False
    '
    'btnCancCta
    '
    Me.btnCancCta.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancCta.BackgroundImage = CType(resources.GetObject("btnCancCta.BackgroundImage"), System.Drawing.Image)
    Me.btnCancCta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnCancCta.FlatAppearance.BorderSize = 0
    Me.btnCancCta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCancCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancCta.ForeColor = System.Drawing.Color.White
    Me.btnCancCta.Location = New System.Drawing.Point(392, 156)
    Me.btnCancCta.Name = "btnCancCta"
    Me.btnCancCta.Size = New System.Drawing.Size(122, 65)
    Me.btnCancCta.TabIndex = 40
    Me.btnCancCta.UseVisualStyleBackColor = False
    '
    'btnModTipo
    '
    Me.btnModTipo.BackColor = System.Drawing.SystemColors.Control
    Me.btnModTipo.BackgroundImage = CType(resources.GetObject("btnModTipo.BackgroundImage"), System.Drawing.Image)
    Me.btnModTipo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnModTipo.FlatAppearance.BorderSize = 0
    Me.btnModTipo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnModTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnModTipo.ForeColor = System.Drawing.Color.White
    Me.btnModTipo.Location = New System.Drawing.Point(136, 227)
    Me.btnModTipo.Name = "btnModTipo"
    Me.btnModTipo.Size = New System.Drawing.Size(122, 65)
    Me.btnModTipo.TabIndex = 39
    Me.btnModTipo.UseVisualStyleBackColor = False
    '
    'btnDuplicado
    '
    Me.btnDuplicado.BackColor = System.Drawing.SystemColors.Control
    Me.btnDuplicado.BackgroundImage = CType(resources.GetObject("btnDuplicado.BackgroundImage"), System.Drawing.Image)
    Me.btnDuplicado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnDuplicado.FlatAppearance.BorderSize = 0
    Me.btnDuplicado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnDuplicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDuplicado.ForeColor = System.Drawing.Color.White
    Me.btnDuplicado.Location = New System.Drawing.Point(392, 227)
    Me.btnDuplicado.Name = "btnDuplicado"
    Me.btnDuplicado.Size = New System.Drawing.Size(122, 65)
    Me.btnDuplicado.TabIndex = 38
    Me.btnDuplicado.UseVisualStyleBackColor = False
    '
    'btnFirma
    '
    Me.btnFirma.BackColor = System.Drawing.SystemColors.Control
    Me.btnFirma.BackgroundImage = CType(resources.GetObject("btnFirma.BackgroundImage"), System.Drawing.Image)
    Me.btnFirma.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnFirma.FlatAppearance.BorderSize = 0
    Me.btnFirma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnFirma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnFirma.ForeColor = System.Drawing.Color.Black
    Me.btnFirma.Location = New System.Drawing.Point(392, 85)
    Me.btnFirma.Name = "btnFirma"
    Me.btnFirma.Size = New System.Drawing.Size(122, 65)
    Me.btnFirma.TabIndex = 37
    Me.btnFirma.UseVisualStyleBackColor = False
    '
    'btnVtasDom
    '
    Me.btnVtasDom.BackColor = System.Drawing.SystemColors.Control
    Me.btnVtasDom.BackgroundImage = CType(resources.GetObject("btnVtasDom.BackgroundImage"), System.Drawing.Image)
    Me.btnVtasDom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnVtasDom.FlatAppearance.BorderSize = 0
    Me.btnVtasDom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnVtasDom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnVtasDom.Location = New System.Drawing.Point(8, 156)
    Me.btnVtasDom.Name = "btnVtasDom"
    Me.btnVtasDom.Size = New System.Drawing.Size(122, 65)
    Me.btnVtasDom.TabIndex = 36
    Me.btnVtasDom.UseVisualStyleBackColor = False
    '
    'btnMemo
    '
    Me.btnMemo.BackColor = System.Drawing.SystemColors.Control
    Me.btnMemo.BackgroundImage = CType(resources.GetObject("btnMemo.BackgroundImage"), System.Drawing.Image)
    Me.btnMemo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnMemo.FlatAppearance.BorderSize = 0
    Me.btnMemo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnMemo.ForeColor = System.Drawing.Color.White
    Me.btnMemo.Location = New System.Drawing.Point(8, 227)
    Me.btnMemo.Name = "btnMemo"
    Me.btnMemo.Size = New System.Drawing.Size(122, 65)
    Me.btnMemo.TabIndex = 35
    Me.btnMemo.UseVisualStyleBackColor = False
    '
    'btnImpConsolidado
    '
    Me.btnImpConsolidado.BackColor = System.Drawing.SystemColors.Control
    Me.btnImpConsolidado.BackgroundImage = CType(resources.GetObject("btnImpConsolidado.BackgroundImage"), System.Drawing.Image)
    Me.btnImpConsolidado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnImpConsolidado.FlatAppearance.BorderSize = 0
    Me.btnImpConsolidado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnImpConsolidado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnImpConsolidado.ForeColor = System.Drawing.Color.White
    Me.btnImpConsolidado.Location = New System.Drawing.Point(264, 227)
    Me.btnImpConsolidado.Name = "btnImpConsolidado"
    Me.btnImpConsolidado.Size = New System.Drawing.Size(122, 65)
    Me.btnImpConsolidado.TabIndex = 34
    Me.btnImpConsolidado.UseVisualStyleBackColor = False
    '
    'btnCredito
    '
    Me.btnCredito.BackColor = System.Drawing.SystemColors.Control
    Me.btnCredito.BackgroundImage = CType(resources.GetObject("btnCredito.BackgroundImage"), System.Drawing.Image)
    Me.btnCredito.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnCredito.FlatAppearance.BorderSize = 0
    Me.btnCredito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCredito.ForeColor = System.Drawing.Color.White
    Me.btnCredito.Location = New System.Drawing.Point(264, 156)
    Me.btnCredito.Name = "btnCredito"
    Me.btnCredito.Size = New System.Drawing.Size(122, 65)
    Me.btnCredito.TabIndex = 33
    Me.btnCredito.UseVisualStyleBackColor = False
    '
    'btnSku
    '
    Me.btnSku.BackColor = System.Drawing.SystemColors.Control
    Me.btnSku.BackgroundImage = CType(resources.GetObject("btnSku.BackgroundImage"), System.Drawing.Image)
    Me.btnSku.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnSku.FlatAppearance.BorderSize = 0
    Me.btnSku.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSku.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSku.ForeColor = System.Drawing.Color.White
    Me.btnSku.Location = New System.Drawing.Point(264, 14)
    Me.btnSku.Name = "btnSku"
    Me.btnSku.Size = New System.Drawing.Size(122, 65)
    Me.btnSku.TabIndex = 32
    Me.btnSku.UseVisualStyleBackColor = False
    '
    'btnUpc
    '
    Me.btnUpc.BackColor = System.Drawing.SystemColors.Control
    Me.btnUpc.BackgroundImage = CType(resources.GetObject("btnUpc.BackgroundImage"), System.Drawing.Image)
    Me.btnUpc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnUpc.FlatAppearance.BorderSize = 0
    Me.btnUpc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnUpc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnUpc.ForeColor = System.Drawing.Color.White
    Me.btnUpc.Location = New System.Drawing.Point(136, 14)
    Me.btnUpc.Name = "btnUpc"
    Me.btnUpc.Size = New System.Drawing.Size(122, 65)
    Me.btnUpc.TabIndex = 31
    Me.btnUpc.UseVisualStyleBackColor = False
    '
    'btnPre
    '
    Me.btnPre.BackColor = System.Drawing.SystemColors.Control
    Me.btnPre.BackgroundImage = CType(resources.GetObject("btnPre.BackgroundImage"), System.Drawing.Image)
    Me.btnPre.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnPre.FlatAppearance.BorderSize = 0
    Me.btnPre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPre.ForeColor = System.Drawing.Color.White
    Me.btnPre.Location = New System.Drawing.Point(8, 14)
    Me.btnPre.Name = "btnPre"
    Me.btnPre.Size = New System.Drawing.Size(122, 65)
    Me.btnPre.TabIndex = 30
    Me.btnPre.UseVisualStyleBackColor = False
    '
    'btnModPer
    '
    Me.btnModPer.BackColor = System.Drawing.SystemColors.Control
    Me.btnModPer.BackgroundImage = CType(resources.GetObject("btnModPer.BackgroundImage"), System.Drawing.Image)
    Me.btnModPer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnModPer.FlatAppearance.BorderSize = 0
    Me.btnModPer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnModPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnModPer.ForeColor = System.Drawing.Color.Black
    Me.btnModPer.Location = New System.Drawing.Point(136, 85)
    Me.btnModPer.Name = "btnModPer"
    Me.btnModPer.Size = New System.Drawing.Size(122, 65)
    Me.btnModPer.TabIndex = 29
    Me.btnModPer.UseVisualStyleBackColor = False
    '
    'btnModNot
    '
    Me.btnModNot.BackColor = System.Drawing.SystemColors.Control
    Me.btnModNot.BackgroundImage = CType(resources.GetObject("btnModNot.BackgroundImage"), System.Drawing.Image)
    Me.btnModNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnModNot.FlatAppearance.BorderSize = 0
    Me.btnModNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnModNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnModNot.ForeColor = System.Drawing.Color.White
    Me.btnModNot.Location = New System.Drawing.Point(8, 85)
    Me.btnModNot.Name = "btnModNot"
    Me.btnModNot.Size = New System.Drawing.Size(122, 65)
    Me.btnModNot.TabIndex = 28
    Me.btnModNot.UseVisualStyleBackColor = False
    '
    'btnSepNot
    '
    Me.btnSepNot.BackColor = System.Drawing.SystemColors.Control
    Me.btnSepNot.BackgroundImage = CType(resources.GetObject("btnSepNot.BackgroundImage"), System.Drawing.Image)
    Me.btnSepNot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnSepNot.FlatAppearance.BorderSize = 0
    Me.btnSepNot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSepNot.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSepNot.ForeColor = System.Drawing.Color.White
    Me.btnSepNot.Location = New System.Drawing.Point(264, 85)
    Me.btnSepNot.Name = "btnSepNot"
    Me.btnSepNot.Size = New System.Drawing.Size(122, 65)
    Me.btnSepNot.TabIndex = 26
    Me.btnSepNot.UseVisualStyleBackColor = False
    '
    'btnDlls
    '
    Me.btnDlls.BackColor = System.Drawing.SystemColors.Control
    Me.btnDlls.BackgroundImage = CType(resources.GetObject("btnDlls.BackgroundImage"), System.Drawing.Image)
    Me.btnDlls.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnDlls.FlatAppearance.BorderSize = 0
    Me.btnDlls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnDlls.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDlls.ForeColor = System.Drawing.Color.White
    Me.btnDlls.Location = New System.Drawing.Point(136, 156)
    Me.btnDlls.Name = "btnDlls"
    Me.btnDlls.Size = New System.Drawing.Size(122, 65)
    Me.btnDlls.TabIndex = 25
    Me.btnDlls.UseVisualStyleBackColor = False
    '
    'btnAsiNom
    '
    Me.btnAsiNom.BackColor = System.Drawing.SystemColors.Control
    Me.btnAsiNom.BackgroundImage = CType(resources.GetObject("btnAsiNom.BackgroundImage"), System.Drawing.Image)
    Me.btnAsiNom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnAsiNom.FlatAppearance.BorderSize = 0
    Me.btnAsiNom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnAsiNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAsiNom.ForeColor = System.Drawing.Color.Black
    Me.btnAsiNom.Location = New System.Drawing.Point(392, 14)
    Me.btnAsiNom.Name = "btnAsiNom"
    Me.btnAsiNom.Size = New System.Drawing.Size(122, 65)
    Me.btnAsiNom.TabIndex = 24
    Me.btnAsiNom.UseVisualStyleBackColor = False
    '
    'btnTabPre
    '
    Me.btnTabPre.BackColor = System.Drawing.SystemColors.Control
    Me.btnTabPre.BackgroundImage = CType(resources.GetObject("btnTabPre.BackgroundImage"), System.Drawing.Image)
    Me.btnTabPre.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnTabPre.FlatAppearance.BorderSize = 0
    Me.btnTabPre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnTabPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnTabPre.ForeColor = System.Drawing.Color.White
    Me.btnTabPre.Location = New System.Drawing.Point(275, 510)
    Me.btnTabPre.Name = "btnTabPre"
    Me.btnTabPre.Size = New System.Drawing.Size(122, 65)
    Me.btnTabPre.TabIndex = 46
    Me.btnTabPre.UseVisualStyleBackColor = False
    Me.btnTabPre.Visible = False
    '
    'cmbWebColor
    '
    Me.cmbWebColor.FormattingEnabled = True
    Me.cmbWebColor.Location = New System.Drawing.Point(637, 296)
    Me.cmbWebColor.Name = "cmbWebColor"
    Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
    Me.cmbWebColor.TabIndex = 133
    Me.cmbWebColor.Visible = False
    '
    'btnSalir
    '
    Me.btnSalir.BackColor = System.Drawing.SystemColors.Control
    Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
    Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnSalir.FlatAppearance.BorderSize = 0
    Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSalir.Location = New System.Drawing.Point(403, 510)
    Me.btnSalir.Name = "btnSalir"
    Me.btnSalir.Size = New System.Drawing.Size(122, 65)
    Me.btnSalir.TabIndex = 18
    Me.btnSalir.UseVisualStyleBackColor = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Roboto", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(14, 18)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(175, 29)
    Me.Label1.TabIndex = 136
    Me.Label1.Text = "Mas opciones"
    '
    'btnDscPlu
    '
    Me.btnDscPlu.BackColor = System.Drawing.SystemColors.Control
    Me.btnDscPlu.BackgroundImage = CType(resources.GetObject("btnDscPlu.BackgroundImage"), System.Drawing.Image)
    Me.btnDscPlu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnDscPlu.FlatAppearance.BorderSize = 0
    Me.btnDscPlu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnDscPlu.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDscPlu.ForeColor = System.Drawing.Color.Black
    Me.btnDscPlu.Location = New System.Drawing.Point(147, 510)
    Me.btnDscPlu.Name = "btnDscPlu"
    Me.btnDscPlu.Size = New System.Drawing.Size(122, 65)
    Me.btnDscPlu.TabIndex = 138
    Me.btnDscPlu.Text = "Descuento por PLU"
    Me.btnDscPlu.UseVisualStyleBackColor = False
    '
    'PicLogo
    '
    Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
    Me.PicLogo.Location = New System.Drawing.Point(20, 553)
    Me.PicLogo.Name = "PicLogo"
    Me.PicLogo.Size = New System.Drawing.Size(52, 22)
    Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PicLogo.TabIndex = 139
    Me.PicLogo.TabStop = False
    '
    'frmPos_MasOpciones
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(545, 589)
    Me.ControlBox = False
    Me.Controls.Add(Me.PicLogo)
    Me.Controls.Add(Me.btnDscPlu)
    Me.Controls.Add(Me.cmbWebColor)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnTabPre)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.btnSalir)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Location = New System.Drawing.Point(170, 543)
    Me.Name = "frmPos_MasOpciones"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.GroupBox2.ResumeLayout(False)
    CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents btnDlls As System.Windows.Forms.Button
  Friend WithEvents btnAsiNom As System.Windows.Forms.Button
  Friend WithEvents btnSalir As System.Windows.Forms.Button
  Friend WithEvents btnSepNot As System.Windows.Forms.Button
  Friend WithEvents btnModNot As System.Windows.Forms.Button
  Friend WithEvents btnModPer As System.Windows.Forms.Button
  Friend WithEvents btnSku As System.Windows.Forms.Button
  Friend WithEvents btnUpc As System.Windows.Forms.Button
  Friend WithEvents btnPre As System.Windows.Forms.Button
  Friend WithEvents btnCredito As System.Windows.Forms.Button
  Friend WithEvents btnImpConsolidado As System.Windows.Forms.Button
  Friend WithEvents btnMemo As System.Windows.Forms.Button
  Friend WithEvents btnVtasDom As System.Windows.Forms.Button
  Friend WithEvents btnFirma As System.Windows.Forms.Button
  Friend WithEvents btnDuplicado As System.Windows.Forms.Button
  Friend WithEvents btnModTipo As System.Windows.Forms.Button
  Friend WithEvents btnCancCta As System.Windows.Forms.Button
  Friend WithEvents btnBasculaManual As System.Windows.Forms.Button
  Friend WithEvents btnAsigPro As System.Windows.Forms.Button
  Friend WithEvents btnAsiRep As System.Windows.Forms.Button
  Friend WithEvents btnTabPre As System.Windows.Forms.Button
  Friend WithEvents btnExiUpcSku As System.Windows.Forms.Button
  Friend WithEvents btnImp2V As System.Windows.Forms.Button
  Friend WithEvents btnPinPad As System.Windows.Forms.Button
  Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnGte As System.Windows.Forms.Button
  Friend WithEvents btnAltSku As System.Windows.Forms.Button
  Friend WithEvents btnDscPlu As System.Windows.Forms.Button
  Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
