Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form
End Class
