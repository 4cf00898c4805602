' Holds the designer-generated half of a Windows Forms form, together with the fields that its
' other half works on. The constructor builds the controls through InitializeComponent, and
' Dispose releases the designer's component container. The fields come in groups. Each group pairs
' a SqlConnection with an adapter, command, reader, DataSet, DataView, DataTable and SQL string
' that share one name suffix. Scalar fields follow: flags, counters, prices and strings that keep
' current and earlier values side by side. Path fields are worked out once, when the form is
' constructed, from the drive of the process's current directory.
Imports System.Math
Imports System.IO
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Color
Imports System.Data
Imports System.Data.Sql
Imports System.Security.Cryptography
Imports ControlTextBoxString.ControlTextBoxNumeric
Imports ControlTextBoxEntero.ControlTextBoxEntero
Imports System.ComponentModel
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports ZipForge
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run first, because every WithEvents control field below stays
    ''' Nothing until it creates and assigns them. Code that touches a control before this call
    ''' would get a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form still releases its window handle and child
        ' controls even if disposing the component container throws.
        Try
            ' components is disposed only on an explicit Dispose call, when disposing is True.
            ' When the finalizer calls with disposing False, managed objects may already be gone,
            ' so they are left alone. The Nothing check covers forms whose designer never created
            ' a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs last and always, so the container is torn down before the base class.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls with Handles clauses. Reassigning one
    ''' of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents AltaTablasDeIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The form holds both legacy ToolBarButton items and newer ToolStripButton items. Each kind
    ''' raises its own events, so a handler written for one does not fire for the other.
    ''' </summary>
    Friend WithEvents PdvInv As System.Windows.Forms.ToolBarButton
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ImpUpc As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents chkBor As System.Windows.Forms.CheckBox
    Friend WithEvents chkArg As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIva As System.Windows.Forms.CheckBox
    Friend WithEvents txtIeps As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblIesp As System.Windows.Forms.Label
    ''' <summary>
    ''' This context menu only appears for controls whose ContextMenuStrip property points to it,
    ''' and the menu items below it raise their own Click events.
    ''' </summary>
    Friend WithEvents cmsIeps As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaTablaDeIepsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarCedis As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSvrPdvC As System.Windows.Forms.TextBox
    Friend WithEvents BorSku As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSkus As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The ToolStrip hosts the ToolStripButton and separator fields that follow. Separators only
    ''' group the buttons visually and raise no events.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExportarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CedisToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SkuBorToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SkuNoBorToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPreT As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BorrarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActualizarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RestaurarToolStripButton1 As System.Windows.Forms.ToolStripButton

    ' Declaraciones generales
    Private cnnBDRfc As New SqlClient.SqlConnection
    ''' <summary>
    ''' Each connection object is created unopened when the form is constructed. Its connection
    ''' string must be set before Open. Keeping separate instances lets one connection hold an open
    ''' SqlDataReader while another runs commands, since a connection without MARS allows only one
    ''' open reader at a time.
    ''' </summary>
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private cnnBDPdvC As New SqlClient.SqlConnection
    Private cnnBDSkuC As New SqlClient.SqlConnection
    Private cnnBDSkuE As New SqlClient.SqlConnection
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDIes As New SqlClient.SqlConnection
    Private cnnBDIns As New SqlClient.SqlConnection
    Private cnnBDSeg As New SqlClient.SqlConnection
    Private cnnBDPlu As New SqlClient.SqlConnection
    Private cnnBDSku As New SqlClient.SqlConnection
    Private cnnBDTab As New SqlClient.SqlConnection
    Private cnnBDSum As New SqlClient.SqlConnection
    Private cnnBDPdvIva As New SqlClient.SqlConnection
    Private cnnBDOpeIns As New SqlClient.SqlConnection
    Private cnnBDOpeUpc As New SqlClient.SqlConnection

    ''' <summary>
    ''' Each data area uses the same set: an adapter fills the DataSet, a DataView filters or sorts
    ''' a DataTable, a command executes SQL, and a reader streams rows. These objects are reused
    ''' across calls, so state left from one use, such as a command's parameters or text, carries
    ''' into the next.
    ''' </summary>
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    ''' <summary>
    ''' The reader has no New because it can only come from ExecuteReader. It stays Nothing until
    ''' then, and it must be closed before its connection runs another command.
    ''' </summary>
    Private darPdv As SqlClient.SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    Private dapRfc As New SqlClient.SqlDataAdapter
    Private cmdRfc As New SqlClient.SqlCommand
    Private darRfc As SqlClient.SqlDataReader
    Private dasRfc As New DataSet
    Private davRfc As New DataView
    Private datRfc As New DataTable
    Private strRfc As String

    Private dapIes As New SqlClient.SqlDataAdapter
    Private cmdIes As New SqlClient.SqlCommand
    Private darIes As SqlClient.SqlDataReader
    Private dasIes As New DataSet
    Private davIes As New DataView
    Private datIes As New DataTable
    Private strIes As String

    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private darIns As SqlClient.SqlDataReader
    Private dasIns As New DataSet
    Private davIns As New DataView
    Private datIns As New DataTable
    Private strIns As String
    ''' <summary>
    ''' This is an extra reader with no matching connection or command. Whatever connection produced
    ''' it stays busy until it is closed.
    ''' </summary>
    Private darTemp As SqlClient.SqlDataReader

    ''' <summary>
    ''' This group has only a command and a string, so it is for statements that return no rows or a
    ''' single value, not for filling tables.
    ''' </summary>
    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String

    Private dapPlu As New SqlClient.SqlDataAdapter
    Private cmdPlu As New SqlClient.SqlCommand
    Private darPlu As SqlClient.SqlDataReader
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strPlu As String

    Private dapSku As New SqlClient.SqlDataAdapter
    Private cmdSku As New SqlClient.SqlCommand
    Private darSku As SqlClient.SqlDataReader
    Private dasSku As New DataSet
    Private davSku As New DataView
    Private datSku As New DataTable
    Private strSku As String
    ''' <summary>
    ''' This adapter has no matching DataSet or connection of its own, so it must be given a command
    ''' on some other connection before Fill or Update.
    ''' </summary>
    Private dapSkuX As New SqlClient.SqlDataAdapter
    Private dapSkuC As New SqlClient.SqlDataAdapter
    Private cmdSkuC As New SqlClient.SqlCommand
    Private darSkuC As SqlClient.SqlDataReader
    Private dasSkuC As New DataSet
    Private davSkuC As New DataView
    Private datSkuC As New DataTable
    Private strSkuC As String
    Private dapSkuE As New SqlClient.SqlDataAdapter
    Private cmdSkuE As New SqlClient.SqlCommand
    Private darSkuE As SqlClient.SqlDataReader
    Private dasSkuE As New DataSet
    Private davSkuE As New DataView
    Private datSkuE As New DataTable
    Private strSkuE As String

    Private dapTab As New SqlClient.SqlDataAdapter
    Private cmdTab As New SqlClient.SqlCommand
    Private darTab As SqlClient.SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String

    Private dapIva As New SqlClient.SqlDataAdapter
    Private cmdIva As New SqlClient.SqlCommand
    Private darIva As SqlClient.SqlDataReader
    Private dasIva As New DataSet
    Private davIva As New DataView
    Private datIva As New DataTable
    Private strIva As String

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Declared As Object, so anything stored here is late-bound, and later comparisons rely on VB
    ''' runtime conversion.
    ''' </summary>
    Private Respuesta As Object

    Private bolExistePlu As Boolean
    Private bolExisteSku As Boolean
    Private bolExisteTab As Boolean
    Private bolStaTab As Boolean
    Private bolCamSeg As Boolean
    Private intI As Integer
    Private intJ As Integer
    Private intK As Integer
    Private strCveBtn As String
    Private strMod As String
    Private strPanX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strModX As String
    Private strVecSku As String
    Private strCveAlt As String
    Private strCveAltSeg As String
    Private strAno As String
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    Private intInv As Integer
    Private intCRI As Integer
    Private intSum As Integer
    ''' <summary>
    ''' Starts True when the form is constructed. Code that checks it can tell the first load apart
    ''' from later refreshes.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Decimal fields start at 0, so an unassigned price reads as zero rather than failing.
    ''' </summary>
    Private decPre1 As Decimal
    Private decPre2 As Decimal
    Private decPre3 As Decimal
    Private decPre4 As Decimal
    Private decPre5 As Decimal
    Private decPre6 As Decimal
    Private decPre7 As Decimal
    Private decPre8 As Decimal
    Private decPre9 As Decimal
    Private strVecPlu As String
    Private strMsg As String
    Private strVecSeg As String
    Private strPluSeg As String
    Private strNomLSeg As String
    Private strNomCSeg As String
    Private strTabSeg As String
    Private strInvSeg As String
    Private strModSeg As String
    Private strTabIva As String
    Private strTabIvaSeg As String
    Private strIeps As String
    Private strIepsSeg As String
    Private strCveSku As String
    Private strSkuX As String
    Private strNomLx As String
    Private strNomCx As String
    Private strInvx As String
    ''' <summary>
    ''' Although its prefix suggests a number, this field is a String. Arithmetic or comparison with
    ''' it goes through VB's implicit string conversion.
    ''' </summary>
    Private intInvSeg As String
    Private strVecAnos As String
    Private strAnos As String
    ''' <summary>
    ''' These string prices pair with the strP1 to strP9 fields below, one copy kept next to the
    ''' other, much as the decPre fields pair with their Seg versions.
    ''' </summary>
    Private strP1Seg As String
    Private strP2Seg As String
    Private strP3Seg As String
    Private strP4Seg As String
    Private strP5Seg As String
    Private strP6Seg As String
    Private strP7Seg As String
    Private strP8Seg As String
    Private strP9Seg As String
    Private strCliX As String
    Private strP1 As String
    Private strP2 As String
    Private strP3 As String
    Private strP4 As String
    Private strP5 As String
    Private strP6 As String
    Private strP7 As String
    Private strP8 As String
    Private strP9 As String
    Private decPre As Decimal
    Private decPreT As Decimal
    Private decpreSeg As Decimal
    Private decPreTSeg As Decimal
    ''' <summary>
    ''' There are three quantity/price pairs, for example decCanEp1 with decPreEp1, and each pair
    ''' has a matching Seg copy further down.
    ''' </summary>
    Private decCanEp1 As Decimal
    Private decCanEp2 As Decimal
    Private decCanEp3 As Decimal
    Private decPreEp1 As Decimal
    Private decPreEp2 As Decimal
    Private decPreEp3 As Decimal
    Private decCanEp1Seg As Decimal
    Private decCanEp2Seg As Decimal
    Private decCanEp3Seg As Decimal
    Private decPreEp1Seg As Decimal
    Private decPreEp2Seg As Decimal
    Private decPreEp3Seg As Decimal
    Private intAut As Integer
    Private intMax As Integer
    ''' <summary>
    ''' intMaxOpc is 5, and ctrlMenu(5) declares upper bound 5, which gives six slots, indexes 0
    ''' through 5. A loop from 0 To intMaxOpc therefore visits every slot exactly once.
    ''' </summary>
    Private intMaxOpc As Integer = 5
    Private ctrlMenu(5) As ToolStripMenuItem
    Private bolExisteIva As Boolean
    Private bolExisteIns As Boolean
    Private bolEspacioDisp As Boolean
    ''' <summary>
    ''' Held as the string "14", not a number, so comparisons against it are text comparisons.
    ''' </summary>
    Private strSis As String = "14"
    Private strCveIns As String
    Private strClave As String
    Private strFechaG As String
    Private strJ As String
    Private strCvePlu As String
    Private datFec As Date

    '----------------------------------------------------------------------
    'PASE CAPAS PARA IMPORTAR Y EXPORTAR DATOS
    Private opfExplorador As New OpenFileDialog
    Private stmRuta As System.IO.Stream
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the current directory. For example,
    ''' "D:\Apps\Pos" gives "D:", so the value becomes "D:\SierraDocs". The value is fixed when the
    ''' form is constructed, so a later change of current directory does not affect it.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' The leading backslash lets this be appended directly to a drive or folder path without
    ''' adding a separator.
    ''' </summary>
    Private strDirUti As String = "\Utilerias SIERRA"
    ''' <summary>
    ''' Built the same way as strPathDocs, but with a trailing backslash, so a file name can be
    ''' concatenated straight onto it.
    ''' </summary>
    Private strPathErr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\"
    Private strTxt As String
    Private strLinea As String
    Private strNomUpc As String
    Private strNomcUpc As String
    Private strCveUpc As String
    Private strCveSat As String
    Private strTabIvaUpc As String
    Private strUniSat As String
    Private strFiltro As String

    Private strPf As String
    ''' <summary>
    ''' Integer counters start at 0 for each new form instance. Code that counts across several runs
    ''' on the same form has to reset them itself.
    ''' </summary>
    Private intKont As Integer
    Private intKA As Integer
    Private intKM As Integer
    Private intSkus As Integer
    Private intSkusZero As Integer
    Private intSkuMay As Integer
    Private bolPri As Boolean
    Private bolExisteRfc As Boolean
    Private bolError As Boolean
    ''' <summary>
    ''' These Boolean flags default to False, so an existence check that never ran reads as "not
    ''' found".
    ''' </summary>
    Private bolExiCdx As Boolean
    Private bolExiAgr As Boolean
    Private bolExiRec As Boolean
    Private decPreUpc As Decimal
    Private decPorIva As Decimal
    Private decPorIes As Decimal
    Private strLicRfc As String
    Private strLicOpe As String
    Private strLicNom As String
    Private strLicCxc As String
    Private strLicAnv As String
    Private strTabIeps As String
    Private strCveSkuC As String
    Private strArch As String
    Private strNomSku As String
    Private strMsgLog As String
    ''' <summary>
    ''' A single Process instance is created with the form. Starting it again means reusing this
    ''' object, so its StartInfo settings from the previous use stay in place unless they are
    ''' overwritten.
    ''' </summary>
    Private proLoc As New Process

End Class
