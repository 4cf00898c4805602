Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

#Region "Controles"


#End Region

End Class
