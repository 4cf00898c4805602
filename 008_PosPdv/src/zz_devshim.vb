' TEMPORARY dev shim (helper 008) - to be deleted
Namespace Global.dll_m3rcurio : Public Class claseImporteAtexto : End Class : End Namespace
Namespace Global.CmdPdv : Public Class claseResizeForm : End Class : Public Class claseLeerResolucion : End Class : End Namespace
Public Class frmPos_MotivosCanc : Inherits Form : End Class
Public Class frmPos_ConsultarPlu : Inherits Form : End Class
Public Class frmPos_Enviando : Inherits Form : End Class
Public Class frmPos_Envio : Inherits Form : End Class
Public Class frmPos_SepararNotas2 : Inherits Form : End Class
Public Class frmPos_AsignarCorreo : Inherits Form : End Class
Public Class frmPos_ModificadorAbierto : Inherits Form : End Class
Public Class frmPos_ImpNotaEntSal : Inherits Form : End Class
Public Class frmPos_ExhibePrecio : Inherits Form : End Class
Public Class frmPos_ConsultarCli : Inherits Form : End Class
Public Class frmPos_SalirKio : Inherits Form : End Class
Public Class frmPos_ConsultarFormasPago : Inherits Form : End Class
Public Class frmPos_AsignarCertificado : Inherits Form : End Class
Public Class frmPos_Inventario : Inherits Form : End Class
Public Class frmPos_Info : Inherits Form : End Class
Public Class frmPos_Fin : Inherits Form : End Class
Public Class frmPos_ExhibeCambio : Inherits Form : End Class
Public Class frmPos_CustDisp : Inherits Form : End Class
Public Class frmPos_ConsultarTarPun : Inherits Form : End Class
Public Class frmPos_ConsultarPluInv : Inherits Form : End Class
Public Class frmPos_ConsultarPluDsc : Inherits Form : End Class
Public Class frmPos_Calendario2 : Inherits Form : End Class
