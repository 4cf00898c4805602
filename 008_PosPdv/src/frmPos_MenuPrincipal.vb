' Declares the designer half of a Windows Forms form: the Dispose override, the designer's
' component container, and a large set of per-instance fields that the rest of the class reads and
' writes. Most fields come in groups that share a suffix: a SqlConnection, then an adapter,
' command, reader, dataset, view, table and SQL text string. Every field initializer runs inside
' New before InitializeComponent, so the screen size, the current-drive folder paths, a helper
' form and a thread object are all fixed when the form is constructed. Nothing here opens a
' connection or starts the thread.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Sockets
Imports System.IO.Directory
Imports System.IO.Ports
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared.ParameterDiscreteValue
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.ServiceProcess
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports DPFP.Verification
Imports SqlUtileria
Imports dllBascula
Imports System.Threading
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's own cleanup still runs even if disposing
        ' the designer components throws.
        Try
            ' disposing is False when the call comes from the finalizer, and managed objects must
            ' not be touched then. components stays Nothing when the designer placed no component
            ' that needs the container, hence the null check.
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
    ''' Each connection is created here with no connection string and is not registered in
    ''' components, so the Dispose override above does not close any of them. Code that opens one
    ''' must close it.
    ''' </summary>
    Dim cnnBDCdx As New SqlConnection
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDCxc As New SqlConnection
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDVip As New SqlConnection
    Dim cnnBDCer As New SqlConnection
    Dim cnnBDRfc As New SqlConnection
    Dim cnnBDSeg As New SqlConnection
    Dim cnnBDCli As New SqlConnection
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDWeb As New SqlConnection
    Dim cnnBDCxp As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCat As New SqlConnection
    Dim cnnBDTbt As New SqlConnection
    Dim cnnBDTab As New SqlConnection
    Dim cnnBDTip As New SqlConnection
    Dim cnnBDIva As New SqlConnection
    Dim cnnBDIeps As New SqlConnection
    Dim cnnBDImp As New SqlConnection
    Dim cnnBDPep As New SqlConnection
    Dim cnnBDEpt As New SqlConnection
    Dim cnnBDRef As New SqlConnection
    Dim cnnBDMsg As New SqlConnection
    Dim cnnBDTpo As New SqlConnection
    Dim cnnBDPrg As New SqlConnection
    Dim cnnBDLoc As New SqlConnection
    Dim cnnBDEpu As New SqlConnection
    Dim cnnBDEys As New SqlConnection
    Dim cnnBDEmp As New SqlConnection

    ''' <summary>
    ''' These connections follow the same rule: they are created empty at construction and closed
    ''' only by the code that opens them.
    ''' </summary>
    Dim cnnBDPdvCnx As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDEta As New SqlConnection
    Dim cnnBD As New SqlConnection
    Private strServidor As String
    Private intPuerto As Integer = 9000
    Private FuncCls As New EncDecMD5
    Private returndata As String
    Private strRespuesta As String
    Private strStatus As String
    ''' <summary>
    ''' The Thread object is built at construction but not started. A Thread can be started only
    ''' once, and a second Start raises ThreadStateException, so a new Thread is needed to listen
    ''' again.
    ''' </summary>
    Private thr As New Threading.Thread(AddressOf ListenService)
    ''' <summary>
    ''' The listener stays Nothing until code assigns it. Nothing in this class creates it.
    ''' </summary>
    Private serverSocket As System.Net.Sockets.TcpListener
    ''' <summary>
    ''' VB names are case-insensitive, so in expression context inside this class an unqualified
    ''' Thread binds to this Boolean. That is why thr is declared with the qualified
    ''' Threading.Thread, and shared members such as Sleep need the same qualification.
    ''' </summary>
    Private thread As Boolean = True

    ''' <summary>
    ''' The helper form is constructed together with this form, including its InitializeComponent,
    ''' even if it is never shown.
    ''' </summary>
    Private frmMsgConec As New frmPos_MsgConec
    Private bolCnx As Boolean
    Private ActualizaBDCxc As New dllActualizaBDCxc.claActBDCxc
    Private dapVersion As New SqlDataAdapter
    Private dasVersion As New DataSet
    Private cmdVersion As New SqlCommand
    ''' <summary>
    ''' Readers are declared without New and stay Nothing until an ExecuteReader result is assigned.
    ''' A SqlConnection allows only one open reader at a time unless multiple active result sets are
    ''' enabled, so each reader must be closed before its connection runs another command.
    ''' </summary>
    Private darVersion As SqlDataReader
    Private strVersion As String
    Private cmdPlu As New SqlCommand
    Private dapPlu As New SqlDataAdapter
    Private darPlu As SqlDataReader
    Private strPlu As String


    ''' <summary>
    ''' Each group gives one data area its own adapter, command, reader, dataset, view, table and
    ''' query text, so filling one area does not overwrite another area's results.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    Private dapEmp As New SqlDataAdapter
    Private darTemp As SqlDataReader

    Private cmdSum As New SqlCommand
    Private strSum As String

    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String
    Private dapLoc As New SqlDataAdapter
    Private cmdLoc As New SqlCommand
    Private darLoc As SqlDataReader
    Private dasLoc As New DataSet
    Private strLoc As String
    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private davCli As New DataView
    Private datCli As New DataTable
    Private strCli As String
    Private dapEys As New SqlDataAdapter
    Private cmdEys As New SqlCommand
    Private darEys As SqlDataReader
    Private dasEys As New DataSet
    Private davEys As New DataView
    Private datEys As New DataTable
    Private strEys As String
    ''' <summary>
    ''' A second view over the same data lets two independent filters or sort orders be kept at once
    ''' without disturbing davEys.
    ''' </summary>
    Private davEysN As New DataView
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable
    Private dapCat As New SqlDataAdapter
    Private cmdCat As New SqlCommand
    Private darCat As SqlDataReader
    Private dasCat As New DataSet
    Private davCat As New DataView
    Private datCat As New DataTable
    Private strCat As String
    Private dapTbt As New SqlDataAdapter
    Private cmdTbt As New SqlCommand
    Private darTbt As SqlDataReader
    Private dasTbt As New DataSet
    Private davTbt As New DataView
    Private datTbt As New DataTable
    Private strTbt As String
    Private dapTab As New SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private darTab As SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String
    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private strTip As String
    Private dapIva As New SqlDataAdapter
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As New DataSet
    Private davIva As New DataView
    Private datIva As New DataTable
    Private strIva As String
    Private dapIeps As New SqlDataAdapter
    Private cmdIeps As New SqlCommand
    Private darIeps As SqlDataReader
    Private dasIeps As New DataSet
    Private davIeps As New DataView
    Private datIeps As New DataTable
    Private strIeps As String
    Private dapMsg As New SqlDataAdapter
    Private cmdMsg As New SqlCommand
    Private darMsg As SqlDataReader
    Private dasMsg As New DataSet
    Private davMsg As New DataView
    Private strMsg As String
    Private dapCta As New SqlDataAdapter
    Private cmdCta As New SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private strCta As String
    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String
    Private dapPep As New SqlDataAdapter
    Private cmdPep As New SqlCommand
    Private darPep As SqlDataReader
    Private dasPep As New DataSet
    Private davPep As New DataView
    Private datPep As New DataTable
    Private strPep As String
    Private dapEpt As New SqlDataAdapter
    Private cmdEpt As New SqlCommand
    Private darEpt As SqlDataReader
    Private dasEpt As New DataSet
    Private davEpt As New DataView
    Private datEpt As New DataTable
    Private strEpt As String
    Private dapRef As New SqlDataAdapter
    Private cmdRef As New SqlCommand
    Private darRef As SqlDataReader
    Private dasRef As New DataSet
    Private davRef As New DataView
    Private datRef As New DataTable
    Private strRef As String
    Private dapTpo As New SqlDataAdapter
    Private cmdTpo As New SqlCommand
    Private dasTpo As New DataSet
    Private davTpo As New DataView
    Private strTpo As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private strCve As String
    Private strNomL As String
    Private strAct As String
    Private strNomComPos As String
    Private strTabPagPos As String
    Private strTabPagGrl As String
    Private strEmp As String
    Private bolExiste As Boolean
    Private bolExistePos As Boolean
    Private strLinea As String
    Private strTxt As String
    Private strBanda As String
    Private strForNotPos As String
    Private strFechaG As String
    Private strHora As String
    Private strLinea1 As String
    Private strLinea2 As String
    Private bLoad As Boolean = True
    Private datMaxFec As Date
    Private intDia As Integer
    Private intLin As Integer
    Private intK As Integer
    Private intPos As Integer
    Private intCnx As Integer

    Private intJ As Integer
    ''' <summary>
    ''' These rows start as Nothing and hold whichever row the last lookup assigned. They are shared
    ''' by the whole instance.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow


    Private sizPantalla As System.Drawing.Size

    Private strSvr As String
    Private strCnx As String
    Private strFue As String
    Private strDes As String

    Private strPath As String
    Private strNomPc As String
    Private strCodSeg As String
    Private strVecAnos As String
    Private strLicZalvirio As String
    Private sArch As String
    Private sDir As String
    Private strHorX As String
    Private strSvrUC As String
    Private strNomPcUC As String
    Private strSvrPos As String
    Private strVerFec As String
    Private strVerNum As String
    Private strSft As String
    Private strPF As String
    Private strMiPc As String
    Private strAno As String
    Private strAnos As String
    Private intVerSvr As Integer

    Private intI As Integer
    Private intA As Integer
    Private intTotPlus As Integer
    Private intPlusEnr As Integer
    Private intRegFal As Integer
    Private intCtaAbi As Integer
    Private strVector As String
    Private strHorNow As String
    Private bolError As Boolean
    Private bolHuella As Boolean
    Private bolExistePlu As Boolean

    ''' <summary>
    ''' Starts at zero on every new form instance.
    ''' </summary>
    Private intVersionSft As Integer = 0

    ''' <summary>
    ''' This value is fixed here as text, not a number, and is the same for every instance.
    ''' </summary>
    Private strSis As String = "45"
    Private strVersionSvr As String
    Private strNumEmp As String

    ''' <summary>
    ''' Starts True on every new form instance, like bLoad and thread.
    ''' </summary>
    Private bolFinger As Boolean = True

    Public strSvrInstancia As String
    Private dtFingers As New DataTable
    Private Respuesta As Object

    Private sFue As String
    Private sDes As String
    Private strClaveLicencia As String

    Private proProc As New Process

    ''' <summary>
    ''' The path has no drive letter, so it resolves against the current drive.
    ''' </summary>
    Private strDirZalvirio As String = "\Vendora"

    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the current directory. For example,
    ''' "D:\Apps\Pos" gives "D:", so the result is "D:\VendoraDocs". The value is computed once at
    ''' construction, so a later change of directory does not affect it.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\VendoraDocs"

    ''' <summary>
    ''' VB array declarations give the upper bound, so intB0 has 51 slots (0 to 50) and intB3 has 14
    ''' slots (0 to 13). Every slot is Nothing until a Button is assigned.
    ''' </summary>
    Private intB0(50) As Button
    Private intB3(13) As Button
    Private intPan As Integer


    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer

    Private strAdj As String
    Private strImp1X As String
    Private strImp2X As String

    Private strBDAnv As String

    Private strLicBd As String
    Private strVecLic As String

    Private strSvrAnv As String

    Private strTrab As String
    Private strHor As String
    Private strNomLX As String
    Private strNomCX As String


    Private decMaxCreDia As Decimal
    Private decMaxCreMes As Decimal
    Private decMaxCreAno As Decimal
    Private decTem As Decimal
    Private decHor As Decimal
    Private decMin As Decimal
    Private datFecBak As Date
    Private bolCie As Boolean
    Private intCon As Integer

    Private datFec1 As Date

    Private strPath1 As String
    Private strPath2 As String
    Private strArch1 As String
    Private strArch2 As String
    Private strArchBitacora1 As String
    Private strArchBitacora2 As String


    Private strFecG As String
    Private strFecBak As String
    Private decTamArch As Decimal
    ''' <summary>
    ''' Starts at 50 for every instance. Code that changes it changes it only for this form.
    ''' </summary>
    Private intMaxTam As Integer = 50
    Private strMsgLog As String


    ''' <summary>
    ''' Starts at 5000 for every instance.
    ''' </summary>
    Private intSleep As Integer = 5000
    Private bolErrCnx As Boolean
    ''' <summary>
    ''' The reader stays Nothing until a file is opened into it. Whoever opens it must close it to
    ''' release the file.
    ''' </summary>
    Private objStreamReader As StreamReader
    Private strCnnBDm As String
    Private strConecBd As String
    Private strDesconecBd As String
    Private strCnnBD As String
    Private strLin As String
    Private strR As String
    Private strRes As String
    ''' <summary>
    ''' Uses the same two-character drive prefix as strPathDocs, so "C:\Work" gives
    ''' "C:\VendoraBD\Pdv".
    ''' </summary>
    Private strPathBd As String = Mid(CurDir(), 1, 2) & "\VendoraBD\Pdv"

    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intTab As Integer
    Private strImgX As String
    Private strA As String
    ''' <summary>
    ''' Despite the str prefix, this holds a Color structure, whose default before assignment is
    ''' Color.Empty.
    ''' </summary>
    Private strColor As Color
    Private strF1 As String
    Private strD1 As String
    Private strConexion As String
    ''' <summary>
    ''' A new Stopwatch is stopped and reports zero elapsed time until Start is called.
    ''' </summary>
    Private stw As New Stopwatch
    Private intStw As Integer

    ''' <summary>
    ''' Both values are read once from the primary screen's full bounds, taskbar included, when the
    ''' form is constructed. They do not follow later resolution changes or other monitors.
    ''' </summary>
    Private intWidht As Integer = Screen.PrimaryScreen.Bounds.Width
    Private intHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' VB runs all the field initializers above after the base Form constructor and before
    ''' InitializeComponent, so no field here can depend on controls that InitializeComponent
    ''' creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
