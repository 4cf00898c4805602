''' <summary>
''' frmPdv_ManParametros' start (its Load is in no part; Exhibe_parametros was orphaned): the
''' parameters are read from PdvPrm into the globals and the screen's working fields, then shown.
''' The points-by-level, SAT folio and database-initialise routines its menus call are not written
''' yet (issue 15): they do nothing.
''' </summary>
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub

    Private Sub frmPdv_ManParametros_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Leer_Parametros()
        decCobExc = mdecCobExc : decPorIva = mPorIva : decCmsGrl = mdecCmsGrl : decCmsDsc = mdecCmsDsc
        datFecVta = If(mdatFecVta = Nothing, Today, mdatFecVta)
        intMinImp = mMinImp : strCar = mCar : strAbo = mAbo
        Exhibe_parametros()
        mVec1 = Mid(mVecPdv, 71, 26)
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ' Not written yet (issue 15): the SAT folio and points-level tables are in no part.
    Private Sub Grabar_FolioSat()
    End Sub

    Private Sub Proceso_InicializarFolioSAT()
    End Sub

    Private Sub Grabar_PunPor()
    End Sub

    Private Sub Exhibe_PunPor()
    End Sub

    ' Not written yet (issue 15): the database initialisation through master (strCnxBDmr).
    Private Sub Proceso_InicializarBD()
    End Sub
End Class
