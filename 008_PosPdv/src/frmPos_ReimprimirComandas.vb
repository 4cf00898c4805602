' Declares the controls and the class-level fields of the designer-generated partial form
' frmPos_ReimprimirComandas, which any member of the class can read and change as shared working
' state. The controls are two DataGridViews with their text-box columns, plus labels, buttons, two
' combo boxes, a check box, group boxes and a picture box. Most fields come in groups named by a
' short suffix, and many suffixes pair a SqlConnection with an adapter, command, reader, DataSet,
' DataView, DataTable and String. The rest are numeric, text, Boolean, array and resource fields.
' Because they live at class level, a value left by one member stays in place for the next until
' it is overwritten, and Option Strict On makes every narrowing conversion between them explicit.
Option Strict On

Imports dllBascula.myFTP2
Imports dll_m3rcurio.clases
Imports System.Data.SqlClient
Imports System
Imports System.io
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports ComponentAce.Compression
Imports ComponentAce.Compression.ZipForge
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_ReimprimirComandas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields let any member of the class handle their events through a Handles
    ''' clause, and assigning a new control to one of these fields moves those handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents grdCta As System.Windows.Forms.DataGridView
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    ''' <summary>
    ''' Like grdCta, rows and cells here are reached through zero-based indexes, so the first row is
    ''' Rows(0) and an empty grid has Rows.Count = 0.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTit As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is selected, so reading Items(SelectedIndex) in that state
    ''' throws instead of returning an empty value.
    ''' </summary>
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents chkM As System.Windows.Forms.CheckBox
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    ''' <summary>
    ''' The same -1 rule for SelectedIndex applies to this combo box.
    ''' </summary>
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Cell values in these text-box columns are typed as Object. Under Option Strict they need
    ''' CStr, CDec or a similar conversion before use. A cell in an unbound new row holds Nothing,
    ''' while a cell bound to a null database column holds DBNull.Value, which CStr and CDec reject.
    ''' </summary>
    Friend WithEvents Can As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomPlu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSel As System.Windows.Forms.Label
    ''' <summary>
    ''' These fourteen further text-box columns follow the same Object-value and DBNull rules as the
    ''' columns above.
    ''' </summary>
    Friend WithEvents Cta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Emp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Per As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cve As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Assigning a new picture to the Image property does not dispose the picture it replaces.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Each SqlConnection field is Nothing until it is created. A connection without MARS allows
    ''' only one open SqlDataReader at a time, so a reader held open on one of these connections
    ''' blocks further commands on that connection but not on the others.
    ''' </summary>
    Dim cnnBDPdv As SqlConnection
    Dim cnnBD As SqlConnection
    ''' <summary>
    ''' This field is written fully qualified, but it is the same SqlConnection type as its
    ''' neighbours through the System.Data.SqlClient import. The same holds for cnnBDSalCer and
    ''' cnnBDCta2.
    ''' </summary>
    Dim cnnBDTkn As System.Data.SqlClient.SqlConnection
    Dim cnnBDMsg As SqlConnection
    Dim cnnBDCodBar As SqlConnection

    Dim cnnBDCli As SqlConnection

    Dim cnnBDTcr As SqlConnection
    Dim cnnBDTpo As SqlConnection
    Dim cnnBDTip As SqlConnection
    Dim cnnBDSalCer As System.Data.SqlClient.SqlConnection
    Dim cnnBDPun As SqlConnection
    Dim cnnBDIva2 As SqlConnection
    Dim cnnBDNot As SqlConnection
    Dim cnnBDPos As SqlConnection
    Dim cnnBDCer As SqlConnection

    Dim cnnBDCta As SqlConnection
    Dim cnnBDCta2 As System.Data.SqlClient.SqlConnection
    Dim cnnBDCdx2 As SqlConnection
    Dim cnnBDPag2 As SqlConnection
    Dim cnnBDPtr As SqlConnection

    Dim cnnBDCdx As SqlConnection
    Dim cnnBDPag As SqlConnection


    Dim cnnBDSum As SqlConnection
    Dim cnnBDProSug As SqlConnection
    Dim cnnBDPro As SqlConnection
    Dim cnnBDDsc As SqlConnection

    Dim cnnBDCla As SqlConnection

    Dim cnnBDEmp As SqlConnection

    Dim cnnBDCdxC As SqlConnection
    Dim cnnBDBas7 As SqlConnection

    ''' <summary>
    ''' Each suffix group pairs an adapter, a command, a reader, a DataSet, a DataView, a DataTable
    ''' and a String, and every object starts as Nothing. The groups below repeat this pattern with
    ''' other suffixes.
    ''' </summary>
    Dim dapBas7 As SqlDataAdapter
    Dim dasBas7 As DataSet
    ''' <summary>
    ''' A reader must be closed before its connection runs another command or an adapter Fill on it;
    ''' otherwise the connection throws InvalidOperationException.
    ''' </summary>
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As SqlCommand
    Dim strBas7 As String
    ''' <summary>
    ''' A DataView filters and sorts a DataTable without copying its rows, so a change to RowFilter
    ''' or Sort changes at once the rows it exposes.
    ''' </summary>
    Dim davBas7 As DataView
    Dim datBas7 As DataTable
    ''' <summary>
    ''' The Sum group has only a command, an adapter and a string, with no reader, DataSet, DataView
    ''' or DataTable carrying its suffix.
    ''' </summary>
    Dim cmdSum As SqlCommand
    Dim dapSum As SqlDataAdapter
    Dim strSum As String
    Dim dapPdv As SqlDataAdapter
    Dim cmdPdv As SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As DataSet
    Dim davPdv As DataView
    Dim datPdv As DataTable
    Dim strPdv As String

    Dim dapSalPun As SqlDataAdapter
    Dim cmdSalPun As SqlCommand
    Dim darSalPun As SqlDataReader
    Dim dasSalPun As DataSet
    Dim davSalPun As DataView
    Dim datSalPun As DataTable
    Dim strSalPun As String

    Dim dapSalcer As SqlDataAdapter
    Dim cmdSalcer As SqlCommand
    Dim darSalcer As SqlDataReader
    Dim dasSalcer As DataSet
    Dim davSalcer As DataView
    Dim datSalcer As DataTable
    Dim strSalcer As String

    Dim dapIva As SqlDataAdapter
    Dim cmdIva As SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As DataSet
    Dim davIva As DataView
    Dim datIva As DataTable
    Dim strIva As String


    Dim dapTcr As SqlDataAdapter
    Dim cmdTcr As SqlCommand
    Dim darTcr As SqlDataReader
    Dim dasTcr As DataSet
    Dim davTcr As DataView
    Dim datTcr As DataTable
    Dim strTcr As String

    ''' <summary>
    ''' The Tpo group has no reader or DataTable field of its own, so its tables are reached through
    ''' dasTpo.Tables.
    ''' </summary>
    Dim dapTpo As SqlDataAdapter
    Dim cmdTpo As SqlCommand
    Dim dasTpo As DataSet
    Dim davTpo As DataView
    Dim strTpo As String

    ''' <summary>
    ''' Like Tpo, the Tip group has no reader or DataTable field.
    ''' </summary>
    Dim dapTip As SqlDataAdapter
    Dim cmdTip As SqlCommand
    Dim dasTip As DataSet
    Dim davTip As DataView
    Dim strTip As String

    Dim dapTab As SqlDataAdapter
    Dim cmdTab As SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As DataSet
    Dim davTab As DataView
    Dim datTab As DataTable
    Dim strTab As String

    Dim dapIva2 As SqlDataAdapter
    Dim cmdIva2 As SqlCommand
    Dim darIva2 As SqlDataReader
    Dim dasIva2 As DataSet
    Dim davIva2 As DataView
    Dim datIva2 As DataTable
    Dim strIva2 As String

    Dim dapCli As SqlDataAdapter
    Dim cmdCli As SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As DataSet
    Dim davCli As DataView
    Dim datCli As DataTable
    Dim strCli As String

    Dim dapCer As SqlDataAdapter
    Dim dasCer As DataSet
    Dim darCer As SqlDataReader
    Dim cmdCer As SqlCommand
    Dim strCer As String
    Dim davCer As DataView
    Dim datCer As DataTable

    Dim dapCodBar As SqlDataAdapter
    Dim cmdCodBar As SqlCommand
    Dim darCodBar As SqlDataReader
    Dim dasCodBar As DataSet
    Dim davCodBar As DataView
    Dim datCodBar As DataTable
    Dim strCodBar As String

    Dim dapMsg As SqlDataAdapter
    Dim cmdMsg As SqlCommand
    Dim darMsg As SqlDataReader
    Dim dasMsg As DataSet
    Dim davMsg As DataView
    Dim datMsg As DataTable
    Dim strMsg As String

    Dim dapTkn As SqlDataAdapter
    Dim cmdTkn As SqlCommand
    Dim darTkn As SqlDataReader
    Dim dasTkn As DataSet
    Dim davTkn As DataView
    Dim datTkn As DataTable
    Dim strTkn As String

    Dim dapPos As SqlDataAdapter
    Dim cmdPos As SqlCommand
    Dim darPos As SqlDataReader
    Dim dasPos As DataSet
    Dim davPos As DataView
    Dim datPos As DataTable
    Dim strPos As String

    Dim dapNot As SqlDataAdapter
    Dim cmdNot As SqlCommand
    Dim darNot As SqlDataReader
    Dim dasNot As DataSet
    Dim davNot As DataView
    Dim datNot As DataTable
    Dim strNot As String

    Dim dapPtr As SqlDataAdapter
    Dim cmdPtr As SqlCommand
    Dim darPtr As SqlDataReader
    Dim dasPtr As DataSet
    Dim davPtr As DataView
    Dim datPtr As DataTable
    Dim strPtr As String

    Dim dapCta As SqlDataAdapter
    Dim cmdCta As SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As DataSet
    Dim davCta As DataView
    Dim datCta As DataTable
    Dim strCta As String

    Dim dapCta2 As SqlDataAdapter
    Dim cmdCta2 As SqlCommand
    Dim darCta2 As SqlDataReader
    Dim dasCta2 As DataSet
    Dim davCta2 As DataView
    Dim datCta2 As DataTable
    Dim strCta2 As String

    Dim dapCdx As SqlDataAdapter
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As DataSet
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String

    Dim dapCdx2 As SqlDataAdapter
    Dim cmdCdx2 As SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As DataSet
    Dim davCdx2 As DataView
    Dim datCdx2 As DataTable
    Dim strCdx2 As String

    Dim dapCdxC As SqlDataAdapter
    Dim cmdCdxC As SqlCommand
    Dim darCdxC As SqlDataReader
    Dim dasCdxC As DataSet
    Dim davCdxC As DataView
    Dim datCdxC As DataTable
    Dim strCdxC As String

    Dim dapPag As SqlDataAdapter
    Dim cmdPag As SqlCommand
    Dim darPag As SqlDataReader
    Dim dasPag As DataSet
    Dim davPag As DataView
    Dim datPag As DataTable
    Dim strPag As String

    Dim dapPag2 As SqlDataAdapter
    Dim cmdPag2 As SqlCommand
    Dim darPag2 As SqlDataReader
    Dim dasPag2 As DataSet
    Dim davPag2 As DataView
    Dim datPag2 As DataTable
    Dim strPag2 As String

    Dim dapProSug As SqlDataAdapter
    Dim cmdProSug As SqlCommand
    Dim darProSug As SqlDataReader
    Dim dasProSug As DataSet
    Dim davProSug As DataView
    Dim datProSug As DataTable
    Dim strProSug As String

    Dim dapPro As SqlDataAdapter
    Dim cmdPro As SqlCommand
    Dim darPro As SqlDataReader
    Dim dasPro As DataSet
    Dim davPro As DataView
    Dim datPro As DataTable
    Dim strPro As String

    Dim dapDsc As SqlDataAdapter
    Dim cmdDsc As SqlCommand
    Dim darDsc As SqlDataReader
    Dim dasDsc As DataSet
    Dim davDsc As DataView
    Dim datDsc As DataTable
    Dim strDsc As String

    Dim dapCla As SqlDataAdapter
    Dim cmdCla As SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As DataSet
    Dim davCla As DataView
    Dim datCla As DataTable
    Dim strCla As String

    Dim dapEmp As SqlDataAdapter
    Dim cmdEmp As SqlCommand
    Dim darEmp As SqlDataReader
    Dim dasEmp As DataSet
    Dim davEmp As DataView
    Dim datEmp As DataTable
    Dim strEmp As String


    ''' <summary>
    ''' This command has no adapter, reader or table beside it, unlike the suffix groups above.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As SqlCommand
    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strRepPos As String

    Dim strPF As String
    Dim strNumEmp As String
    Dim strVecEmp As String
    Dim strVecRep As String
    Dim strEmail1 As String

    ''' <summary>
    ''' Numeric fields start at 0 and keep whatever value was last written. A running total built
    ''' with += must be set back to 0 before each new pass. For example, if decTot is left at 150
    ''' from one pass, adding 100 on the next pass gives 250 rather than 100.
    ''' </summary>
    Dim decTem As Decimal
    Dim decSub As Decimal
    Dim decIva As Decimal
    Dim decPro As Decimal
    Dim decTot As Decimal
    Dim decDsc As Decimal
    Dim decPagos As Decimal
    Dim decCambio As Decimal
    Dim decPagado As Decimal

    Dim intTem As Integer
    Dim intJ As Integer
    Dim strDirZalvirio As String
    Dim intPs1 As Integer
    Dim intPs2 As Integer
    Dim intPs3 As Integer
    Dim intPs4 As Integer
    Dim intPs5 As Integer
    Dim intI As Integer, intS As Integer, intPSup As Integer
    Dim intK As Integer
    Dim intPtr As Integer
    Dim intPtrNvo As Integer
    Dim intPtrPag As Integer
    Dim intSsl As Integer
    Dim intIndex As Integer
    Dim decSubTot As Decimal, decProSug As Decimal
    ''' <summary>
    ''' Four Decimals are declared in one Dim, each with its own As clause, and all start at 0.
    ''' </summary>
    Dim decTotDeb As Decimal, decTotDscCalc As Decimal, decTotClasif As Decimal, decPor As Decimal
    Dim strDes As String
    Dim strTot As String
    Dim strPluX As String
    Dim strPor As String
    Dim strFolTxt As String, strFechaG As String
    Dim strPluPagAnt As String
    Dim strNomC As String

    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim or an assignment gives it elements,
    ''' so indexing it before then throws NullReferenceException. This applies equally to decTotSup,
    ''' bolStaAcuPun and intB7.
    ''' </summary>
    Dim decTotCla() As Decimal
    Dim decTotSup() As Decimal
    ''' <summary>
    ''' Because this field is typed Object, Option Strict rejects late-bound calls on it and rejects
    ''' it as an operand of =. It must be converted with CType or DirectCast before it is compared,
    ''' for example with a MsgBoxResult.
    ''' </summary>
    Dim Respuesta As Object
    Dim decX As Decimal
    Dim strX As String
    Dim intX As String
    Dim intFolio As Integer

    Dim intPer As Integer, intNot As Integer
    Dim strLoc As String
    Dim strHor As String
    Dim strAbr As String
    Dim strCaj As String
    Dim strPlu1 As String, strNo1 As String
    Dim strPlu2 As String, strNo2 As String, strNumCta As String
    Dim strPath1 As String
    Dim strEmpX As String
    Dim decImp As Decimal

    ''' <summary>
    ''' An unassigned Date holds Date.MinValue rather than Nothing, so a check for "no date" must
    ''' compare against that value.
    ''' </summary>
    Dim datFec As Date
    ''' <summary>
    ''' A DataRow column that holds DBNull.Value makes CStr or CDec throw InvalidCastException, so
    ''' IsNull or a DBNull test must come before the conversion.
    ''' </summary>
    Dim dr1 As DataRow, dr3 As DataRow
    ''' <summary>
    ''' Boolean fields start as False and stay at their last value between calls, like the numeric
    ''' fields.
    ''' </summary>
    Dim bolInter As Boolean, bolSsl As Boolean, bolEmail As Boolean, bolExiste As Boolean
    Dim datTabla As DataTable
    Dim decTotTot As Decimal, decPro929 As Decimal, decPagCer As Decimal
    ''' <summary>
    ''' This field is Nothing until an instance is created, so calling a member on it before then
    ''' throws NullReferenceException.
    ''' </summary>
    Dim claImpTxt As dll_m3rcurio.claseImporteAtexto
    Dim intPtrX As Integer
    Dim intM As Integer, intMin As Integer, intRes As Integer, intMac As Integer
    Dim intTabEp As Integer
    Dim intTabPre As Integer
    Dim intPos As Integer
    Dim intEmp As Integer
    Dim intN As Integer
    Dim intDig As Integer
    Dim intSum As Integer, intSup As Integer
    Dim intC As Integer
    Dim intMax As Integer
    Dim bolCmbMac As Boolean
    Dim bolCta As Boolean
    Dim bolNvoCdx As Boolean
    Dim bolTabpre As Boolean
    Dim bolMacPaq As Boolean
    Dim bolNvoReg As Boolean
    Dim bolTodCat As Boolean
    Dim bolExistePun As Boolean
    Dim bolStaCert As Boolean
    Dim decBono As Decimal
    Dim decDifMac As Decimal
    Dim decExtX As Decimal
    Dim decIvaX As Decimal
    Dim decPre1 As Decimal
    Dim decPre2 As Decimal
    Dim decPre3 As Decimal
    Dim decPre4 As Decimal
    Dim decPre5 As Decimal
    Dim decPre6 As Decimal
    Dim decPre7 As Decimal
    Dim decPre8 As Decimal
    Dim decPre9 As Decimal
    Dim decPag As Decimal
    Dim decCan As Decimal
    Dim decUniX As Decimal
    Dim decTotIva As Decimal
    Dim decPorTab As Decimal
    Dim decCanX As Decimal
    Dim decTotCta As Decimal
    Dim decTotPag As Decimal
    Dim decIva62 As Decimal
    Dim decSub62 As Decimal
    Dim decDlsX As Decimal
    Dim decTca As Decimal
    Dim decExtS As Decimal
    Dim decPorDsc As Decimal
    Dim strCan As String
    Dim strCveSku As String
    Dim strGteCX As String
    Dim strHorCX As String
    Dim strHorX As String
    Dim strLocX As String
    Dim strMeaX As String
    Dim strMeoX As String
    Dim strMotCancX As String
    Dim strNotX As String
    Dim strNumVen As String
    Dim strReoX As String
    Dim strPluS As String
    Dim strStaEnvX As String
    Dim strTabIva As String
    Dim strVodImp As String
    Dim strExtX As String
    Dim strUniX As String
    Dim strVecSku As String
    Dim strCatCli As String
    Dim strtabX As String
    Dim strCanX As String
    Dim strCveSkuOri As String
    Dim strImp2 As String
    Dim strImpX As String
    Dim strModX As String
    Dim strNomCX As String
    Dim strNomLX As String
    Dim strPosX As String
    Dim strVodX As String
    Dim strFil As String
    Dim strDls As String

    Dim strVecPlu As String
    Dim bolStaAcuPun() As Boolean
    ''' <summary>
    ''' FileStream is IDisposable, and holding it in a class field keeps the file handle open until
    ''' Close or Dispose is called.
    ''' </summary>
    Dim fs As FileStream

    ''' <summary>
    ''' A BinaryReader built with the single-argument constructor closes its underlying stream when
    ''' it is closed.
    ''' </summary>
    Dim br As BinaryReader
    ''' <summary>
    ''' If this image is loaded with Image.FromStream, its stream must stay open for as long as the
    ''' image is used. The image holds GDI+ resources that Dispose releases.
    ''' </summary>
    Dim imgCodBar As System.Drawing.Image

    Dim datFecSel As Date
    Dim datFecImp As Date

    Dim strFoln As String
    Dim strFecn As String
    Dim strCven As String
    Dim strSuma As String
    Dim strLinea1 As String
    Dim strLinea2 As String
    Dim strNomTp As String
    Dim strPreTp As String
    Dim strNomComPos As String
    Dim strPlusS As String
    Dim strImpY As String
    Dim strCiuCli As String
    Dim strColCli As String
    Dim strCpCli As String
    Dim strDomCli As String
    Dim strLin1Cli As String
    Dim strLin2Cli As String
    Dim strLin3Cli As String
    Dim strLin4Cli As String
    Dim strNomCli As String
    Dim strDesCli As String

    ''' <summary>
    ''' This field is Nothing until a ZipForge instance is created and assigned.
    ''' </summary>
    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    Dim intSel As Integer, intLen As Integer, intCnx As Integer
    Dim bolTodo As Boolean, bolError As Boolean
    Dim strPath As String, strSvr As String, strIPLoc As String, strSvrLoc As String, strSvrRed As String
    Dim strNota As String

    Dim strPathVentaStd As String
    Dim strPathVentaRes As String
    Dim strFechaBk As String
    Dim strBKaaaammdd As String

    Dim strZip As String
    Dim strPathTrfPdv As String
    Dim strFuente As String
    Dim strDestino As String

    Dim StrAno As String
    Dim strNom As String, strPlu As String
    ''' <summary>
    ''' ReDim without Preserve discards the buttons already held in this array, while ReDim Preserve
    ''' keeps them. A Button stored here appears on screen only after it is added to a Controls
    ''' collection.
    ''' </summary>
    Dim intB7() As Button
    Dim intTamLet As Integer, intNorNeg As Integer, intTam As Integer, intNegBla As Integer, intBtn As Integer
    Dim intExhTxt As Integer, intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty, whose IsEmpty is True and whose
    ''' alpha is 0, which makes it draw as transparent.
    ''' </summary>
    Dim strColor As System.Drawing.Color

    Dim strConecBd As String
    Dim strDesconecBD As String
    Dim strCnnBD As String
    Dim strCnnBDm As String

End Class
