' Declares, as one part of a partial Windows Forms form class, the form's controls and the
' class-level working state that the rest of the class shares. Controls are held in Friend
' WithEvents fields, so any method in the class can attach to their events with a Handles clause,
' and assigning a new control to a field moves those Handles bindings to it. Below them sit
' SqlDataReader fields, each declared beside a String field, plus many Decimal, Integer, Boolean,
' Date and String scalars. Because these are fields rather than locals, a value left by one method
' is still there when the next one runs, so a method that accumulates into a counter or total must
' reset it first or it carries earlier results forward.
Imports System.Data.SqlClient
Imports ComponentAce.Compression.ZipForge

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_ReportesPos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' All forty-eight numbered buttons, btn01 through btn48, are declared, but out of numeric
    ''' order, so find each one by name rather than by its position in this list.
    ''' </summary>
    Friend WithEvents btn15 As System.Windows.Forms.Button
    Friend WithEvents btn22 As System.Windows.Forms.Button
    Friend WithEvents btn21 As System.Windows.Forms.Button
    Friend WithEvents btn24 As System.Windows.Forms.Button
    Friend WithEvents btn23 As System.Windows.Forms.Button
    Friend WithEvents btn20 As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    Friend WithEvents btn19 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents btn06 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn25 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents btn26 As System.Windows.Forms.Button
    Friend WithEvents btn28 As System.Windows.Forms.Button
    Friend WithEvents btn27 As System.Windows.Forms.Button
    Friend WithEvents btn29 As System.Windows.Forms.Button
    Friend WithEvents btn30 As System.Windows.Forms.Button
    Friend WithEvents btn31 As System.Windows.Forms.Button
    Friend WithEvents btn32 As System.Windows.Forms.Button
    Friend WithEvents btn33 As System.Windows.Forms.Button
    Friend WithEvents btn34 As System.Windows.Forms.Button
    Friend WithEvents btn35 As System.Windows.Forms.Button
    Friend WithEvents btn36 As System.Windows.Forms.Button
    Friend WithEvents btn37 As System.Windows.Forms.Button
    Friend WithEvents btn38 As System.Windows.Forms.Button
    Friend WithEvents btn39 As System.Windows.Forms.Button
    Friend WithEvents btn40 As System.Windows.Forms.Button
    Friend WithEvents btn41 As System.Windows.Forms.Button
    Friend WithEvents btn42 As System.Windows.Forms.Button
    Friend WithEvents btn43 As System.Windows.Forms.Button
    Friend WithEvents btn46 As System.Windows.Forms.Button
    Friend WithEvents btn45 As System.Windows.Forms.Button
    Friend WithEvents btn44 As System.Windows.Forms.Button
    Friend WithEvents btnRepAnt As System.Windows.Forms.Button
    Friend WithEvents btn47 As System.Windows.Forms.Button
    Friend WithEvents btnRes As System.Windows.Forms.Button
    Friend WithEvents btn48 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' For this ProgressBar, Value must stay between Minimum and Maximum, or the property setter
    ''' throws ArgumentOutOfRangeException, so any step count driving it has to be clamped to that
    ''' range.
    ''' </summary>
    Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnImpTod As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnInsFec As System.Windows.Forms.Button
    ''' <summary>
    ''' The picker's Value is a Date, and assigning one outside its MinDate to MaxDate range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnEnvRepCie As System.Windows.Forms.Button

    ''' <summary>
    ''' A SqlDataReader kept in a field holds its connection busy until it is closed, and running
    ''' another command on that same connection while it is open fails unless the connection string
    ''' enables multiple active result sets, so each reader here must be closed before another
    ''' command runs.
    ''' </summary>
    Dim darBas7 As SqlDataReader
    Dim strBas7 As String

    Dim darCdx As SqlDataReader
    Dim strCdx As String

    Dim darEmp As SqlDataReader
    Dim strEmp As String

    Dim darGpo As SqlDataReader
    Dim strGpo As String

    Dim darCta As SqlDataReader
    Dim strCtaX As String

    Dim darCdxT As SqlDataReader
    Dim strCdxT As String

    Dim darCms As SqlDataReader
    Dim strCms As String

    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String

    Dim strPes As String

    Dim strDls As String

    Dim darCla As SqlDataReader
    Dim strCla As String

    Dim strDoc As String

    Dim strCan As String

    Dim strEse As String

    Dim darEys As SqlDataReader
    Dim strEys As String

    Dim darPag As SqlDataReader
    Dim strPag As String

    Dim darForPag As SqlDataReader
    Dim strForPag As String

    Dim darPagD As SqlDataReader
    Dim strPagD As String

    Dim darIva As SqlDataReader
    Dim strIva As String

    Dim darPlu As SqlDataReader
    Dim strPlu As String

    Dim darPos As SqlDataReader
    Dim strPos As String

    Dim darPdv As SqlDataReader
    Dim strPdv As String

    Dim darIns As SqlDataReader
    Dim strIns As String

    Dim darPag2 As SqlDataReader
    Dim strPag2 As String

    Dim darTip As SqlDataReader
    Dim strTip As String

    Dim darAnv As SqlDataReader
    Dim strAnv As String

    Dim strSum As String
    Dim strDatos As String

    ' Variable para obtener los no. de serie de las compras

    Dim darPlus As SqlDataReader
    Dim strPlus As String

    Dim strInsRec As String
    Dim darInsRec As SqlDataReader

    Dim darBas As SqlDataReader
    Dim strBas As String

    Dim strInsBas As String
    Dim darInsBas As SqlDataReader

    Dim strInsC As String
    Dim darInsC As SqlDataReader

    Dim strCua As String

    Dim darIar As SqlDataReader
    Dim strIar As String

    Dim darNot As SqlDataReader
    Dim strNot As String

    ''' <summary>
    ''' Integer fields start at 0, Decimal fields at 0D and Boolean fields at False, so an
    ''' unassigned counter, total or flag reads as zero or False rather than failing.
    ''' </summary>
    Dim intI As Integer
    Dim intCla As Integer
    Dim intSup As Integer
    Dim intTip As Integer
    Dim intCon As Integer
    Dim intMax As Integer
    Dim intR As Integer
    ''' <summary>
    ''' In a VB.NET declaration list, the trailing As clause types every name in the list, so both
    ''' of these are Strings rather than Objects, and the same holds for each multi-name line below.
    ''' </summary>
    Dim strVecRep, strVecRep2 As String
    Dim strNomCaj As String
    ''' <summary>
    ''' DataRow has no public constructor, so these three start as Nothing and must be obtained from
    ''' a DataTable, for example through NewRow, before any column is read or written.
    ''' </summary>
    Dim dr1, dr2, dr3 As System.Data.DataRow
    Dim decTot, decTotVta, decTotCan, decNeto, decTotPag, decVtaNet As Decimal
    Dim decTem, decHor, decMin, decNet, DecDls, decImp, decCam, decTca, dec93, dec94 As Decimal
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string; VB's &amp; operator and its = string
    ''' comparison treat Nothing like an empty string, but calling a member such as Length or Trim
    ''' on one that was never set throws NullReferenceException.
    ''' </summary>
    Dim strFol, strCve, strDes, strHor, strNeto, strTrab, strFechaG As String
    Dim strPluX, strStaCort, strVecEmp As String
    Dim strAut, strSel As String
    Dim strFolTxt As String
    Dim strCaj2 As String
    Dim bolExiste, bolPag, bolExi As Boolean
    ''' <summary>
    ''' A Date field starts at Date.MinValue until it is assigned, and a DateTimePicker rejects that
    ''' value because it falls below the picker's MinDate.
    ''' </summary>
    Dim datFec1 As Date
    Dim decTotMn, decTotDl, decTotDocs As Decimal
    Dim decCobEfe, decCobPes, decCobDls, decTc, decDecEfe, decDecPes, decDecDls As Decimal
    Dim decDifEfe, decESe, decDecDoc, decCobDoc, decDecEse, decPro, decDec, decSub As Decimal
    Dim decCtaCanc, decCorte, decPago As Decimal
    Dim intCanMn, intCanDl, intCanDoc, intCanEs, intCan, intApu, intPer, intJ As Integer
    Dim intCtaCanc, intPerCanc, intHomCanc, intMujCanc As Integer
    Dim intGpoSel, intSel, intT As Integer
    Dim strAbr As String
    Dim bolStaHor As Boolean
    Dim strVecPlu As String
    Dim strDesC As String 'Extrae la descripcion del Combustible
    Dim strCta, strCaj As String 'Extrae informacion de una cadena de string
    Dim decTemX As Decimal 'Temporar de Decimal
    Dim strCveIns As String
    Dim strFilEnt, strFilSal As String
    Dim decIni, decEnt, decSal, decVta, decExi As Decimal
    Dim strStaUpc As String
    Dim strClaveRec, strClavePos, strClaveLoc, strClaveAlm As String
    Dim strSta As String
    Dim strClaveIns, strClaveBas, strClaveInsC As String
    Dim strCveInsC As String
    Dim strUniCom As String
    Dim decSum, decCanRec, decCanBas As Decimal
    Dim decPorDsp, decUnitIns As Decimal
    Dim decCanIns, decCanA, decFar, decCan, decFco As Decimal
    Dim bolExisteIns As Boolean
    Dim strNumAlm As String
    Dim strVecFac As String
    Dim intP As Integer
    Dim strHor1, strHor2, strHtr, strMtr As String
    Dim strHrsTra As String
    Dim strVecPos As String
    Dim decHor1, decHor2, decHrsTra, decHtr, decMtr As Decimal
    Dim decCobDocX As Decimal
    Dim strPer As String
    Dim decAnt, decAct As Decimal
    Dim decDif, decPor As Decimal
    Dim decDia, decSem, decMes, decAnu As Decimal
    Dim decDiaA, decSemA, decMesA, decAnuA As Decimal
    Dim decTotTar As Decimal
    Dim intDia, intSem, intMes As Integer
    ''' <summary>
    ''' Typed as Object, so it accepts any value, boxing value types, and any comparison or
    ''' arithmetic with it depends on late binding or an explicit conversion.
    ''' </summary>
    Dim Respuesta As Object
    Dim intNumPro As Integer 'No. de Bit para Cobro en Efectivo
    Dim intNumCam As Integer 'No. de Bit para Cobro  en Cambio
    Dim intNumEntEfe As Integer 'No. de bit para Retiro de Entrada de Efectivo
    Dim intNumSalEfe As Integer 'No. de Bit para Salida de Efectivo
    Dim intNumAnticip As Integer 'No. de Bit de Anticipo de Nomina
    Dim intCanx As Integer
    Dim int91, int92, int93, int94 As Integer
    Dim int95, int96, int97, int98, int99 As Integer
    Dim intNumVtaCer As Integer 'No. de Bit para Venta a Credito Cerrada
    Dim int15 As Integer 'No. de Bit para Cobro con Clip Corte de Caja
    Dim intInd As Integer
    Dim decEfeTot, decNetx, decDsc As Decimal
    Dim decSubVtax, decTotIvax, decSubNet As Decimal
    Dim strNomLx, strNetx As String
    Dim intTamLet As Integer 'Tamamo de la fuente para la presentacion de los botones
    Dim intNorNeg As Integer 'Tipo de fuente: Normal:0, Negrita:1
    Dim intTam As Integer 'Tamaño de fuente
    Dim intNegBla As Integer 'Define el color de la presentacion de caracteres
    Dim intBtn As Integer  'Consecutivo de Boton
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer
    Dim intOpc, intOpcA, intRep As Integer 'Numero de Opcion/Boton a Ejecutar
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strAdj2 As String
    ''' <summary>
    ''' Holds a Color structure, not text; as a structure it starts as Color.Empty until it is
    ''' assigned.
    ''' </summary>
    Dim strColor As Color
    Dim decTotHrs, decTiePrm As Decimal
    Dim datFecSel, datFecVta As Date
    Dim strConecBd As String
    Dim strDesconecBD As String
    Dim strCnnBD As String
    Dim strCnnBDm As String
    Dim strPF As String
    Dim strNomSuc As String
    Dim strNomSucA As String
    Dim strMsg As String
    Dim strMsgLog As String
    Dim strEmail1 As String
    Dim strPath1 As String
    Dim strRepPos As String
    Dim strPathTrfPdv As String
    Dim strFechaBK As String
    Dim strPathVentaStd As String
    Dim strPathVentaRes As String
    Dim strBKaaaammdd As String
    Dim strFuente As String
    Dim strDestino As String
    Dim strAno As String
    Dim strZip As String
    Dim strExhRep As String
    ''' <summary>
    ''' These flags begin as False, and one that a method sets stays set for every later call on the
    ''' same form instance until it is cleared.
    ''' </summary>
    Dim bolError As Boolean
    Dim bolInter As Boolean
    Dim bolSsl As Boolean
    Dim bolEmail As Boolean
    Dim intSsl As Integer
    Dim strNomEmp As String
    Dim strVectorPos, strTot As String
    ''' <summary>
    ''' Decimal arithmetic on these totals throws OverflowException instead of wrapping when a
    ''' result exceeds Decimal's range, and dividing by a Decimal that is still at its default of
    ''' zero throws DivideByZeroException.
    ''' </summary>
    Dim decPrm, decTotMin, decTotFol, decMin1, decMin2, decHrs, dec91e, dec91s, dec92e As Decimal
    Dim decTotE, decTotT, decTotx, decCms As Decimal

End Class
