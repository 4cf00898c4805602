' Declares the client-registration form: its toolbar buttons, its disposal of designer components,
' and a set of form-wide fields shared by its methods. The data fields come in parallel groups of
' SqlConnection, SqlDataAdapter, SqlCommand, SqlDataReader, DataSet, DataView, DataTable and a
' string, one group per prefix. Many value fields exist twice, plain and with a Seg suffix, so two
' copies of the same client data can be held side by side. The constructor only runs
' InitializeComponent, after all field initializers have run.
Imports ZipForge
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.StreamReader
Imports GallaDex.csuFgrs_Pdv

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components is Nothing when the designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these buttons' events with Handles clauses.
    ''' </summary>
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label24 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each connection is created with no connection string, so one must be assigned before Open is
    ''' called.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDCli As New SqlConnection
    Dim cnnBDCli2 As New SqlConnection
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCli As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDCxc As New SqlConnection

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    ''' <summary>
    ''' Readers are not created with New; they stay Nothing until a command's ExecuteReader returns
    ''' one.
    ''' </summary>
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim dapCiu As New SqlDataAdapter
    Dim cmdCiu As New SqlCommand
    Dim darCiu As SqlDataReader
    Dim dasCiu As New DataSet
    Dim davCiu As New DataView
    Dim datCiu As New DataTable
    Dim strCiux As String

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As New DataSet
    Dim davCli As New DataView
    Dim datCli As New DataTable
    Dim strCli As String

    Dim dapCli2 As New SqlDataAdapter
    Dim cmdCli2 As New SqlCommand
    Dim darCli2 As SqlDataReader
    Dim dasCli2 As New DataSet
    Dim davCli2 As New DataView
    Dim datCli2 As New DataTable
    Dim strCli2 As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Declared without As, so the field is typed Object.
    ''' </summary>
    Dim Respuesta
    Dim bLoad As Boolean = True
    'Para saber si ya existe el registro
    Dim bolExiste As Boolean

    'Si se cambiaron los datos de Code y KeyLib
    Dim bolCamSeg As Boolean

    Dim strAut As String

    'Constante de mensaje
    Dim strMsg As String

    Dim strVecCli As String

    'Repartidores
    Dim strVecRep As String
    ''' <summary>
    ''' A bound of 24 gives 25 check boxes, indices 0 to 24, and intMaxRep equals that upper bound,
    ''' so a loop from 0 To intMaxRep reaches every slot.
    ''' </summary>
    Dim chkRep(24) As CheckBox
    Dim intMaxRep As Integer = 24
    Dim intI As Integer

    Dim bolAct As Boolean

    'Para determinar si el cliente puede tener facturas y recepciones en CXC
    Dim bolStaCreSeg As Boolean
    Dim bolStaCre As Boolean

    Dim cmbAutSeg, intSum As Integer

    Dim strPswSeg, strPswAs As String
    Dim strNomSeg, strDomSeg, strColSeg, strCiuSeg, strCpSeg, strTelSeg, strCelSeg, strEmaSeg, strVecSeg As String
    Dim strInfoSeg As String

    'Para saber la fecha con la que se esta trabajando
    Dim strFechaG As String

    Dim intAut As Integer

    Dim intJ As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' A bound of 8 gives nine menu-item slots, 0 to 8.
    ''' </summary>
    Dim ctrlMenu(8) As ToolStripMenuItem

    Dim strLin1Seg, strLin2Seg, strLin3Seg, strLin4Seg As String

    'Modificación 08 - 08 - 2005
    Dim strStaCre As String
    'Fin de modificación

    Dim strCliX As String
    Dim opfExplorador As New OpenFileDialog
    Dim stmRuta As Stream
    Dim strTxt As String
    Dim strLinea, strLinea2, strDesc, strArch As String

    Dim strLin1, strLin2, strLin3, strLin4, strPsw, strTel, strNom, strDom, strUbi, strPF, strCve, strCol, strCp, strCel, strEma, strNip, strNipSeg As String


    ''' <summary>
    ''' Typed Object because a field without As gets no inference. Mid takes the first two
    ''' characters of the current directory when the form is constructed, so C:\Apps yields
    ''' C:\SierraDocs\Pdv\Archivos.
    ''' </summary>
    Dim strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Archivos"
    Dim intReg, intKont, intMax, intLinea, intErr, intNvo, intCRI, intDias, intDiasSeg As Integer
    Dim proLoc As New Process
    Dim strDirUti As String = "\Utilerias SIERRA"
    Dim decLimCreDia, decLimCreMes, decLimCreDiaSeg, decLimCreMesSeg As Decimal
    Dim strCliLin2() As String

    'Para localizar mejor el cliente
    Dim strDia, strCiu As String
    Dim strCveX As String
    Dim strTip As String
    Dim intCve, intCveX As Integer

    'Prueba
    Dim bolExiCliPdv, bolExiCliOpe, bolExiCliOpePri, bolNvaCve, bolExiCliRfc, bolErr As Boolean
    Dim strRfc As String = "", strRegFis As String = "", strUsoCfdi As String = ""  ' blank until a client is read: the CSV import writes them as they stand
    ''' <summary>
    ''' Unlike the three fields above, these start as Nothing, not as empty strings.
    ''' </summary>
    Dim strRfcSeg, strRegFisSeg, strUsoCfdiSeg As String

    'Telefono
    'Generales
    Dim strNum As String

    Dim strCveCiu, strCveCiuSeg, strNumSeg As String
    Dim strCiudad, strEdo As String
    Dim intRegFis, intUsoCfdi, intTabIva, _
        intRegFisSeg, intUsoCfdiSeg, intTabIvaSeg As Integer

    ''' <summary>
    ''' InitializeComponent creates and lays out the designer controls, so it must run before any
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
