Partial Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents AsignarMesasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SucursalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALtaDeSucursalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActualizarCatálogosDeSucursalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarVentasDeSucursalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsulToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CierreManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculadoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManuelasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeMantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeoperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExhibirVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents ManualDeActualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
