Partial Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtNomL As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtTab As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTab As System.Windows.Forms.Label
    Friend WithEvents txtNomC As System.Windows.Forms.TextBox
    Friend WithEvents lblPre1 As System.Windows.Forms.Label
    Friend WithEvents txtPre1 As System.Windows.Forms.TextBox
    Friend WithEvents chkMod As System.Windows.Forms.CheckBox
    Friend WithEvents lblTabMod As System.Windows.Forms.Label
    Friend WithEvents fraPrecios As System.Windows.Forms.GroupBox
    Friend WithEvents txtPre8 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPre4 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPre7 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPre6 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPre5 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPre3 As System.Windows.Forms.TextBox
    Friend WithEvents lblPre3 As System.Windows.Forms.Label
    Friend WithEvents txtPre2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPre2 As System.Windows.Forms.Label
    Friend WithEvents txtPre9 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmsConTab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AltaDeTablerosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarTablerosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsConPlu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtInv As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As GallaDex.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkAut As System.Windows.Forms.CheckBox
    Friend WithEvents txtTabIva As System.Windows.Forms.TextBox

End Class
