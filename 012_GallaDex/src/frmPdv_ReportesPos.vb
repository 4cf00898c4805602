' Holds the instance state of a Windows Forms report window: designer-managed buttons, a progress
' bar, a group box, a date picker and a picture box; a set of SQL Server connections; and, per
' catalog, a group of adapter, command, reader, dataset, view, table and query-text fields. Every
' field is an instance member, so whatever one event handler leaves in a connection, table or
' accumulator is what the next handler on the same form instance finds. The four sized Decimal
' arrays, the claActBDPdv object and the ZipForge component are the only fields created with the
' form; the connections, data objects and the btn array are Nothing until assigned. The imports
' only bring the cryptography, SQL client, Crystal Reports, iTextSharp, ZipForge and Task
' Scheduler types into scope by short name.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports dllActualizaBDPdv

Imports iTextSharp.text.pdf
Imports iTextSharp.text

Imports ComponentAce.Compression
Imports ComponentAce.Compression.ZipForge

Imports Microsoft.Win32.TaskScheduler

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any method of this class bind to these controls' events with a
    ''' Handles clause, and assigning another control to the field moves those bindings to the new
    ''' control; Friend also exposes the fields to the rest of the assembly.
    ''' </summary>
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnGenRepPdf As System.Windows.Forms.Button
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The numbered buttons are declared out of numeric order, which has no effect at run time: tab
    ''' order and z-order come from TabIndex and the order controls are added to their container,
    ''' not from field order.
    ''' </summary>
    Friend WithEvents btn35 As System.Windows.Forms.Button
    Friend WithEvents btn34 As System.Windows.Forms.Button
    Friend WithEvents btn33 As System.Windows.Forms.Button
    Friend WithEvents btn32 As System.Windows.Forms.Button
    Friend WithEvents btn31 As System.Windows.Forms.Button
    Friend WithEvents btn30 As System.Windows.Forms.Button
    Friend WithEvents btn29 As System.Windows.Forms.Button
    Friend WithEvents btn28 As System.Windows.Forms.Button
    Friend WithEvents btn27 As System.Windows.Forms.Button
    Friend WithEvents btn26 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents btn25 As System.Windows.Forms.Button
    Friend WithEvents btn15 As System.Windows.Forms.Button
    Friend WithEvents btn22 As System.Windows.Forms.Button
    Friend WithEvents btn21 As System.Windows.Forms.Button
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btn24 As System.Windows.Forms.Button
    Friend WithEvents btn23 As System.Windows.Forms.Button
    Friend WithEvents btn20 As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    Friend WithEvents btn19 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents btn06 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn36 As System.Windows.Forms.Button
    Friend WithEvents btn37 As System.Windows.Forms.Button
    Friend WithEvents btn38 As System.Windows.Forms.Button
    Friend WithEvents btn39 As System.Windows.Forms.Button
    Friend WithEvents btn40 As System.Windows.Forms.Button
    Friend WithEvents btn41 As System.Windows.Forms.Button
    Friend WithEvents btn42 As System.Windows.Forms.Button
    Friend WithEvents btn43 As System.Windows.Forms.Button
    Friend WithEvents btn44 As System.Windows.Forms.Button
    Friend WithEvents btn45 As System.Windows.Forms.Button
    Friend WithEvents btn46 As System.Windows.Forms.Button
    ''' <summary>
    ''' btnRepAnt, btnRes and btnInsFec sit among the numbered buttons but are separate fields, so
    ''' any loop over the btn array reaches them only if they are put into it.
    ''' </summary>
    Friend WithEvents btnRepAnt As System.Windows.Forms.Button
    Friend WithEvents btn47 As System.Windows.Forms.Button
    Friend WithEvents btn48 As System.Windows.Forms.Button
    Friend WithEvents btnRes As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btnInsFec As System.Windows.Forms.Button
    ''' <summary>
    ''' DateTimePicker.Value is a DateTime that carries a time of day, so comparisons against whole
    ''' days need its Date part, otherwise a value picked at 15:30 compares as later than the same
    ''' day at midnight.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnEnvRepCie As System.Windows.Forms.Button

    ''' <summary>
    ''' Declared without New, so every connection field is Nothing until assigned, and a command on
    ''' it cannot execute until the connection is opened.
    ''' </summary>
    Dim cnnBDCdx As SqlConnection
    Dim cnnBDCdx2 As SqlConnection
    ''' <summary>
    ''' A single As clause after a comma-separated list types every name in the list, so all ten of
    ''' these are SqlConnection, and likewise the eight on the next line.
    ''' </summary>
    Dim cnnBDSum, cnnBDSumA, cnnBDPlu, cnnBDPdv, cnnBDPos, cnnBDPag, cnnBDForPag, cnnBDPagD, cnnBDEys, cnnBDCta As SqlConnection
    Dim cnnBDIva, cnnBDOpe, cnnBDPlus, cnnBDOpeInsRec, cnnBDOpeBas, cnnBDOpeInsBas, cnnBDOpeInsC, cnnBDLoc As SqlConnection
    Dim cnnBDCms As SqlConnection
    Dim cnnBDAnv As SqlConnection
    Dim cnnBDEse As SqlConnection
    Dim cnnBD As SqlConnection
    Dim cnnBDPag2 As SqlConnection
    Dim cnnBDCla As SqlConnection
    Dim cnnBDAnv2 As SqlConnection
    Dim cnnBDTip, cnnBDGpo, cnnBDEmp, cnnBDCan As SqlConnection

    'para cat de Cdx, tienda
    Dim dapCdx As SqlDataAdapter
    ''' <summary>
    ''' Without MARS a SqlConnection allows one open data reader at a time, so a reader held in one
    ''' of these fields blocks other commands on its connection until Close is called.
    ''' </summary>
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader
    ''' <summary>
    ''' A DataView filters and sorts the DataTable it wraps without copying rows, so rows added to
    ''' or deleted from the table show up in the view, and each view keeps its own RowFilter and
    ''' Sort.
    ''' </summary>
    Dim dasCdx As DataSet
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String

    '********************************
    'para cat de Empresas, tienda
    Dim dapEmp As SqlDataAdapter
    Dim cmdEmp As SqlCommand
    Dim darEmp As SqlDataReader
    Dim dasEmp As DataSet
    Dim davEmp As DataView
    Dim datEmp As DataTable
    Dim strEmp As String

    '********************************
    'para cat de Tip, categoria
    Dim dapTip As SqlDataAdapter
    Dim cmdTip As SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As DataSet
    Dim davTip As DataView
    Dim datTip As DataTable
    Dim strTip As String

    '********************************
    'para cat de categorias, categoria
    Dim dapGpo As SqlDataAdapter
    Dim cmdGpo As SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As DataSet
    Dim davGpo As DataView
    Dim datGpo As DataTable
    Dim strGpo As String

    '********************************
    'para cat de Cla, categoria
    Dim dapCla As SqlDataAdapter
    Dim cmdCla As SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As DataSet
    Dim davCla As DataView
    Dim datCla As DataTable
    Dim strCla As String

    '********************************
    Dim dapCms As SqlDataAdapter
    Dim cmdCms As SqlCommand
    Dim darCms As SqlDataReader
    Dim dasCms As DataSet
    Dim davCms As DataView
    Dim datCms As DataTable
    Dim strCms As String


    '********************************
    'para cat de Cdx de tienda (efectivo)
    Dim dapCdx2 As SqlDataAdapter
    Dim cmdCdx2 As SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As DataSet
    Dim davCdx2 As DataView
    Dim datCdx2 As DataTable
    Dim strCdx2 As String

    '********************************
    Dim dapIva As SqlDataAdapter
    Dim cmdIva As SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As DataSet
    Dim davIva As DataView
    Dim datIva As DataTable
    Dim strIva As String

    '********************************
    'para cat de pesos
    Dim dapPes As SqlDataAdapter
    ''' <summary>
    ''' The peso, cta, dólar, doc, Ese and Can groups declare no SqlDataReader field, so any reading
    ''' they do runs through their adapter and dataset, or through a local reader.
    ''' </summary>
    Dim dasPes As DataSet
    Dim cmdPes As SqlCommand
    Dim strPes As String
    Dim davPes As DataView
    Dim datPes As DataTable

    '********************************
    Dim dapCta As SqlDataAdapter
    Dim dasCta As DataSet
    Dim cmdCta As SqlCommand
    Dim strCta As String
    Dim davCta As DataView
    Dim datCta As DataTable

    '********************************
    'para cat de idioma dolar
    Dim dapDls As SqlDataAdapter
    Dim dasDls As DataSet
    Dim cmdDls As SqlCommand
    Dim strDls As String
    Dim davDls As DataView
    Dim datDls As DataTable

    '********************************
    'para cat de idioma doc
    Dim dapDoc As SqlDataAdapter
    Dim dasDoc As DataSet
    Dim cmdDoc As SqlCommand
    Dim strDoc As String
    Dim davDoc As DataView
    Dim datDoc As DataTable

    '********************************
    'para cat de Ese de Ese
    Dim dapEse As SqlDataAdapter
    Dim dasEse As DataSet
    Dim cmdEse As SqlCommand
    Dim strEse As String
    Dim davEse As DataView
    Dim datEse As DataTable

    '********************************
    Dim dapCan As SqlDataAdapter
    Dim dasCan As DataSet
    Dim cmdCan As SqlCommand
    Dim strCan As String
    Dim davCan As DataView
    Dim datCan As DataTable

    '********************************
    ' para cat de pag nuevo
    Dim dapPag As SqlDataAdapter
    Dim cmdPag As SqlCommand
    Dim darPag As SqlDataReader
    Dim dasPag As DataSet
    Dim davPag As DataView
    Dim datPag As DataTable
    Dim strPag As String

    '********************************
    ' para cat de forma de pago
    Dim dapForPag As SqlDataAdapter
    Dim cmdForPag As SqlCommand
    Dim darForPag As SqlDataReader
    Dim dasForPag As DataSet
    Dim davForPag As DataView
    Dim datForPag As DataTable
    Dim strForPag As String

    '********************************
    ' para cat de pag nuevo
    Dim dapPagD As SqlDataAdapter
    Dim cmdPagD As SqlCommand
    Dim darPagD As SqlDataReader
    Dim dasPagD As DataSet
    Dim davPagD As DataView
    Dim datPagD As DataTable
    Dim strPagD As String

    '********************************
    'para cat de usuarios
    Dim dapAnv As SqlDataAdapter
    Dim cmdAnv As SqlCommand
    Dim darAnv As SqlDataReader
    Dim dasAnv As DataSet
    Dim davAnv As DataView
    Dim datAnv As DataTable
    Dim strAnv As String

    '********************************
    ' para cat de pag nuevo
    Dim dapPag2 As SqlDataAdapter
    Dim cmdPag2 As SqlCommand
    Dim darPag2 As SqlDataReader
    Dim dasPag2 As DataSet
    Dim davPag2 As DataView
    Dim datPag2 As DataTable
    Dim strPag2 As String


    '********************************
    'para cat de pendientes de corte caja
    Dim dapEys As SqlDataAdapter
    Dim cmdEys As SqlCommand
    Dim darEys As SqlDataReader
    Dim dasEys As DataSet
    Dim davEys As DataView
    ''' <summary>
    ''' A second view field in the Eys group means two independent filters or sort orders can be
    ''' held at the same time, one in each view.
    ''' </summary>
    Dim davEysN As DataView
    Dim datEys As DataTable
    Dim strEys As String


    '********************************
    'para cat de Plu en sucursales
    Dim dapPlu As SqlDataAdapter
    Dim cmdPlu As SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As DataSet
    Dim davPlu As DataView
    Dim datPlu As DataTable
    Dim strPlu As String

    '********************************
    'para cat de Pos, estaciones de trabajo
    Dim dapPos As SqlDataAdapter
    Dim cmdPos As SqlCommand
    Dim darPos As SqlDataReader
    Dim dasPos As DataSet
    Dim davPos As DataView
    Dim datPos As DataTable
    Dim strPos As String

    '********************************
    'para cat de Pdv, Pdv
    Dim dapPdv As SqlDataAdapter
    Dim cmdPdv As SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As DataSet
    Dim strPdv As String
    Dim strDatos As String
    Dim cmdDatos As SqlCommand

    '********************************
    'para cat de plu pdv, detalle
    Dim dapPlus As SqlDataAdapter
    Dim cmdPlus As SqlCommand
    Dim darPlus As SqlDataReader
    Dim dasPlus As DataSet
    Dim davPlus As DataView
    Dim datPlus As DataTable
    Dim strPlus As String

    '********************************
    'para cat de plu pdv, detalle
    Dim dapIns As SqlDataAdapter
    Dim cmdIns As SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As DataSet
    Dim strIns As String

    '********************************
    'para cat de ins, insumos la tabla es de recetas
    Dim davInsRec As DataView
    ''' <summary>
    ''' As with the other groups, the InsRec adapter, dataset, table and view are separate
    ''' references; filling the dataset does not by itself point datInsRec or davInsRec at its
    ''' table.
    ''' </summary>
    Dim dapInsRec As SqlDataAdapter
    Dim dasInsRec As DataSet
    Dim datInsRec As DataTable
    Dim strInsRec As String
    Dim cmdInsRec As SqlCommand
    Dim darInsRec As SqlDataReader

    '********************************
    'para cat de ins, basicos
    Dim dapBas As SqlDataAdapter
    Dim dasBas As DataSet
    Dim cmdBas As SqlCommand
    Dim darBas As SqlDataReader
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable

    '********************************
    'para cat de ins, basicos
    Dim davInsBas As DataView

    '********************************
    'para cat de ins con costos
    Dim dapInsBas As SqlDataAdapter
    Dim dasInsBas As DataSet
    Dim datInsBas As DataTable
    Dim strInsBas As String
    Dim cmdInsBas As SqlCommand
    Dim darInsBas As SqlDataReader

    '********************************
    'para cat de ins con costos
    Dim davInsC As DataView
    ''' <summary>
    ''' A second view on the InsC data, so a filtered and an unfiltered or differently sorted view
    ''' of it can exist side by side.
    ''' </summary>
    Dim davInsCA As DataView
    Dim dapInsC As SqlDataAdapter
    Dim dasInsC As DataSet
    Dim datInsC As DataTable
    Dim strInsC As String
    Dim cmdInsC As SqlCommand
    Dim darInsC As SqlDataReader

    '********************************
    'para cat de LOC, locacion en el almacen
    Dim dapLoc As SqlDataAdapter
    Dim cmdLoc As SqlCommand
    Dim darLoc As SqlDataReader
    Dim dasLoc As DataSet
    Dim strLoc As String

    '********************************
    'para cat de Cua, cuadre de caja
    Dim dapCua As SqlDataAdapter
    ''' <summary>
    ''' The Cua group holds only an adapter and its query text, so its results live wherever the
    ''' adapter is told to fill.
    ''' </summary>
    Dim strCua As String

    '********************************
    'para sumatorias
    Dim dapSum As SqlDataAdapter
    Dim dasSum As DataSet
    Dim davSum As DataView
    Dim datSum As DataTable
    Dim cmdSum As SqlCommand
    Dim strSum As String

    Dim dapIar As SqlDataAdapter
    Dim cmdIar As SqlCommand
    Dim darIar As SqlDataReader
    Dim dasIar As DataSet
    Dim strIar As String
    Dim davIar As DataView
    Dim datIar As DataTable

    '***************************************************************
    '***************************************************************
    '***************************************************************
    Dim btn() As Button
    Dim intMaxRep, intI, intCla, intSup As Integer
    Dim intTip, intRep As Integer
    Dim strVecRep As String

    ''' <summary>
    ''' As with the connections, one As clause types all three names, so dr1, dr2 and dr3 are each
    ''' DataRow and each starts as Nothing.
    ''' </summary>
    Dim dr1, dr2, dr3 As DataRow

    ''' <summary>
    ''' Decimal fields start at 0 and keep their values between clicks for the life of the form
    ''' instance, so a total built up by one report run carries into the next unless it is set back
    ''' to 0 first.
    ''' </summary>
    Dim decTot, decTotx, decTotVta, decTotCan, decNeto, decVtaNet, decTotPag As Decimal
    Dim strFol, strCve, strDes, strHor, strNeto, strStaCort As String

    Dim bolExiste As Boolean

    ''' <summary>
    ''' Sized as the till's twin sizes them (slots 1 to 8); they were Nothing, and Cargar_GridTipo failed on them.
    ''' </summary>
    Dim decCanSup(8) As Decimal
    Dim decSubSup(8) As Decimal

    ''' <summary>
    ''' Sized as the till's twin sizes them (slots 1 to 5).
    ''' </summary>
    Dim decCanCla(5) As Decimal
    Dim decSubCla(5) As Decimal

    Dim intMax As Integer
    Dim intR As Integer

    Dim strPluX As String

    Dim decImp, decCam, decTca, decDls, decNet As Decimal
    Dim intCon, intApu As Integer
    '**************************************
    Dim intSel As Integer
    ''' <summary>
    ''' An unassigned Date field holds DateTime.MinValue, not Nothing in the reference sense, so a
    ''' check for a missing date has to compare against that value.
    ''' </summary>
    Dim datFec1 As Date
    Dim strTrab, strFechaG As String
    Dim decTem, decHor, decMin As Decimal
    Dim intCanMn, intCanDl, intCanDoc, intCanEs, intCan, intPer, intJ As Integer
    Dim intCtaCanc, intPerCanc As Integer

    '**************************************
    Dim intHomCanc, intMujCanc As Integer
    Dim intRepPos As Integer
    Dim decCobEfe, decCobPes, decCobDls, decTc, decDecEfe, decDecPes, decDecDls, decDifEfe As Decimal
    Dim decTotMn, decTotDl, decTotDocs, decDecDoc, decCobDoc, decDecEse As Decimal
    Dim decPro, decDec, decCtaCanc, decCorte, decPago As Decimal

    Dim decSub As Decimal

    ''' <summary>
    ''' Boolean fields start as False, so every flag here reads as not set until some handler sets
    ''' it.
    ''' </summary>
    Dim bolGenRep As Boolean
    Dim strVecEmp As String
    Dim strAut As String

    Dim strNomCaj As String
    Dim strCaj2 As String

    Dim strAbr As String
    Dim bolStaHor As Boolean

    Dim bolPag As Boolean

    Dim strVecPlu, strDesC As String
    Dim strEntEfe As String
    Dim strSalEfe As String
    Dim strCertific As String

    Dim strAnticip As String
    Dim strCaj As String

    Dim strFolTxt, strCveIns As String
    Dim strFilEnt, strFilSal As String
    Dim strVecFac, strNumAlm As String
    Dim decIni, decEnt, decSal, decVta, decExi As Decimal

    Dim strStaUpc As String

    '****************************************************
    '********para almacen************
    Dim strClaveRec, strClavePos, strClaveLoc, strClaveAlm, strSta, strClaveIns, strClaveBas As String
    Dim strClaveInsC, strCveInsC As String
    Dim strUniCom As String
    Dim decSum As Decimal

    Dim decCanRec, decCanBas, decPorDsp, decUnitIns, decCanIns, decCanA, decFar, decCan, decFco As Decimal
    Dim bolExisteIns, bolExi As Boolean
    Dim strHor1, strHor2, strHtr, strMtr, strHrsTra As String
    Dim strVecPos As String
    Dim decHor1, decHor2, decHrsTra, decHtr, decMtr As Decimal

    '*************************************************
    '**************************
    Dim decCobDocX As Decimal
    Dim strPer As String

    '********************************************
    '***********************************
    Dim decAnt, decAct, decDif, decPor As Decimal
    Dim decDia, decSem, decMes, decAnu As Decimal
    Dim decDiaA, decSemA, decMesA, decAnuA As Decimal
    Dim decSubNet As Decimal
    Dim intDia, intSem, intMes As Integer

    '***********************************

    Dim ActualizaBDPdv As New dllActualizaBDPdv.claActBDPdv ' New, as "Instalar fecha" upgrades the restored day with it

    '***********************************
    Dim datFecSel As Date
    ''' <summary>
    ''' String fields start as Nothing; VB's &amp; operator treats Nothing as an empty string, so a
    ''' path built from an unassigned part silently comes out shorter instead of failing.
    ''' </summary>
    Dim strPathVentaStd, strPathVentaRes, strFechaBK, strBKaaaammdd, strAno As String

    '***********************************
    Dim strPathTrfPdv, strFuente, strDestino, strZip As String

    '********************
    Dim strConecBd, strDesconecBD As String
    ''' <summary>
    ''' The connection strings are plain fields, so each connection opened with them uses whatever
    ''' value was last stored there on this form instance.
    ''' </summary>
    Dim strCnnBD, strCnnBDm As String

    '********************
    Dim strPF As String

    '********************
    Dim strNomSuc, strNomSucA As String

    '********************
    Dim strTxt As String

    '***********************************
    '************para cuadre de Ventas
    Dim strCtaX As String
    ''' <summary>
    ''' Like the other flags, bolError and bolRed start False and stay as last set until a handler
    ''' resets them.
    ''' </summary>
    Dim bolError, bolRed As Boolean

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to its events. Created here, as
    ''' the till's twin declares it ("Instalar fecha" unzips the day's backup with it).
    ''' </summary>
    Dim ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    ''' <summary>
    ''' intPtr and intErr are Integer counters that start at 0 and, like the accumulators, keep
    ''' their last value between calls.
    ''' </summary>
    Dim intPtr, intErr As Integer

    '********************
    Dim decSubCta, decCre, dec91, dec97 As Decimal
    ''' <summary>
    ''' datFecVta starts as DateTime.MinValue until assigned.
    ''' </summary>
    Dim datFecVta As Date
    Dim intNumPro, intNumCam, intNumEntEfe, intNumSalEfe, intNumAnticip, intNumVtaCer As Integer

    '********************
    Dim intSta As Integer

    '********************
    Dim strNomLx, strNetx As String
    ''' <summary>
    ''' All eleven names in this list are Integer under the one As clause, starting at 0.
    ''' </summary>
    Dim intCanx, int91, int92, int93, int94, int95, int96, int97, int98, int99, int15 As Integer
    Dim intInd, intOpc As Integer
    ''' <summary>
    ''' Like the other Decimal accumulators, these start at 0 and persist across clicks unless set
    ''' back to 0.
    ''' </summary>
    Dim decNetx, decEfeTot, decSubVtax, decTotIvax, decDsc, decTotHrs As Decimal
    Dim decTiePrm As Decimal
    Dim decTotTot, decTotTar As Decimal

    '********************
    Dim strDirZalvirio As String
    ''' <summary>
    ''' strLicAnv and strSvrSql, like every String field here, read as Nothing until assigned, so
    ''' calling a method on them before that throws NullReferenceException.
    ''' </summary>
    Dim strLicAnv, strSvrSql As String
    Dim strNomEmp As String
    Dim strVectorPos As String
    Dim strTot As String
    Dim decPrm, decTotMin, decTotFol As Decimal
    Dim decMin1, decMin2, decHrs As Decimal
    ''' <summary>
    ''' Each of the six names takes the trailing Decimal type and starts at 0.
    ''' </summary>
    Dim dec91e, dec91s, dec92e, decTotE, decTotT, decCms As Decimal

End Class
