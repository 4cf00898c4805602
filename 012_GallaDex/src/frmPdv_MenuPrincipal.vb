' Holds the state of the main menu form. There is one SqlConnection per data area, a parallel set
' of ADO.NET objects for most areas, and a large pool of scalar fields for paths, license text,
' totals, counters and flags. Every field is a private instance member, so any code in the class
' can read or overwrite it, and values persist for the life of the form object. Only strPathBdBk
' and intMaxRep get values at construction; every other field starts at its type's default. The
' kernel32 declaration at the end gives the class access to Windows working-set trimming.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Math
Imports System.Threading
Imports System.Security.Principal


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' The connections start as Nothing; each needs a connection string before use.
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards, but
    ''' ExecuteReader and ExecuteNonQuery need the connection already open.
    ''' </summary>
    Private cnnBDPdv As SqlConnection
    Private cnnBDMsg As SqlConnection
    Private cnnBDPdvC As SqlConnection
    Private cnnBDTpo As SqlConnection
    Private cnnBDPdv2 As SqlConnection
    Private cnnBDImp As SqlConnection
    Private cnnBDOpe As SqlConnection
    Private cnnBDSeg As SqlConnection
    Private cnnBDSum As SqlConnection
    Private cnnBDEmp As SqlConnection
    Private cnnBDCdx As SqlConnection
    ''' <summary>
    ''' A connection with an open SqlDataReader rejects further commands unless MARS is enabled in
    ''' its connection string, so two connections with the same suffix can each carry their own
    ''' reader at once.
    ''' </summary>
    Private cnnBDCdx2 As SqlConnection
    Private cnnBDPlu As SqlConnection
    Private cnnBDPag As SqlConnection
    Private cnnBDCer As SqlConnection
    Private cnnBDVip As SqlConnection
    Private cnnBDRfc As SqlConnection
    Private cnnBDNom As SqlConnection
    Private cnnBDCxc As SqlConnection
    Private cnnBDAnv As SqlConnection
    Private cnnBDAvt As SqlConnection
    Private cnnBDCta As SqlConnection
    Private cnnBDPos As SqlConnection
    Private cnnBDWeb As SqlConnection
    Private cnnBDCxp As SqlConnection
    Private cnnBDCnt As SqlConnection
    Private cnnBDPdvCnx As SqlConnection
    Private cnnBDBotBas As SqlConnection
    Private cnnBDAut As SqlConnection
    ''' <summary>
    ''' Nothing until assigned, so any member call on it before then throws NullReferenceException.
    ''' </summary>
    Private CieDia As dllCierreDiario.claCierreDiario
    Private frmSplash As frmPdv_Splash
    Private frmAcceso As frmPdv_Acceso
    ''' <summary>
    ''' This suffix has only a command and a query string, with no adapter, reader or dataset field.
    ''' </summary>
    Private cmdSum As SqlCommand
    Private strSum As String
    ''' <summary>
    ''' Fields sharing a suffix form one set: a query string, a SqlCommand, a SqlDataAdapter that
    ''' fills the DataSet, a forward-only SqlDataReader, and a DataTable and DataView. The suffix
    ''' matches a cnnBD connection, but nothing in the declarations binds them together.
    ''' </summary>
    Private dapPdv As SqlDataAdapter
    Private cmdPdv As SqlCommand
    ''' <summary>
    ''' A reader holds its connection busy until Close; leaving it open makes the next command on
    ''' that connection fail.
    ''' </summary>
    Private darPdv As SqlDataReader
    Private dasPdv As DataSet
    Private strPdv As String
    ''' <summary>
    ''' This set has no reader field, so its results can only be read through the adapter and
    ''' DataSet.
    ''' </summary>
    Private dapTpo As SqlDataAdapter
    Private cmdTpo As SqlCommand
    Private dasTpo As DataSet
    ''' <summary>
    ''' A DataView reflects its table's rows live; changing RowFilter or Sort changes only what the
    ''' view exposes, not the table or DataSet behind it.
    ''' </summary>
    Private davTpo As DataView
    Private strTpo As String
    Private dapPag As SqlDataAdapter
    Private cmdPag As SqlCommand
    Private darPag As SqlDataReader
    Private dasPag As DataSet
    Private davPag As DataView
    Private datPag As DataTable
    Private strPag As String
    Private dapCta As SqlDataAdapter
    Private cmdCta As SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As DataSet
    Private davCta As DataView
    Private datCta As DataTable
    Private strCtaX As String
    Private dapImp As SqlDataAdapter
    Private cmdImp As SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As DataSet
    Private davImp As DataView
    Private datImp As DataTable
    Private strImp As String
    Private dapPdv2 As SqlDataAdapter
    Private cmdPdv2 As SqlCommand
    Private darPdv2 As SqlDataReader
    Private dasPdv2 As DataSet
    Private davPdv2 As DataView
    Private datPdv2 As DataTable
    Private strPdv2 As String
    Private dapEmp As SqlDataAdapter
    Private cmdEmp As SqlCommand
    Private darEmp As SqlDataReader
    Private dasEmp As DataSet
    Private davEmp As DataView
    Private datEmp As DataTable
    Private strEmp As String
    Private dapPos As SqlDataAdapter
    Private cmdPos As SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As DataSet
    Private davPos As DataView
    Private datPos As DataTable
    Private strPos As String
    Private dapCdx As SqlDataAdapter
    Private cmdCdx As SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As DataSet
    Private davCdx As DataView
    Private datCdx As DataTable
    Private strCdx As String
    Private dapCdx2 As SqlDataAdapter
    Private cmdCdx2 As SqlCommand
    Private darCdx2 As SqlDataReader
    Private dasCdx2 As DataSet
    Private davCdx2 As DataView
    Private datCdx2 As DataTable
    Private strCdx2 As String
    Private dapMsg As SqlDataAdapter
    Private cmdMsg As SqlCommand
    Private darMsg As SqlDataReader
    Private dasMsg As DataSet
    Private davMsg As DataView
    Private datMsg As DataTable
    Private strMsg As String
    Private dapPlu As SqlDataAdapter
    Private cmdPlu As SqlCommand
    Private darPlu As SqlDataReader
    Private dasPlu As DataSet
    Private davPlu As DataView
    Private datPlu As DataTable
    Private strPlu As String
    Private dapVersion As SqlDataAdapter
    Private dasVersion As DataSet
    Private cmdVersion As SqlCommand
    Private darVersion As SqlDataReader
    Private strVersion As String
    ''' <summary>
    ''' This set has an adapter and command but no DataSet field of its own, so any Fill must target
    ''' a DataSet or DataTable held elsewhere.
    ''' </summary>
    Private strDatos As String
    Private dapDatos As SqlDataAdapter
    Private cmdDatos As SqlCommand
    Private dapLic As SqlDataAdapter
    Private cmdLic As SqlCommand
    Private darLic As SqlDataReader
    Private strLic As String
    ''' <summary>
    ''' A reader not tied to any suffix set; whichever connection it was opened on stays busy until
    ''' it is closed.
    ''' </summary>
    Private darTemp As SqlDataReader
    Private frmMsgConecSql As frmPdv_MsgConectSql
    Private frmfin As frmPdv_Fin
    Private ActualizaBDPdv As dllActualizaBDPdv.claActBDPdv
    Private intIr As Integer
    Private intJr As Integer
    Private intSegundos As Integer
    Private strRota As String
    Private strCve As String
    Private strNomL As String
    Private bolExiste As Boolean
    Private strPathCalc As String
    Private strPF As String
    Private strNomSvr As String
    Private claManUsu As claseManualUsuario
    Private strDirZalvirio As String
    Private Respuesta As Object
    Private strLinea As String
    Private strTxt As String
    Private bolCierreDia As Boolean
    ''' <summary>
    ''' Three parallel triples with the suffixes none, ant and nva, each made of a connection
    ''' string, a connect text and a disconnect text.
    ''' </summary>
    Private strBDPdv As String
    Private strServer As String
    Private strCnnBD As String
    Private strCnnBDant As String
    Private strCnnBDnva As String
    Private strCnnBDm As String
    Private strConecBD As String
    Private strConecBDant As String
    Private strConecBDnva As String
    Private strDesconecBD As String
    Private strDesconecBDant As String
    Private strDesconecBDnva As String
    Private strSistema As String
    Private strFol As String
    Private strPath As String
    Private strBDAnt As String
    Private strBDNva As String
    Private strNuevoAno As String
    Private strRepLoc As String
    Private strPathBDNueva As String
    Private strBDData As String
    Private strBDLdf As String
    Private intMax As Integer
    Private intCtaAut As Integer
    Private intCta As Integer
    ''' <summary>
    ''' A generic connection kept apart from the suffixed ones, so using it leaves their open or
    ''' closed state untouched.
    ''' </summary>
    Private cnnBD As SqlConnection
    Private strAnos As String
    Private strVectorAnos As String
    Private strFechaBk As String
    Private strBKaaaammdd As String
    Private strFechag As String
    Private strPathBk As String
    Private dapAnos As SqlDataAdapter
    ''' <summary>
    ''' DateTime fields are value types and start at DateTime.MinValue; assigning Nothing to one
    ''' gives the same value, never a null.
    ''' </summary>
    Private datFecBK As DateTime
    ' Where the daily close keeps its BKyyyymmdd.zip (\BkPdv\Bk), as 001's claCierreDiario, the same routine, sets it.
    Private strPathBdBk As String = Mid(CurDir(), 1, 2) & "\BkPdv"
    Private strNum As String
    ''' <summary>
    ''' Nothing until an archiver instance is created. The separate ZipForge1 field allows two
    ''' archives to be open independently.
    ''' </summary>
    Private ZipForge As ComponentAce.Compression.ZipForge.ZipForge
    Private dapTabla As SqlDataAdapter
    Private strTabla As String
    Private datTabla As DataTable
    Private strClaveLicencia As String
    Private strSvrPos As String
    Private strSvr As String
    Private strNomPc As String
    Private strSvrUC As String
    Private strNomPcUC As String
    Private strCnx As String
    Private mExisteLicSS As Boolean
    Private bolError As Boolean
    ''' <summary>
    ''' StreamReader and StreamWriter keep their file handles until Close or Dispose. A writer also
    ''' buffers text, so content reaches the file only after Flush or Close.
    ''' </summary>
    Private objStreamReader As StreamReader
    Private objDesencriptado As Object
    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object
    Private FuncCls As EncDecMD5
    Private intMaxOpc As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim sizes it. ReDim without
    ''' Preserve discards entries already stored.
    ''' </summary>
    Private ctrlMenu() As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Typed Object although it holds an Integer, so comparisons and arithmetic with it are
    ''' resolved at run time on the boxed value.
    ''' </summary>
    Private intMaxRep As Object = 54 ' the highest report flag, as 004 ImpRep's intMaxRep
    Private strLicencia As String
    Private strSSKey As String
    Private strVectorOpciones As String
    Private strOpciones As String
    Private strMiPc As String
    Private strRepPos As String
    Private strVecRep As String
    Private strUsuarioSistema As String
    Private strNombre As String
    Private strVecEmp As String
    Private strMensaje As String
    Private strPath1 As String
    Private strEmail1 As String
    Private strEmailGrl As String
    Private strLicZalvirio As String
    Private intOpc As Integer
    Private intI As Integer
    Private intSsl As Integer
    Private intRep As Integer
    Private bolExisteRegistro As Boolean
    Private bolInter As Boolean
    Private bolSsl As Boolean
    Private bolSvr As Boolean
    Private bolErrTransf As Boolean
    Private bolStaHor As Boolean
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strVector As String
    Private strNumEmp As String
    Private strDes As String
    Private strHor As String
    Private strPathReps As String
    ''' <summary>
    ''' Decimal fields start at 0 and keep their value between calls. A running total must be reset
    ''' before a new sum, or the new sum carries the previous one.
    ''' </summary>
    Private decTot As Decimal
    Private decTotVta As Decimal
    Private decTotCan As Decimal
    Private decVtaNet As Decimal
    Private decTotPag As Decimal
    Private intTip As Integer
    Private intSup As Integer
    Private intCla As Integer
    Private intK As Integer
    Private intCtaCanc As Integer
    Private intPerCanc As Integer
    Private intHomCanc As Integer
    Private intMujCanc As Integer
    Private intJ As Integer
    Private intPer As Integer
    ''' <summary>
    ''' Unsized arrays stay Nothing until ReDim, so indexing them earlier throws
    ''' NullReferenceException. ReDim decCanSup(5) gives six slots, indices 0 through 5.
    ''' </summary>
    Private decCanSup() As Decimal
    Private decSubSup() As Decimal
    Private decCanCla() As Decimal
    Private decSubCla() As Decimal
    Private strAsunto As String
    Private strNomEmp As String
    Private strRepEnv As String
    Private strNeto As String
    Private strTrab As String
    Private strPluX As String
    Private strStaCort As String
    Private decImp As Decimal
    Private decCam As Decimal
    Private decTca As Decimal
    Private decNeto As Decimal
    Private decTem As Decimal
    Private decHor As Decimal
    Private decMin As Decimal
    Private decNet As Decimal
    Private DecDls As Decimal
    Private decCtaCanc As Decimal
    Private intSis As Integer
    Private strSft As String
    Private strVerNum As String
    Private strVersionSvr As String
    Private sFue As String
    Private sDes As String
    Private strFecSvr As String
    Private strFolTxt As String
    Private strAbr As String
    Private strCaj As String
    Private strCta As String
    ''' <summary>
    ''' A Process object holds its handle until Close or Dispose, and properties such as ExitCode
    ''' can only be read after the process has exited.
    ''' </summary>
    Private proProc As Process
    Private datFecSvr As DateTime
    Private strPswSft As String
    Private strUltVer As String
    Private datUltVer As DateTime
    Private strPathDocs As String
    Private bolEmail As Boolean
    Private strFecVta As String
    Private strPdf As String
    Private strLicBd As String
    Private strHora As String
    Private strKey As String
    Private strStaFecVta As String
    Private strWebEmp As String
    Private strWebDem As String
    Private strWebAut As String
    Private strTknId As String
    Private strTknApiKey As String
    Private strSvrAvt As String
    Private strSvrAnv As String
    Private strCveCar As String
    Private strCveAbo As String
    Private decCobExc As Decimal
    Private datFecCie As DateTime
    Private datFecOpe As DateTime
    Private intDiaBak As Integer
    Private intMinImp As Integer
    Private intPtr As Integer
    Private decIva As Decimal
    Private strAdmSuc As String
    Private strDirUti As String
    Private strMetSvr As String
    Private strMetImp As String
    Private strMsgLog As String
    Private strStaAbi As String
    Private strSubCta As String
    Private strSubCdx As String
    Private strSubPag As String
    Private strErr As String
    Private strVodX As String
    Private strCam As String
    Private strCre As String
    Private strSub As String
    Private str91 As String
    Private strFil As String
    Private strDsc As String
    Private strPro As String
    Private decSub As Decimal
    Private dec94 As Decimal
    Private decPro As Decimal
    Private decCre As Decimal
    Private decCamX As Decimal
    Private decCamCalc As Decimal
    Private decSubCta As Decimal
    Private decSubCdx As Decimal
    Private decSubPag As Decimal
    Private dec91 As Decimal
    Private decPag As Decimal
    Private decDsc As Decimal
    Private bolSi As Boolean
    Private bolCam As Boolean
    Private bolErr As Boolean
    Private bolErrCnx As Boolean
    Private intSec As Integer
    Private intMesa As Integer
    Private intAlfa As Integer
    Private intVer As Integer
    Private intCon As Integer
    Private intCve As Integer
    Private intCan As Integer
    Private intKont As Integer
    Private strSec As String
    Private strMesa As String
    Private strAlfa As String
    Private strRep As String
    Private strPtr As String
    Private strSvrPosX As String
    Private strMiPcX As String
    Private strHor1 As String
    Private strHor2 As String
    Private strMtr As String
    Private strHrsTra As String
    Private strRuta As String
    Private strFechaVta As String
    Private strVec As String
    Private strFecBak As String
    ''' <summary>
    ''' Decimal arithmetic is exact in base 10: 0.1D + 0.2D equals 0.3D, so totals do not drift as
    ''' Double sums can. Because System.Math is imported, Round can be called unqualified; on
    ''' Decimal it rounds halves to even by default, so Round(2.5D) gives 2 and Round(3.5D) gives 4.
    ''' </summary>
    Private decHor1 As Decimal
    Private decHor2 As Decimal
    Private decHrsTra As Decimal
    Private decHtr As Decimal
    Private decMtr As Decimal
    Private decSubCalc As Decimal
    Private decIvaCalc As Decimal
    Private decDscCalc As Decimal
    Private decCta As Decimal
    Private decCdx As Decimal
    Private decPorIva As Decimal
    Private decPorDsc As Decimal
    Private decDscPlu As Decimal
    Private decIepsCalc As Decimal
    Private datFecBak As DateTime
    Private intSleep As Integer
    ''' <summary>
    ''' A second archiver field, separate from ZipForge. Its own open archive and settings do not
    ''' disturb the first.
    ''' </summary>
    Private ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    Private strZip As String
    Private strPathTrfPdv As String
    Private mPos As String
    Private strAno As String
    Private strFuente As String
    Private strDestino As String
    Private strIP As String
    Private strF1 As String
    Private strD1 As String
    Private strA As String
    Private strDif As String
    Private strCan As String
    Private strVecGpo As String
    Private strGpo As String
    Private intLen As Integer
    Private intPos As Integer
    Private intBasTab As Integer
    Private intBasBtn As Integer
    Private intBasExhTxt As Integer
    Private intBasLet As Integer
    Private intBasTamLet As Integer
    Private intBasNorNeg As Integer
    Private strBasTxt As String
    Private strBasImg As String
    Private strF2 As String
    Private intWidht As Integer
    Private intHeight As Integer
    ''' <summary>
    ''' These fields are typed Object, so values stored in them are boxed and operators on them bind
    ''' at run time. An unassigned one is Nothing, which the &amp; operator treats as empty text
    ''' rather than throwing.
    ''' </summary>
    Private strStaAct As Object
    Private strVecAutPdv As Object
    Private strLicZalvirioPc As Object
    Private strSsFs As Object
    Private strSsFsX As Object
    Private strFue As Object
    Private strCnnBDAut As Object
    Private strUsr As Object
    Private strNomUsr As Object
    Private bolAut As Boolean
    Private bolSoloPdv As Boolean
    ''' <summary>
    ''' One license string for each of these suffixes, which the cnnBD connections also use: Rfc,
    ''' Ope, Nom, Cxc, Anv, Cxp and Cnt.
    ''' </summary>
    Private strLicRfc As String
    Private strLicOpe As String
    Private strLicNom As String
    Private strLicCxc As String
    Private strLicAnv As String
    Private strLicCxp As String
    Private strLicCnt As String
    Private strSiNo As String
    Private strLinea2 As String
    Private intUsr As Integer
    Private datFecUsr As DateTime

    ''' <summary>
    ''' Sets the minimum and maximum working-set size of the process whose handle is passed, such as
    ''' Process.GetCurrentProcess().Handle. Passing -1 for both bounds asks Windows to trim as many
    ''' pages as it can from the working set. The pages are not freed; they move to the standby list
    ''' or page file and fault back in when touched. The return value is False on failure, and
    ''' Marshal.GetLastWin32Error then holds the cause only if the declaration sets SetLastError,
    ''' which this one does not.
    ''' </summary>
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, ByVal min As Integer, ByVal max As Integer) As Boolean

End Class
