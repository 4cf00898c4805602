<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_OpcAm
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
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.lblCta = New System.Windows.Forms.Label()
        Me.lblImp = New System.Windows.Forms.Label()
        Me.btnCta = New System.Windows.Forms.Button()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblPerNot = New System.Windows.Forms.Label()
        Me.btnTransf = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnExhCta = New System.Windows.Forms.Button()
        Me.lblMesero = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(18, 235)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(142, 23)
        Me.btnSalir.TabIndex = 0
        Me.btnSalir.Text = "Regresar"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'lblCta
        '
        Me.lblCta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCta.ForeColor = System.Drawing.Color.Blue
        Me.lblCta.Location = New System.Drawing.Point(7, 13)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(144, 20)
        Me.lblCta.TabIndex = 2
        Me.lblCta.Text = "000010"
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblImp
        '
        Me.lblImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImp.Location = New System.Drawing.Point(7, 34)
        Me.lblImp.Name = "lblImp"
        Me.lblImp.Size = New System.Drawing.Size(144, 18)
        Me.lblImp.TabIndex = 3
        Me.lblImp.Text = "9,999,999.99"
        Me.lblImp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCta
        '
        Me.btnCta.Location = New System.Drawing.Point(18, 119)
        Me.btnCta.Name = "btnCta"
        Me.btnCta.Size = New System.Drawing.Size(142, 23)
        Me.btnCta.TabIndex = 4
        Me.btnCta.Text = "Abrir cuenta"
        Me.btnCta.UseVisualStyleBackColor = True
        '
        'lblMin
        '
        Me.lblMin.Location = New System.Drawing.Point(4, 55)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(147, 13)
        Me.lblMin.TabIndex = 5
        Me.lblMin.Text = "9999 minutos"
        Me.lblMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPerNot
        '
        Me.lblPerNot.Location = New System.Drawing.Point(4, 68)
        Me.lblPerNot.Name = "lblPerNot"
        Me.lblPerNot.Size = New System.Drawing.Size(147, 13)
        Me.lblPerNot.TabIndex = 6
        Me.lblPerNot.Text = "2 personas   1 notas"
        Me.lblPerNot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTransf
        '
        Me.btnTransf.Location = New System.Drawing.Point(18, 206)
        Me.btnTransf.Name = "btnTransf"
        Me.btnTransf.Size = New System.Drawing.Size(142, 23)
        Me.btnTransf.TabIndex = 7
        Me.btnTransf.Text = "Transferencias"
        Me.btnTransf.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMesero)
        Me.GroupBox1.Controls.Add(Me.lblCta)
        Me.GroupBox1.Controls.Add(Me.lblPerNot)
        Me.GroupBox1.Controls.Add(Me.lblImp)
        Me.GroupBox1.Controls.Add(Me.lblMin)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 108)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(18, 177)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(142, 23)
        Me.btnImprimir.TabIndex = 9
        Me.btnImprimir.Text = "Imprimir cuenta"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'btnExhCta
        '
        Me.btnExhCta.Location = New System.Drawing.Point(18, 148)
        Me.btnExhCta.Name = "btnExhCta"
        Me.btnExhCta.Size = New System.Drawing.Size(142, 23)
        Me.btnExhCta.TabIndex = 10
        Me.btnExhCta.Text = "Exhibir cuenta"
        Me.btnExhCta.UseVisualStyleBackColor = True
        '
        'lblMesero
        '
        Me.lblMesero.Location = New System.Drawing.Point(1, 84)
        Me.lblMesero.Name = "lblMesero"
        Me.lblMesero.Size = New System.Drawing.Size(150, 13)
        Me.lblMesero.TabIndex = 7
        Me.lblMesero.Text = "1071 JUAN PEREZ LOPEZ"
        Me.lblMesero.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPos_OpcAm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(178, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExhCta)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnTransf)
        Me.Controls.Add(Me.btnCta)
        Me.Controls.Add(Me.btnSalir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_OpcAm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents btnCta As System.Windows.Forms.Button
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblPerNot As System.Windows.Forms.Label
    Friend WithEvents btnTransf As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents btnExhCta As System.Windows.Forms.Button
    Friend WithEvents lblMesero As System.Windows.Forms.Label
End Class
