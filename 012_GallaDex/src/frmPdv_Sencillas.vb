''' <summary>
''' Screens 012 opens (New, ShowDialog, Dispose) and no part defines. Each is here in its plainest form,
''' a titled dialog that closes; the job each names is not written yet (issues 14 and 15) and none of
''' them reads or writes data. Callers read nothing back from them.
''' </summary>
Public Class frmPdv_Sencilla
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As New Label
    Friend WithEvents btnCerrar As New Button

    Protected Sub New(ByVal strTitulo As String, ByVal strDes As String)
        Text = strTitulo
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(420, 160)
        lblMsg.SetBounds(10, 10, 400, 80) : lblMsg.TextAlign = ContentAlignment.MiddleCenter : lblMsg.Text = strDes
        btnCerrar.SetBounds(160, 100, 100, 45) : btnCerrar.Text = "Cerrar"
        Controls.AddRange({lblMsg, btnCerrar})
        CancelButton = btnCerrar
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class

''' <summary>Asignar cajero: the cashier picked for the cashier-cut reports (mCajSel).</summary>
Public Class frmPdv_AsignarCajero
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Asignar cajero", "Asignar cajero")
    End Sub
End Class

''' <summary>Asignar recompensa: a reward redeemed against a points card.</summary>
Public Class frmPdv_AsignarRecompensa
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Asignar recompensa", "Asignar recompensa")
    End Sub
End Class

''' <summary>Nota de cobro: the reprint of a closed account's payment note.</summary>
Public Class frmPdv_ImpNotaCobro
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Nota de cobro", "Nota de cobro")
    End Sub
End Class

''' <summary>Información de la base de datos: the database information.</summary>
Public Class frmPdv_ManInfoBd
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Información de la base de datos", "Información de la base de datos")
    End Sub
End Class

''' <summary>Asignar instancia: the local SQL instance.</summary>
Public Class frmPdv_AsignarInstancia
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Asignar instancia", "Asignar instancia")
    End Sub
End Class

''' <summary>Auditoría de cuentas por cobrar: the receivables audit.</summary>
Public Class frmPdv_AudCxc
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Auditoría de cuentas por cobrar", "Auditoría de cuentas por cobrar")
    End Sub
End Class

''' <summary>Módulos y secciones: the modules and sections.</summary>
Public Class frmPdv_ManModSec
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Módulos y secciones", "Módulos y secciones")
    End Sub
End Class

''' <summary>Auditoría de certificados: the certificate audit.</summary>
Public Class frmPdv_AudCer
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Auditoría de certificados", "Auditoría de certificados")
    End Sub
End Class

''' <summary>Token cash: the token-cash settings.</summary>
Public Class frmPdv_ManTknCash
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Token cash", "Token cash")
    End Sub
End Class

''' <summary>Programar auditoría de ventas: the sales-audit schedule.</summary>
Public Class frmPdv_ProgAudVta
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Programar auditoría de ventas", "Programar auditoría de ventas")
    End Sub
End Class

''' <summary>Datos generales: the company's general data.</summary>
Public Class frmPdv_ManDatGrl
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Datos generales", "Datos generales")
    End Sub
End Class

''' <summary>Correo electrónico: the SMTP server, sender and message.</summary>
Public Class frmPdv_ManEmail
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Correo electrónico", "Correo electrónico")
    End Sub
End Class

''' <summary>Consulta de seguridad: the audit log (PdvSeguridad).</summary>
Public Class frmPdv_ConsultarSeguridad
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Consulta de seguridad", "Consulta de seguridad")
    End Sub
End Class

''' <summary>Asignar certificado: a gift certificate.</summary>
Public Class frmPdv_AsignarCertificado
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Asignar certificado", "Asignar certificado")
    End Sub
End Class

''' <summary>Asignar plus en tableros: the PLUs of a board.</summary>
Public Class frmPdv_AltaTablerosPlu
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Asignar plus en tableros", "Asignar plus en tableros")
    End Sub
End Class

''' <summary>Baja múltiple de plus: the bulk PLU removal.</summary>
Public Class frmPdv_BajaMultPlus
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Baja múltiple de plus", "Baja múltiple de plus")
    End Sub
End Class

''' <summary>Duplicar tablero: a board copied to another.</summary>
Public Class frmPdv_DupTab
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Duplicar tablero", "Duplicar tablero")
    End Sub
End Class

''' <summary>Combo de cubetas: a bucket combo.</summary>
Public Class frmPdv_AltaCmbCub
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Combo de cubetas", "Combo de cubetas")
    End Sub
End Class

''' <summary>Combo de cubetas por producto: a bucket combo by product.</summary>
Public Class frmPdv_AltaCmbCubPro
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Combo de cubetas por producto", "Combo de cubetas por producto")
    End Sub
End Class

''' <summary>Combo de cubetas con descuento: a bucket combo with discount.</summary>
Public Class frmPdv_AltaCmbCubProDsc
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Combo de cubetas con descuento", "Combo de cubetas con descuento")
    End Sub
End Class

''' <summary>Horario: an employee's schedule.</summary>
Public Class frmPdv_Horario
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Horario", "Horario")
    End Sub
End Class

''' <summary>Formas de pago: the payment forms of a closed account.</summary>
Public Class frmPdv_ConsultarFormasPago
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Formas de pago", "Formas de pago")
    End Sub
End Class

''' <summary>About box: the product and the version of this program.</summary>
Public Class frmPdv_AcercaDe
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Acerca de GallaDex", "GallaDex  " & Application.ProductVersion & vbCrLf & modNombreEmpresa)
    End Sub
End Class
