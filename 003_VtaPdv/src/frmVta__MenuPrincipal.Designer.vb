<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVta__MenuPrincipal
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVta__MenuPrincipal))
        Me.fraVta = New System.Windows.Forms.GroupBox
        Me.lblCorDsc = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblPluCanc = New System.Windows.Forms.Label
        Me.lblCanc = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblAbi = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCob = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblVtaNet = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.fraVta.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraVta
        '
        Me.fraVta.Controls.Add(Me.lblCorDsc)
        Me.fraVta.Controls.Add(Me.Label12)
        Me.fraVta.Controls.Add(Me.lblPluCanc)
        Me.fraVta.Controls.Add(Me.lblCanc)
        Me.fraVta.Controls.Add(Me.Label9)
        Me.fraVta.Controls.Add(Me.lblAbi)
        Me.fraVta.Controls.Add(Me.Label7)
        Me.fraVta.Controls.Add(Me.lblCob)
        Me.fraVta.Controls.Add(Me.Label5)
        Me.fraVta.Controls.Add(Me.lblVtaNet)
        Me.fraVta.Controls.Add(Me.Label1)
        Me.fraVta.Location = New System.Drawing.Point(3, 3)
        Me.fraVta.Name = "fraVta"
        Me.fraVta.Size = New System.Drawing.Size(453, 48)
        Me.fraVta.TabIndex = 65
        Me.fraVta.TabStop = False
        '
        'lblCorDsc
        '
        Me.lblCorDsc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCorDsc.Location = New System.Drawing.Point(86, 26)
        Me.lblCorDsc.Name = "lblCorDsc"
        Me.lblCorDsc.Size = New System.Drawing.Size(80, 18)
        Me.lblCorDsc.TabIndex = 10
        Me.lblCorDsc.Text = "99,999,999.99"
        Me.lblCorDsc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(86, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Cort y Desc"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPluCanc
        '
        Me.lblPluCanc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPluCanc.Location = New System.Drawing.Point(326, 26)
        Me.lblPluCanc.Name = "lblPluCanc"
        Me.lblPluCanc.Size = New System.Drawing.Size(40, 18)
        Me.lblPluCanc.TabIndex = 8
        Me.lblPluCanc.Text = "9,999"
        Me.lblPluCanc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCanc
        '
        Me.lblCanc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCanc.Location = New System.Drawing.Point(366, 26)
        Me.lblCanc.Name = "lblCanc"
        Me.lblCanc.Size = New System.Drawing.Size(80, 18)
        Me.lblCanc.TabIndex = 7
        Me.lblCanc.Text = "99,999,999.99"
        Me.lblCanc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(326, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Cancelaciones"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAbi
        '
        Me.lblAbi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbi.Location = New System.Drawing.Point(246, 26)
        Me.lblAbi.Name = "lblAbi"
        Me.lblAbi.Size = New System.Drawing.Size(80, 18)
        Me.lblAbi.TabIndex = 5
        Me.lblAbi.Text = "99,999,999.99"
        Me.lblAbi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(246, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Abierto"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCob
        '
        Me.lblCob.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCob.Location = New System.Drawing.Point(166, 26)
        Me.lblCob.Name = "lblCob"
        Me.lblCob.Size = New System.Drawing.Size(80, 18)
        Me.lblCob.TabIndex = 3
        Me.lblCob.Text = "99,999,999.99"
        Me.lblCob.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(166, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Cobrado"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVtaNet
        '
        Me.lblVtaNet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVtaNet.Location = New System.Drawing.Point(6, 26)
        Me.lblVtaNet.Name = "lblVtaNet"
        Me.lblVtaNet.Size = New System.Drawing.Size(80, 18)
        Me.lblVtaNet.TabIndex = 1
        Me.lblVtaNet.Text = "99,999,999.99"
        Me.lblVtaNet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Venta"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'frmVta__MenuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 55)
        Me.Controls.Add(Me.fraVta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(550, 600)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVta__MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "V e n t a s"
        Me.TopMost = True
        Me.fraVta.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraVta As System.Windows.Forms.GroupBox
    Friend WithEvents lblCorDsc As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblPluCanc As System.Windows.Forms.Label
    Friend WithEvents lblCanc As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblAbi As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCob As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNet As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
