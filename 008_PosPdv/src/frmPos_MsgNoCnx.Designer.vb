<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPos_MsgNoCnx
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnReintentar As System.Windows.Forms.Button
    Friend WithEvents btnSvrBak As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPos_MsgNoCnx))
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnReintentar = New System.Windows.Forms.Button
        Me.btnSalir = New System.Windows.Forms.Button
        Me.btnSvrBak = New System.Windows.Forms.Button
        Me.cmbWebColor = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Red
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.White
        Me.lblMsg.Location = New System.Drawing.Point(25, 93)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(460, 31)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "No hay conexión con el Servidor"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReintentar
        '
        Me.btnReintentar.BackgroundImage = CType(resources.GetObject("btnReintentar.BackgroundImage"), System.Drawing.Image)
        Me.btnReintentar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReintentar.FlatAppearance.BorderSize = 0
        Me.btnReintentar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReintentar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReintentar.ForeColor = System.Drawing.Color.White
        Me.btnReintentar.Location = New System.Drawing.Point(214, 220)
        Me.btnReintentar.Name = "btnReintentar"
        Me.btnReintentar.Size = New System.Drawing.Size(120, 65)
        Me.btnReintentar.TabIndex = 2
        Me.btnReintentar.UseVisualStyleBackColor = True
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.Black
        Me.btnSalir.Location = New System.Drawing.Point(353, 221)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 65)
        Me.btnSalir.TabIndex = 0
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnSvrBak
        '
        Me.btnSvrBak.BackgroundImage = CType(resources.GetObject("btnSvrBak.BackgroundImage"), System.Drawing.Image)
        Me.btnSvrBak.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSvrBak.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSvrBak.ForeColor = System.Drawing.Color.White
        Me.btnSvrBak.Location = New System.Drawing.Point(214, 222)
        Me.btnSvrBak.Name = "btnSvrBak"
        Me.btnSvrBak.Size = New System.Drawing.Size(120, 65)
        Me.btnSvrBak.TabIndex = 3
        Me.btnSvrBak.Text = "Servidor de respaldo"
        Me.btnSvrBak.UseVisualStyleBackColor = True
        '
        'cmbWebColor
        '
        Me.cmbWebColor.FormattingEnabled = True
        Me.cmbWebColor.Location = New System.Drawing.Point(183, 255)
        Me.cmbWebColor.Name = "cmbWebColor"
        Me.cmbWebColor.Size = New System.Drawing.Size(25, 21)
        Me.cmbWebColor.TabIndex = 133
        Me.cmbWebColor.Visible = False
        '
        'frmPos_MsgNoCnx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(512, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbWebColor)
        Me.Controls.Add(Me.btnReintentar)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.btnSvrBak)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmPos_MsgNoCnx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NO AUTORIZADO"
        Me.ResumeLayout(False)

    End Sub

End Class
