<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdv_Confirmar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdv_Confirmar))
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnSI = New System.Windows.Forms.Button
        Me.BtnNO = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.LightYellow
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(26, 79)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(457, 31)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "Tiene movimientos registrados"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSI
        '
        Me.btnSI.BackgroundImage = CType(resources.GetObject("btnSI.BackgroundImage"), System.Drawing.Image)
        Me.btnSI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI.ForeColor = System.Drawing.Color.White
        Me.btnSI.Location = New System.Drawing.Point(123, 172)
        Me.btnSI.Name = "btnSI"
        Me.btnSI.Size = New System.Drawing.Size(120, 65)
        Me.btnSI.TabIndex = 2
        Me.btnSI.Text = "SI"
        Me.btnSI.UseVisualStyleBackColor = True
        '
        'BtnNO
        '
        Me.BtnNO.BackgroundImage = CType(resources.GetObject("BtnNO.BackgroundImage"), System.Drawing.Image)
        Me.BtnNO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNO.ForeColor = System.Drawing.Color.White
        Me.BtnNO.Location = New System.Drawing.Point(270, 172)
        Me.BtnNO.Name = "BtnNO"
        Me.BtnNO.Size = New System.Drawing.Size(120, 65)
        Me.BtnNO.TabIndex = 0
        Me.BtnNO.Text = "NO"
        Me.BtnNO.UseVisualStyleBackColor = True
        '
        'frmPdv_Confirmar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(512, 367)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSI)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.BtnNO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPdv_Confirmar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NO AUTORIZADO"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnNO As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnSI As System.Windows.Forms.Button
End Class
