' Holds the form's disposal logic, its toolbar buttons and its form-wide state: SQL Server
' connections, commands, adapters, data sets and many scratch variables. Every field is created
' once per form instance, when the instance is built, and before the constructor goes on to call
' InitializeComponent. Any code of the form therefore reads and overwrites these same shared
' objects rather than local copies. The directory paths are fixed at that moment from the drive of
' the current working directory.
Imports System.Data.SqlClient
Imports GallaDex.My.Resources
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still releases its own resources even if
        ' disposing the designer components throws.
        Try
            ' When disposing is False (finalizer path), managed components are left alone and only
            ' the base cleanup runs.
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
    ''' WithEvents lets handler methods bind to these buttons through Handles clauses;
    ''' InitializeComponent is what assigns the actual instances.
    ''' </summary>
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PlusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PreciosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SustituirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarPluToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarTabToolStripButton2 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Nine separate connections are created unopened with no connection string here, one per data
    ''' area, so that each area's reader or adapter can use its own connection.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDPlus As New SqlConnection
    Dim cnnBDTab As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDPlu2 As New SqlConnection
    Dim cnnBDCdx As New SqlConnection
    Dim cnnBDRef As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDPdvIva As New SqlConnection

    ''' <summary>
    ''' Commands and adapters exist from construction, while the SqlDataReader fields are declared
    ''' without New and stay Nothing until a command's reader is assigned to them.
    ''' </summary>
    Dim cmdSum As New SqlCommand, strSum As String

    Dim dapPdv As New SqlDataAdapter, cmdPdv As New SqlCommand, darPdv As SqlDataReader, strPdv As String
    Dim dasPdv As New DataSet, davPdv As New DataView, datPdv As New DataTable

    Dim dapPlus As New SqlDataAdapter, dasPlus As New DataSet, cmdPlus As New SqlCommand, strPlus As String, davPlus As New DataView, datPlus As New DataTable
    Dim dapIva As New SqlDataAdapter, cmdIva As New SqlCommand, darIva As SqlDataReader, dasIva As New DataSet, davIva As New DataView, datIva As New DataTable, strIva As String
    Dim dapRef As New SqlDataAdapter, cmdRef As New SqlCommand, darRef As SqlDataReader, dasRef As New DataSet
    Dim davRef As New DataView, datRef As New DataTable, strRef As String
    Dim dapPlu As New SqlDataAdapter, cmdPlu As New SqlCommand, darPlu As SqlDataReader, dasPlu As New DataSet, davPlu As New DataView, datPlu As New DataTable, strPlu As String
    Dim dapPlu2 As New SqlDataAdapter, cmdPlu2 As New SqlCommand, darPlu2 As SqlDataReader, dasPlu2 As New DataSet, davPlu2 As New DataView, datPlu2 As New DataTable, strPlu2 As String
    Dim dapCdx As New SqlDataAdapter, cmdCdx As New SqlCommand, darCdx As SqlDataReader, dasCdx As New DataSet, davCdx As New DataView, datCdx As New DataTable, strCdx As String
    Dim dapTab As New SqlDataAdapter, cmdTab As New SqlCommand, darTab As SqlDataReader, dasTab As New DataSet, davTab As New DataView, datTab As New DataTable, strTab As String
    Dim strDatos As String, cmdDatos As New SqlCommand

    ''' <summary>
    ''' Respuesta is typed Object so it can hold whatever a prompt or query returns.
    ''' </summary>
    Dim Respuesta As Object, bolExistePlu As Boolean, bolExisteTab As Boolean, bolStaTab As Boolean, bolCamSeg As Boolean, bolExiste As Boolean, bolExisteIva As Boolean

    Dim intI As Integer, intJ As Integer, intK As Integer
    Dim strCveBtn As String, strMod As String, strPanX As String, strBtnX As String, strPluX As String, strImgX As String
    Dim strTxtX As String, strModX As String, intNegBlaX As Integer, intNorNegX As Integer, intTamLetX As Integer, intInv As Integer
    Dim intCRI As Integer, intT As Integer
    ''' <summary>
    ''' Starts True on every new instance.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' In a VB comma list, every name takes the trailing As type, so all nine decPre and all nine
    ''' decVal variables are Decimal.
    ''' </summary>
    Dim decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Dim decVal1, decVal2, decVal3, decVal4, decVal5, decVal6, decVal7, decVal8, decVal9 As Decimal
    Dim strVecPlu, strMsg, strVecSeg As String
    Dim strCmb1, strCmb2, strCmb3, strCmb4 As String
    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the first two characters of the working directory, e.g.
    ''' "C:\Apps\Pdv" gives "C:\SierraDocs\Pdv\Botones\Cuadrados".
    ''' </summary>
    Dim strPathBtnCua As String = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Cuadrados"
    Dim strPathCatalogoPluErr As String = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Dim strPathTablerosErr As String = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\CatalogoPluErr.txt"
    Dim strPathDocs As String = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Archivos\"
    Dim strPathErr As String = Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\"
    Dim strNomLSeg, strNomCSeg, strTabSeg, strModSeg, strTabIvaSeg As String, strTabMod As String, strCvePlu, strCmb, strNomLx As String, strNomCx As String, strTabIva As String, strVecPluDia, strTabX, strNomTabX As String
    Dim strCmbMac As String, bolStaMac As Boolean, bolStaCmbMac As Boolean
    Dim strP1Seg, strP2Seg, strP3Seg, strP4Seg, strP5Seg, strP6Seg, strP7Seg, strP8Seg, strP9Seg, strCmbSeg As String
    Dim strVec, strP1, strP2, strP3, strP4, strP5, strP6, strP7, strP8, strP9 As String
    Dim decP1, decP2, decP3, decP4, decP5, decP6, decP7, decP8, decP9 As Decimal
    Dim decP1Seg, decP2Seg, decP3Seg, decP4Seg, decP5Seg, decP6Seg, decP7Seg, decP8Seg, decP9Seg As Decimal
    Dim intInvSeg, intPluDia, intSum, intAlt, intNomCorCat As Integer
    Dim bolNvoCdx As Boolean, intLen, intNumPlus, intKont, intErr, intBtn, intTabIva, intZ, intMax As Integer
    Dim strVec2, strCveTab, strMsgLog As String
    Dim opfExplorador As New OpenFileDialog, stmRuta As Stream, strTxt, strLinea, strLinea2, strArch, strMsgErr As String
    Dim strRep, strPf, strNomL, strNomC, strBmp, strDep, strPsw As String
    ''' <summary>
    ''' strPluTab(10, 10) gives upper bounds of 10 in both dimensions, so it holds 11 by 11 entries
    ''' indexed from 0.
    ''' </summary>
    Dim proLoc As New Diagnostics.Process, strDirUti As String = "\Utilerias SIERRA", strPluTab(10, 10) As String, intAut As Integer
    ''' <summary>
    ''' intMaxOpc must be declared before ctrlMenu, because it sets the upper bound: ctrlMenu holds
    ''' 10 menu items, indexes 0 to 9.
    ''' </summary>
    Dim intMaxOpc As Integer = 9, ctrlMenu(intMaxOpc) As ToolStripMenuItem, strVecExh As String, strVecCua As String
    Dim intSel As Integer, strBtn As String

    ''' <summary>
    ''' Field initializers above have already run by the time InitializeComponent builds the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
