' Declares the instance state and controls of a Windows Forms window that shows a grid of records
' and a set of buttons, check boxes and progress bars. Most of the fields are SQL Server
' connections and groups of ADO.NET objects, one group for each data area, plus scalar variables
' that hold one record's values at a time. Fields declared with Dim at class level are Private, so
' each form instance has its own copies, and any method of the class can read or overwrite them
' between calls. The constructor only runs InitializeComponent, which creates the controls
' declared in the designer region and connects their events.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Declaracion de variables globales usadas en el proyecto"
    ''' <summary>
    ''' Each connection is created empty, with no connection string. A ConnectionString must be
    ''' assigned before Open, or Open throws InvalidOperationException. The S suffix pairs many of
    ''' them with a same-named connection without it, for example cnnBDPlu and cnnBDPluS, and they
    ''' are separate objects that can point at different databases.
    ''' </summary>
    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim cnnBDPluS As New SqlClient.SqlConnection
    Dim cnnBDPlu As New SqlClient.SqlConnection
    Dim cnnBDLoc As New SqlClient.SqlConnection
    ''' <summary>
    ''' cnnBDSum is matched further down only by cmdSum and strSum, with no adapter, reader or
    ''' table.
    ''' </summary>
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDEmp As New SqlClient.SqlConnection
    Dim cnnBDEmpS As New SqlClient.SqlConnection
    Dim cnnBDPrv As New SqlClient.SqlConnection
    Dim cnnBDPrvS As New SqlClient.SqlConnection
    Dim cnnBDFgrSuc As New SqlClient.SqlConnection
    Dim cnnBDTbtSuc As New SqlClient.SqlConnection
    Dim cnnBDTbcSuc As New SqlClient.SqlConnection
    Dim cnnBDTbtCed As New SqlClient.SqlConnection
    Dim cnnBDTbcCed As New SqlClient.SqlConnection
    Dim cnnBDFgrCed As New SqlClient.SqlConnection
    Dim cnnBDTab As New SqlClient.SqlConnection
    Dim cnnBDIns As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection
    Dim cnnBDRec As New SqlClient.SqlConnection
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDInsS As New SqlClient.SqlConnection
    Dim cnnBDCdxS As New SqlClient.SqlConnection
    Dim cnnBDCdx As New SqlClient.SqlConnection
    Dim cnnBDAgr As New SqlClient.SqlConnection
    Dim cnnBDAgrS As New SqlClient.SqlConnection
    ''' <summary>
    ''' From here, fields come in groups that share a suffix: an adapter, a command, a reader, a
    ''' DataSet, a DataView, a DataTable and a SQL string. Because the objects are shared fields,
    ''' reusing one group in two methods at once makes the second overwrite the first one's command
    ''' text and results.
    ''' </summary>
    Dim dapPdv As New SqlClient.SqlDataAdapter
    Dim cmdPdv As New SqlClient.SqlCommand
    ''' <summary>
    ''' Readers are declared without New because a reader is only obtained from ExecuteReader. They
    ''' stay Nothing until then, and an open reader blocks other commands on the same connection
    ''' unless multiple active result sets are enabled.
    ''' </summary>
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim strIns As String
    Dim dapInsS As New SqlClient.SqlDataAdapter
    Dim cmdInsS As New SqlClient.SqlCommand
    Dim darInsS As SqlClient.SqlDataReader
    Dim dasInsS As New DataSet
    Dim davInsS As New DataView
    Dim datInsS As New DataTable
    Dim strInsS As String
    Dim dapBasS As New SqlClient.SqlDataAdapter
    Dim cmdBasS As New SqlClient.SqlCommand
    Dim darBasS As SqlClient.SqlDataReader
    Dim dasBasS As New DataSet
    Dim davBasS As New DataView
    Dim datBasS As New DataTable
    Dim strBasS As String
    Dim dapRecS As New SqlClient.SqlDataAdapter
    Dim cmdRecS As New SqlClient.SqlCommand
    Dim darRecS As SqlClient.SqlDataReader
    Dim dasRecS As New DataSet
    Dim davRecS As New DataView
    Dim datRecS As New DataTable
    Dim strRecS As String
    Dim dapCdxS As New SqlClient.SqlDataAdapter
    Dim cmdCdxS As New SqlClient.SqlCommand
    Dim darCdxS As SqlClient.SqlDataReader
    Dim dasCdxS As New DataSet
    Dim davCdxS As New DataView
    Dim datCdxS As New DataTable
    Dim strCdxS As String
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    ''' <summary>
    ''' This group and the two after it list the same members in a different order: command first,
    ''' adapter near the end.
    ''' </summary>
    Dim cmdBas As New SqlClient.SqlCommand
    Dim darBas As SqlClient.SqlDataReader
    Dim dasBas As New DataSet
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim strBas As String

    Dim cmdAgr As New SqlClient.SqlCommand
    Dim darAgr As SqlClient.SqlDataReader
    Dim dasAgr As New DataSet
    Dim davAgr As New DataView
    Dim datAgr As New DataTable
    Dim dapAgr As New SqlClient.SqlDataAdapter
    Dim strAgr As String

    Dim cmdAgrS As New SqlClient.SqlCommand
    Dim darAgrS As SqlClient.SqlDataReader
    Dim dasAgrS As New DataSet
    Dim davAgrS As New DataView
    Dim datAgrS As New DataTable
    Dim dapAgrS As New SqlClient.SqlDataAdapter
    Dim strAgrS As String


    Dim dapRec As New SqlClient.SqlDataAdapter
    Dim cmdRec As New SqlClient.SqlCommand
    Dim darRec As SqlClient.SqlDataReader
    Dim dasRec As New DataSet
    Dim davRec As New DataView
    Dim datRec As New DataTable
    Dim strRec As String
    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim cmdPlu As New SqlClient.SqlCommand
    Dim darPlu As SqlClient.SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String
    Dim dapPluS As New SqlClient.SqlDataAdapter
    Dim cmdPluS As New SqlClient.SqlCommand
    Dim darPluS As SqlClient.SqlDataReader
    Dim dasPluS As New DataSet
    Dim davPluS As New DataView
    Dim datPluS As New DataTable
    Dim strPluS As String
    Dim dapTbtSuc As New SqlClient.SqlDataAdapter
    Dim cmdTbtSuc As New SqlClient.SqlCommand
    Dim darTbtSuc As SqlClient.SqlDataReader
    Dim dasTbtSuc As New DataSet
    Dim davTbtSuc As New DataView
    Dim datTbtSuc As New DataTable
    Dim strTbtSuc As String
    Dim dapTbcSuc As New SqlClient.SqlDataAdapter
    Dim cmdTbcSuc As New SqlClient.SqlCommand
    Dim darTbcSuc As SqlClient.SqlDataReader
    Dim dasTbcSuc As New DataSet
    Dim davTbcSuc As New DataView
    Dim datTbcSuc As New DataTable
    Dim strTbcSuc As String
    Dim dapTbtCed As New SqlClient.SqlDataAdapter
    Dim cmdTbtCed As New SqlClient.SqlCommand
    Dim darTbtCed As SqlClient.SqlDataReader
    Dim dasTbtCed As New DataSet
    Dim davTbtCed As New DataView
    Dim datTbtCed As New DataTable
    Dim strTbtCed As String
    Dim dapTbcCed As New SqlClient.SqlDataAdapter
    Dim cmdTbcCed As New SqlClient.SqlCommand
    Dim darTbcCed As SqlClient.SqlDataReader
    Dim dasTbcCed As New DataSet
    Dim davTbcCed As New DataView
    Dim datTbcCed As New DataTable
    Dim strTbcCed As String
    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim darEmp As SqlClient.SqlDataReader
    Dim dasEmp As New DataSet
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim strEmp As String
    Dim dapFgrCed As New SqlClient.SqlDataAdapter
    Dim cmdFgrCed As New SqlClient.SqlCommand
    Dim darFgrCed As SqlClient.SqlDataReader
    Dim dasFgrCed As New DataSet
    Dim davFgrCed As New DataView
    Dim datFgrCed As New DataTable
    Dim strFgrCed As String
    Dim dapEmpS As New SqlClient.SqlDataAdapter
    Dim cmdEmpS As New SqlClient.SqlCommand
    Dim darEmpS As SqlClient.SqlDataReader
    Dim dasEmpS As New DataSet
    Dim davEmpS As New DataView
    Dim datEmpS As New DataTable
    Dim strEmpS As String
    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim darPrv As SqlClient.SqlDataReader
    Dim dasPrv As New DataSet
    Dim davPrv As New DataView
    Dim datPrv As New DataTable
    ''' <summary>
    ''' The string for this group is named strPrvX. strPrv, declared further down, is a separate
    ''' field, so changing one does not affect the other.
    ''' </summary>
    Dim strPrvX As String
    Dim dapPrvS As New SqlClient.SqlDataAdapter
    Dim cmdPrvS As New SqlClient.SqlCommand
    Dim darPrvS As SqlClient.SqlDataReader
    Dim dasPrvS As New DataSet
    Dim davPrvS As New DataView
    Dim datPrvS As New DataTable
    Dim strPrvS As String
    Dim dapFgrSuc As New SqlClient.SqlDataAdapter
    Dim cmdFgrSuc As New SqlClient.SqlCommand
    Dim darFgrSuc As SqlClient.SqlDataReader
    Dim dasFgrSuc As New DataSet
    Dim davFgrSuc As New DataView
    Dim datFgrSuc As New DataTable
    Dim strFgrSuc As String
    ''' <summary>
    ''' The Sum area has only a command and a SQL string, so its statements run through the command
    ''' directly, with no adapter or reader.
    ''' </summary>
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim dapLoc As New SqlClient.SqlDataAdapter
    Dim cmdLoc As New SqlClient.SqlCommand
    Dim darLoc As SqlClient.SqlDataReader
    Dim dasLoc As New DataSet
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Dim strLoc As String
    ''' <summary>
    ''' strDatos and cmdDatos form a command and text pair with no connection of their own. The
    ''' command's Connection must be set before it runs.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' strTbt and the two adapters dapTbt and dapTab have no dedicated command, DataSet or table
    ''' declared beside them.
    ''' </summary>
    Dim strTbt As String
    Dim dapTbt As New SqlClient.SqlDataAdapter
    Dim dapTab As New SqlClient.SqlDataAdapter


    ''' <summary>
    ''' A Process object does nothing until its StartInfo is filled and Start is called. Created
    ''' once per form, it would need new settings before each reuse.
    ''' </summary>
    Dim proLoc As New Process
    ''' <summary>
    ''' Declared with no As clause, so its type is Object and it can hold any value, such as a
    ''' dialog result.
    ''' </summary>
    Dim Respuesta
    Dim bolExiste As Boolean
    Dim bolExistePlu As Boolean
    Dim bolalta As Boolean
    Dim bolExisteTab As Boolean
    Dim intI As Integer
    Dim intK As Integer
    Dim intJ As Integer
    Dim intSum As Integer
    Dim intSuc As Integer
    Dim intPlu As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strLocX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intCve As Integer
    ''' <summary>
    ''' bLoad is the only Boolean given a starting value, True. The other Boolean fields start as
    ''' False.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strDes As String
    Dim strUrl As String
    Dim strPsw As String
    Dim strSuc As String
    ''' <summary>
    ''' decPre1 to decPre9 and decPrk1 to decPrk9 are two parallel sets of nine decimals. Decimal
    ''' fields start at 0, so an unassigned price reads as zero, not as missing.
    ''' </summary>
    Dim decPre1 As Decimal
    Dim decPre2 As Decimal
    Dim decPre3 As Decimal
    Dim decPre4 As Decimal
    Dim decPre5 As Decimal
    Dim decPre6 As Decimal
    Dim decPre7 As Decimal
    Dim decPre8 As Decimal
    Dim decPre9 As Decimal
    Dim decPrk1 As Decimal
    Dim decPrk2 As Decimal
    Dim decPrk3 As Decimal
    Dim decPrk4 As Decimal
    Dim decPrk5 As Decimal
    Dim decPrk6 As Decimal
    Dim decPrk7 As Decimal
    Dim decPrk8 As Decimal
    Dim decPrk9 As Decimal
    Dim StrVecPlu As String
    Dim strTabMod As String
    Dim strTabIva As String
    Dim strNomL As String
    Dim strNomC As String
    Dim strMod As String
    Dim strcnnBDPdv As String
    Dim strCve As String
    Dim strArch As String
    Dim strLinea As String
    Dim strPF As String
    Dim strVecEmp As String
    Dim intInv As Integer
    Dim intMax As Integer
    Dim intErr As Integer
    Dim intAltas As Integer
    Dim intModif As Integer
    Dim intTot As Integer
    Dim intZ As Integer
    Dim intEmp As Integer
    Dim intMaxCta As Integer
    Dim intTab As Integer
    Dim intTab2 As Integer
    Dim intNegBla As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer

    Dim decMaxEfe As Decimal
    Dim decEfeCaj As Decimal
    Dim decMaxCta As Decimal
    Dim strAut As String
    Dim strEmail As String
    Dim strVecEmpPos As String
    Dim strSta As String
    Dim strExh As String
    Dim strCua As String
    Dim strSku As String
    Dim strTxt As String
    Dim strImg As String
    Dim strBtn As String
    Dim strTab As String
    Dim strTabX As String
    Dim bolExisteEmp As Boolean
    Dim intAut As Integer
    Dim intOpc As Integer
    Dim intNum As Integer
    ''' <summary>
    ''' intMaxOpc starts at 1. In VB, ctrlMenu(1) declares upper bound 1, so the array has two
    ''' slots, index 0 and index 1, both Nothing until menu items are stored.
    ''' </summary>
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As ToolStripMenuItem
    ''' <summary>
    ''' imgFgr and f1 to f10 are byte arrays with no storage. They stay Nothing until a whole array
    ''' is assigned, so reading Length on one first throws NullReferenceException.
    ''' </summary>
    Dim imgFgr As Byte()
    Dim f1 As Byte()
    Dim f2 As Byte()
    Dim f3 As Byte()
    Dim f4 As Byte()
    Dim f5 As Byte()
    Dim f6 As Byte()
    Dim f7 As Byte()
    Dim f8 As Byte()
    Dim f9 As Byte()
    Dim f10 As Byte()

    ''' <summary>
    ''' intF(10) has upper bound 10, giving 11 integers at indexes 0 to 10, all starting at 0.
    ''' </summary>
    Dim intF(10) As Integer
    ''' <summary>
    ''' The value starts with a backslash, so appending it directly to a directory string without a
    ''' trailing separator yields exactly one separator between the two parts.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias Cumbre"
    Dim strcnnBDOpe As String
    Dim strUco As String
    Dim strTip As String
    Dim strPrv As String
    Dim strUpc As String
    Dim strGpo As String
    Dim strSel As String
    Dim strIva As String
    Dim strPed As String
    Dim strUem As String
    Dim strAci As String
    Dim strAcc As String
    Dim strCtaCntCom As String
    Dim strCtaCntVta As String
    Dim strFam As String
    Dim strIesp As String
    Dim strCatSat As String
    Dim strUniSat As String
    Dim strCveSatDes As String
    Dim strUniSatdes As String
    Dim strCtaPredial As String
    Dim strUan As String
    Dim strSup As String
    Dim decPco As Decimal
    Dim decPan As Decimal
    Dim decFco As Decimal
    Dim decSpo As Decimal
    Dim decVcr As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPve As Decimal
    Dim decPre As Decimal
    Dim decPreT As Decimal
    Dim decPes As Decimal
    Dim decPr4 As Decimal
    Dim decPr5 As Decimal
    Dim decPov As Decimal
    Dim decPoe As Decimal
    Dim decPor As Decimal
    Dim decPo4 As Decimal
    Dim decPo5 As Decimal
    Dim decCd0 As Decimal
    Dim decPd1 As Decimal
    Dim decPd2 As Decimal
    Dim decPd3 As Decimal
    Dim decPd4 As Decimal
    Dim decPd5 As Decimal
    Dim decTca As Decimal
    Dim decEmp As Decimal
    Dim decPorCms1 As Decimal
    Dim decPorCms2 As Decimal
    Dim decPorCms3 As Decimal
    Dim decCto As Decimal
    Dim decFr As Decimal
    Dim decDsp As Decimal
    Dim decMan As Decimal
    Dim decVen As Decimal
    Dim decCo1 As Decimal
    Dim decCo2 As Decimal
    Dim decVol As Decimal
    Dim decPde As Decimal
    Dim decExt As Decimal
    ''' <summary>
    ''' Date fields start at Date.MinValue until assigned, so a date that was never set can be
    ''' detected by comparing against that value.
    ''' </summary>
    Dim datFec As Date
    Dim strFechaG As String
    Dim strUni As String
    Dim strPre As String
    ' TAB
    Dim strFil As String
    ''' <summary>
    ''' From here to the end of the region, the fields hold single values copied from or into one
    ''' record at a time: keys, names, tax and contact strings, quantities, prices and flags. Each
    ''' assignment replaces the previous record's value.
    ''' </summary>
    Dim strCveIns As String
    Dim strLic As String
    Dim strLicBD As String
    Dim strcnnSuc As String
    Dim strBdOpe As String
    Dim strCveX As String
    Dim strCveY As String
    Dim strNomLx As String
    Dim strNomCx As String
    Dim strCvePlu As String
    Dim strCveAlt As String
    Dim strVecSku As String
    Dim strJ As String
    Dim strClave As String
    ''' <summary>
    ''' Three quantity and price pairs, decCanEp1 with decPreEp1 through decCanEp3 with decPreEp3,
    ''' all starting at 0.
    ''' </summary>
    Dim decCanEp1 As Decimal
    Dim decCanEp2 As Decimal
    Dim decCanEp3 As Decimal
    Dim decPreEp1 As Decimal
    Dim decPreEp2 As Decimal
    Dim decPreEp3 As Decimal
    Dim strRfc As String
    Dim strDom As String
    Dim strCol As String
    Dim strCiu As String
    Dim strCp As String
    Dim strTel As String
    Dim strFax As String
    Dim strEma As String
    Dim strFol As String
    Dim strCur As String
    Dim strVec As String
    Dim strTipTer As String
    Dim strTipOpe As String
    Dim strCtaContab As String
    Dim strDescContab As String
    Dim strCtaCompDlls As String
    Dim strDescCompDlls As String
    Dim strZon As String
    Dim strNomCom As String
    Dim strTabPre As String
    Dim strPai As String
    Dim strNac As String
    Dim strCC As String
    Dim strBcoSat As String
    Dim strCtaBanSat As String
    Dim strCtaCompEuro As String
    Dim strDescCompEuro As String
    Dim decDsc As Decimal
    Dim decCre As Decimal
    Dim intDias As Integer
    Dim intPrv As Integer
    ''' <summary>
    ''' bolExistePrv, bolExisteAgr and bolError start as False, like the Boolean flags declared
    ''' above them.
    ''' </summary>
    Dim bolExistePrv As Boolean
    Dim bolExisteAgr As Boolean
    Dim bolError As Boolean
    Dim strNom As String
    Dim strCel As String
    Dim strLin1 As String
    Dim strLin2 As String
    Dim strLin3 As String
    Dim strLin4 As String
    Dim strScv As String
    Dim strNum As String
    Dim strCveCiu As String
    Dim decMaxDia As Decimal
    Dim decMaxMes As Decimal
    Dim decCan As Decimal
    Dim decPcoS As Decimal
    Dim datFecA As Date
    Dim intRf As Integer
    Dim intUc As Integer
    Dim intTabIva As Integer
    Dim intAgr As Integer
    Dim strRegFis As String
    Dim strUsoCfdi As String
    Dim strCla As String
    Dim strClaveIns As String
    Dim strGpoX As String
    Dim strCveInsX As String
#End Region

    ''' <summary>
    ''' Calling InitializeComponent first builds the controls declared below and assigns them to
    ''' their fields. Code in the constructor that touched a control before this call would find the
    ''' field still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' The designer adds components that need disposing, such as the ErrorProvider and the context
    ''' menu, to this container so they are released together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses. Replacing a
    ''' field's object moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' grdLoc is the older DataGrid control, not a DataGridView. Its columns are set through
    ''' DataGridTableStyle1, and a table style applies only when its MappingName matches the bound
    ''' table's name.
    ''' </summary>
    Friend WithEvents grdLoc As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Clave, Desc, Url and Lic are column objects typed as DataGridTextBoxColumnNoActiveCell. Each
    ''' shows a field of the bound table only when its MappingName matches a column name.
    ''' </summary>
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' PBar and pBar1 are two separate progress bars. Their Minimum, Maximum and Value must be kept
    ''' consistent by whatever code drives them, or setting Value raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents pBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnActEmp As System.Windows.Forms.Button
    ''' <summary>
    ''' The check boxes chkActTab, chkActHue, chkActRec and chkActAgr only report their Checked
    ''' state. Any effect depends on code that reads them.
    ''' </summary>
    Friend WithEvents chkActTab As System.Windows.Forms.CheckBox
    Friend WithEvents chkActHue As System.Windows.Forms.CheckBox
    Friend WithEvents btnActIns As System.Windows.Forms.Button
    Friend WithEvents chkActRec As System.Windows.Forms.CheckBox
    Friend WithEvents Lic As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnAltSku As System.Windows.Forms.Button
    Friend WithEvents btnTc As System.Windows.Forms.Button
    Friend WithEvents lblTc As System.Windows.Forms.Label
    Friend WithEvents btnActPrv As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnActGpo As System.Windows.Forms.Button
    Friend WithEvents btnActCli As System.Windows.Forms.Button
    Friend WithEvents chkActAgr As System.Windows.Forms.CheckBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The tool strip buttons raise Click like ordinary buttons, so they can be handled with
    ''' Handles clauses on these fields.
    ''' </summary>
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AltaSucToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
#End Region

End Class
