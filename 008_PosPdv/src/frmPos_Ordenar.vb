' Declares the instance state of a Windows Forms form: references to its buttons, labels, group
' boxes, timer and combo box, a bank of SqlConnection fields, groups of ADO.NET objects that share
' a name suffix, and several hundred scalar, array and object working fields. No methods are
' declared, so the only code that runs is the field initializers marked New, which create a
' claseImporteAtexto and three Stopwatch objects when an instance is built. Every field lives as
' long as the form instance. A value written by one event handler therefore stays visible to every
' later handler until something overwrites it. Until assigned, numeric fields read 0, Boolean
' fields read False, and reference and array fields are Nothing.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.IO
Imports ZipForge
Imports System.Net.Sockets
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Windows.Forms.DataGrid
Imports System.Windows.Forms.DataGridColumnStyle
Imports System.Windows.Forms.DataGridTextBoxColumn
Imports System.Runtime.CompilerServices
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading.Thread
Imports ZXing
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports DPFP.Verification

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing unless a container is created and assigned, so any code that disposes it or
    ''' adds components to it has to test for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so methods of this class can attach to its events with a Handles
    ''' clause. Assigning a different GroupBox to the field moves those handlers from the old
    ''' instance to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The numbered buttons are declared in no numeric order, and the numbering has gaps (no btn10,
    ''' btn19, btn20, btn22, btn23 or btn32). Neither declaration order nor the number in a name
    ''' fixes a position on screen, and each button is a separate WithEvents field, not an element
    ''' of an array.
    ''' </summary>
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn15 As System.Windows.Forms.Button
    Friend WithEvents btn21 As System.Windows.Forms.Button
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn41 As System.Windows.Forms.Button
    Friend WithEvents btn31 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents lblHora As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, and only while Enabled is True. A
    ''' Tick handler may therefore update labels such as lblHora directly without Invoke, but a slow
    ''' handler blocks the form and delays later ticks.
    ''' </summary>
    Friend WithEvents tmrHora As System.Windows.Forms.Timer
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTabIni As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnBorCan As System.Windows.Forms.Button
    Friend WithEvents btnTotal As System.Windows.Forms.Button
    Friend WithEvents btnDer As System.Windows.Forms.Button
    Friend WithEvents btnIzq As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents btnEfectivo As System.Windows.Forms.Button
    Friend WithEvents btnOcuTab As System.Windows.Forms.Button
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btn06 As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    ''' <summary>
    ''' Boton0 through Boton9 are a second run of ten buttons, declared apart from the btnNN series
    ''' and also out of order, since Boton9 comes after Boton1.
    ''' </summary>
    Friend WithEvents Boton0 As System.Windows.Forms.Button
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents Boton8 As System.Windows.Forms.Button
    Friend WithEvents Boton7 As System.Windows.Forms.Button
    Friend WithEvents Boton6 As System.Windows.Forms.Button
    Friend WithEvents Boton5 As System.Windows.Forms.Button
    Friend WithEvents Boton4 As System.Windows.Forms.Button
    Friend WithEvents Boton3 As System.Windows.Forms.Button
    Friend WithEvents Boton2 As System.Windows.Forms.Button
    Friend WithEvents Boton1 As System.Windows.Forms.Button
    Friend WithEvents Boton9 As System.Windows.Forms.Button
    Friend WithEvents btn40 As System.Windows.Forms.Button
    Friend WithEvents btn39 As System.Windows.Forms.Button
    Friend WithEvents btn38 As System.Windows.Forms.Button
    Friend WithEvents btn37 As System.Windows.Forms.Button
    Friend WithEvents btn36 As System.Windows.Forms.Button
    Friend WithEvents btn35 As System.Windows.Forms.Button
    Friend WithEvents btn34 As System.Windows.Forms.Button
    Friend WithEvents btn33 As System.Windows.Forms.Button
    Friend WithEvents btn30 As System.Windows.Forms.Button
    Friend WithEvents btn29 As System.Windows.Forms.Button
    Friend WithEvents btn28 As System.Windows.Forms.Button
    Friend WithEvents btn27 As System.Windows.Forms.Button
    Friend WithEvents btn26 As System.Windows.Forms.Button
    Friend WithEvents btn25 As System.Windows.Forms.Button
    Friend WithEvents btn24 As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 while nothing is selected, and SelectedItem is then
    ''' Nothing, so code reading the selection must allow for that case.
    ''' </summary>
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnExhTab As System.Windows.Forms.Button

    'INICIO CONEXÓN A BASE DE DATOS
    Dim cnnBDPdv, cnnBDMsg, cnnBDCxc, cnnBDTbt, cnnBDCon, cnnBDSku, cnnBDIva2, cnnBDInv, cnnBDFol, cnnBDPlu, cnnBDTab, cnnBDCdx, cnnBDCdx2, cnnBDCdx3, cnnBDCdxT, cnnBDNot, cnnBDDsc, cnnBDCli, cnnBDFir, cnnBDCta As SqlConnection
    ''' <summary>
    ''' Twenty more connection fields follow the same rules. cnnBDWeb, declared on its own further
    ''' down, brings the total to forty-one.
    ''' </summary>
    Dim cnnBDTkn, cnnBDUno, cnnBDTip, cnnBDSum, cnnBDCdxN, cnnBDPro, cnnBDEmp6, cnnBDCer, cnnBDPun, cnnBDTpo, cnnBDCtaV, cnnBDBas, cnnBDCdxO, cnnBDOpe, cnnBDEmp, cnnBDCdxC, cnnBDPag, cnnBDMpa, cnnBDEnv, cnnBDCdx4 As SqlConnection
    'FIN CONEXIÓN A BASE DE DATOS

    'INICIO DECLARAR OBJETOS
    Dim dapCxc As SqlDataAdapter
    ''' <summary>
    ''' While a SqlDataReader is open, its connection cannot run another command without multiple
    ''' active result sets. The reader has to be closed before any command sharing that connection
    ''' is executed.
    ''' </summary>
    Dim darCxc As SqlDataReader
    Dim cmdCxc As SqlCommand
    Dim strCxc As String

    Dim dapCer As SqlDataAdapter
    ''' <summary>
    ''' A DataSet filled by an adapter can hold several tables, while a DataView shows rows of only
    ''' the one DataTable it wraps. The view reflects later edits to that table live, with its
    ''' RowFilter and Sort applied.
    ''' </summary>
    Dim dasCer As DataSet
    Dim darCer As SqlDataReader
    Dim cmdCer As SqlCommand
    Dim strCer As String
    Dim davCer As DataView
    Dim datCer As DataTable

    Dim dapPag As SqlDataAdapter
    Dim dasPag As DataSet
    Dim darPag As SqlDataReader
    Dim cmdPag As SqlCommand
    Dim strPag As String
    Dim davPag As DataView
    Dim datPag As DataTable

    Dim cmdFol As SqlCommand
    Dim dapFol As SqlDataAdapter
    Dim darFol As SqlDataReader
    Dim strFol As String

    Dim cmdInv As SqlCommand
    Dim strInv As String

    Dim cmdSum As SqlCommand
    Dim strSum As String
    Dim davSum As DataView
    Dim datSum As DataTable
    Dim dapSum As SqlDataAdapter
    Dim dasSum As DataSet
    Dim darSum As SqlDataReader

    Dim dapEmp As SqlDataAdapter
    Dim cmdEmp As SqlCommand
    Dim darEmp As SqlDataReader
    Dim dasEmp As DataSet
    Dim davEmp As DataView
    Dim datEmp As DataTable
    Dim strEmpX As String

    Dim dapCtaV As SqlDataAdapter
    Dim cmdCtaV As SqlCommand
    Dim darCtaV As SqlDataReader
    Dim dasCtaV As DataSet
    Dim davCtaV As DataView
    Dim datCtaV As DataTable
    Dim strCtaV As String

    Dim dapCdxC As SqlDataAdapter
    Dim cmdCdxC As SqlCommand
    Dim darCdxC As SqlDataReader
    Dim dasCdxC As DataSet
    Dim davCdxC As DataView
    Dim datCdxC As DataTable
    Dim strCdxC As String

    Dim dapImp As SqlDataAdapter
    Dim cmdImp As SqlCommand
    Dim darImp As SqlDataReader
    Dim dasImp As DataSet
    Dim davImp As DataView
    Dim datImp As DataTable
    Dim strImp As String

    Dim dapPep As SqlDataAdapter
    Dim cmdPep As SqlCommand
    Dim darPep As SqlDataReader
    Dim dasPep As DataSet
    Dim davPep As DataView
    Dim datPep As DataTable
    Dim strPep As String

    Dim dapEpt As SqlDataAdapter
    Dim cmdEpt As SqlCommand
    Dim darEpt As SqlDataReader
    Dim dasEpt As DataSet
    Dim davEpt As DataView
    Dim datEpt As DataTable
    Dim strEpt As String

    Dim dapIva As SqlDataAdapter
    Dim cmdIva As SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As DataSet
    Dim davIva As DataView
    Dim datIva As DataTable
    Dim strIva As String

    Dim dapIeps As SqlDataAdapter
    Dim cmdIeps As SqlCommand
    Dim darIeps As SqlDataReader
    Dim dasIeps As DataSet
    Dim davIeps As DataView
    Dim datIeps As DataTable
    Dim strIeps As String

    Dim dapIva2 As SqlDataAdapter
    Dim cmdIva2 As SqlCommand
    Dim darIva2 As SqlDataReader
    Dim dasIva2 As DataSet
    Dim davIva2 As DataView
    Dim datIva2 As DataTable
    Dim strIva2 As String

    Dim dapIvas As SqlDataAdapter
    Dim cmdIvas As SqlCommand
    Dim darIvas As SqlDataReader
    Dim dasIvas As DataSet
    Dim davIvas As DataView
    Dim datIvas As DataTable
    Dim strIvas As String

    Dim dapPun As SqlDataAdapter
    Dim cmdPun As SqlCommand
    Dim darPun As SqlDataReader
    Dim dasPun As DataSet
    Dim davPun As DataView
    Dim datPun As DataTable
    Dim strPun As String

    Dim dapSku As SqlDataAdapter
    Dim cmdSku As SqlCommand
    Dim darSku As SqlDataReader
    Dim dasSku As DataSet
    Dim davSku As DataView
    Dim datSku As DataTable
    Dim strSku As String

    Dim dapCli As SqlDataAdapter
    Dim cmdCli As SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As DataSet
    Dim davCli As DataView
    Dim datCli As DataTable
    Dim strCli As String

    ''' <summary>
    ''' The Emp6 and Con blocks have no SqlDataReader, the Tpo block has neither a reader nor a
    ''' DataTable, and the Ins block has no view or table. Code written against one suffix cannot
    ''' assume the same member exists under another.
    ''' </summary>
    Dim dapEmp6 As SqlDataAdapter
    Dim dasEmp6 As DataSet
    Dim cmdEmp6 As SqlCommand
    Dim strEmp6 As String
    Dim davEmp6 As DataView
    Dim datEmp6 As DataTable

    Dim dapCon As SqlDataAdapter
    Dim dasCon As DataSet
    Dim cmdCon As SqlCommand
    Dim strCon As String
    Dim davCon As DataView
    Dim datCon As DataTable

    Dim dapFir As SqlDataAdapter
    Dim cmdFir As SqlCommand
    Dim darFir As SqlDataReader
    Dim dasFir As DataSet
    Dim davFir As DataView
    Dim datFir As DataTable
    Dim strFir As String

    Dim dapUno As SqlDataAdapter
    Dim cmdUno As SqlCommand
    Dim darUno As SqlDataReader
    Dim dasUno As DataSet
    Dim davUno As DataView
    Dim datUno As DataTable
    Dim strUno As String

    Dim dapCodBar As SqlDataAdapter
    Dim cmdCodBar As SqlCommand
    Dim darCodBar As SqlDataReader
    Dim dasCodBar As DataSet
    Dim davCodBar As DataView
    Dim datCodBar As DataTable
    Dim strCodBar As String

    Dim dapPlu As SqlDataAdapter
    Dim cmdPlu As SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As DataSet
    Dim davPlu As DataView
    Dim datPlu As DataTable
    Dim strPlu As String

    ''' <summary>
    ''' davCat has no adapter, command or table sharing its suffix. It can show rows only once it is
    ''' constructed over a DataTable held under some other name.
    ''' </summary>
    Dim davCat As DataView

    Dim dapRef As SqlDataAdapter
    Dim cmdRef As SqlCommand
    Dim darRef As SqlDataReader
    Dim dasRef As DataSet
    Dim davRef As DataView
    Dim datRef As DataTable
    Dim strRef As String

    Dim dapTab As SqlDataAdapter
    Dim cmdTab As SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As DataSet
    Dim davTab As DataView
    Dim datTab As DataTable
    Dim strTab As String

    Dim dapTbt As SqlDataAdapter
    Dim cmdTbt As SqlCommand
    Dim darTbt As SqlDataReader
    Dim dasTbt As DataSet
    Dim davTbt As DataView
    Dim datTbt As DataTable
    Dim strTbt As String

    Dim dapCdx As SqlDataAdapter
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As DataSet
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String

    Dim dapCdxT As SqlDataAdapter
    Dim cmdCdxT As SqlCommand
    Dim darCdxT As SqlDataReader
    Dim dasCdxT As DataSet
    Dim davCdxT As DataView
    Dim datCdxT As DataTable
    Dim strCdxT As String

    Dim dapCdxO As SqlDataAdapter
    Dim cmdCdxO As SqlCommand
    Dim darCdxO As SqlDataReader
    Dim dasCdxO As DataSet
    Dim davCdxO As DataView
    Dim datCdxO As DataTable
    Dim strCdxO As String

    Dim dapCdxT2 As SqlDataAdapter
    Dim cmdCdxT2 As SqlCommand
    Dim darCdxT2 As SqlDataReader
    Dim dasCdxT2 As DataSet
    Dim davCdxT2 As DataView
    Dim datCdxT2 As DataTable
    Dim strCdxT2 As String

    Dim dapCdx2 As SqlDataAdapter
    Dim cmdCdx2 As SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As DataSet
    Dim davCdx2 As DataView
    Dim datCdx2 As DataTable
    Dim strCdx2 As String

    Dim dapCdx3 As SqlDataAdapter
    Dim cmdCdx3 As SqlCommand
    Dim darCdx3 As SqlDataReader
    Dim dasCdx3 As DataSet
    Dim davCdx3 As DataView
    Dim datCdx3 As DataTable
    Dim strCdx3 As String

    Dim dapCdx4 As SqlDataAdapter
    Dim cmdCdx4 As SqlCommand
    Dim darCdx4 As SqlDataReader
    Dim dasCdx4 As DataSet
    Dim davCdx4 As DataView
    Dim datCdx4 As DataTable
    Dim strCdx4 As String

    Dim dapCdxN As SqlDataAdapter
    Dim cmdCdxN As SqlCommand
    Dim darCdxN As SqlDataReader
    Dim dasCdxN As DataSet
    Dim davCdxN As DataView
    Dim datCdxN As DataTable
    Dim strCdxN As String

    Dim dapNot As SqlDataAdapter
    Dim cmdNot As SqlCommand
    Dim darNot As SqlDataReader
    Dim dasNot As DataSet
    Dim davNot As DataView
    Dim datNot As DataTable
    Dim strNot As String

    Dim dapTip As SqlDataAdapter
    Dim cmdTip As SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As DataSet
    Dim davTip As DataView
    Dim datTip As DataTable
    Dim strTip As String

    Dim dapMsg As SqlDataAdapter
    Dim cmdMsg As SqlCommand
    Dim darMsg As SqlDataReader
    Dim dasMsg As DataSet
    Dim davMsg As DataView
    Dim datMsg As DataTable
    Dim strMsg As String

    Dim dapDsc As SqlDataAdapter
    Dim cmdDsc As SqlCommand
    Dim darDsc As SqlDataReader
    Dim dasDsc As DataSet
    Dim davDsc As DataView
    Dim datDsc As DataTable
    Dim strDsc As String

    Dim dapIns As SqlDataAdapter
    Dim cmdIns As SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As DataSet
    Dim strIns As String

    Dim dapPro As SqlDataAdapter
    Dim cmdPro As SqlCommand
    Dim darPro As SqlDataReader
    Dim dasPro As DataSet
    Dim davPro As DataView
    Dim datPro As DataTable
    Dim strPro As String

    Dim dapCta As SqlDataAdapter
    Dim cmdCta As SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As DataSet
    Dim davCta As DataView
    Dim datCta As DataTable
    Dim strCta As String

    Dim dapMpa As SqlDataAdapter
    Dim cmdMpa As SqlCommand
    Dim darMpa As SqlDataReader
    Dim dasMpa As DataSet
    Dim davMpa As DataView
    Dim datMpa As DataTable
    Dim strMpa As String

    Dim dapTkn As SqlDataAdapter
    Dim cmdTkn As SqlCommand
    Dim darTkn As SqlDataReader
    Dim dasTkn As DataSet
    Dim davTkn As DataView
    Dim datTkn As DataTable
    Dim strTkn As String

    Dim dapTpo As SqlDataAdapter
    Dim cmdTpo As SqlCommand
    Dim dasTpo As DataSet
    Dim davTpo As DataView
    Dim strTpo As String

    Dim dapBas As SqlDataAdapter
    Dim dasBas As DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As SqlCommand
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable

    ''' <summary>
    ''' The Datos block uses a full word instead of a short suffix and declares its string first.
    ''' Otherwise it follows the same adapter, command, reader, set, view and table pattern.
    ''' </summary>
    Dim strDatos As String
    Dim dasDatos As DataSet
    Dim cmdDatos As SqlCommand
    Dim dapDatos As SqlDataAdapter
    Dim darDatos As SqlDataReader
    Dim davDatos As DataView
    Dim datDatos As DataTable

    Dim dapEnv As SqlDataAdapter
    Dim cmdEnv As SqlCommand
    Dim darEnv As SqlDataReader
    Dim dasEnv As DataSet
    Dim davEnv As DataView
    Dim datEnv As DataTable
    Dim strEnv As String
    'FIN DECLARAR OBJETOS

    'INICIO DECLARAR VARIABLES
    Dim davCdxOri As DataView
    ''' <summary>
    ''' Created by its New initializer right after the base Form constructor and before the rest of
    ''' the constructor body runs. It remains the same instance for the whole life of the form.
    ''' </summary>
    Dim claImpTxt As New claseImporteAtexto
    Dim intCdxOri, intCdxMod As Integer
    Dim strCve, strPan As String
    Dim intSeg, intI, int2 As Integer
    Dim intBtn, intTam, intD, intDw, intPSup, intDia, intNota As Integer
    Dim intTabPre, intImp, intA As Integer
    Dim intII, intDiaEp As Integer
    Dim intF As Integer
    ''' <summary>
    ''' A DataRow belongs to the table that created it. Passing such a row to Rows.Add on a
    ''' different DataTable throws ArgumentException, so moving it needs ImportRow or a copy of its
    ''' values.
    ''' </summary>
    Dim dr1, dr3 As DataRow
    ''' <summary>
    ''' An array declared with empty parentheses and no size is Nothing until ReDim or an assignment
    ''' gives it elements, so indexing it or reading Length before then throws
    ''' NullReferenceException. The same holds for intB3, pluB, intB2, btnNota and the other unsized
    ''' arrays here.
    ''' </summary>
    Dim intB() As System.Windows.Forms.Button
    Dim intB3() As System.Windows.Forms.Button
    Dim pluB() As System.Windows.Forms.Label
    Dim strPanX, strTabX, strBtnX, strPluX, strImgX, strTxtX As String
    Dim strCveTab, strCveNot, strCveBtn As String
    Dim strHor, strFechaG As String
    Dim strGteCX, strHorCX As String
    Dim strPago, strUni, strHorX, strMeaX, strDls, strModX, strImpX, strStaX As String
    Dim intNegBlaX, intNorNegX, intTamLetX, intPtrX As Integer
    ''' <summary>
    ''' These Integers are 32-bit and hold at most 2,147,483,647. Arithmetic past that throws
    ''' OverflowException unless integer overflow checks are turned off for the project.
    ''' </summary>
    Dim intCR, intFolio, intTem, intReo, intS, intK, intJ, intPtr, intInv, intSc As Integer
    Dim bolNvoCdx As Boolean
    Dim bolExiste, bolPago, bolTotal, bolNvoReg, bolExisteCert, bolCta As Boolean
    Dim strNomLX, strPosX, strLocX, strMeoX, strNomCX, strNotX, strCan, strVodX, strStaEnvX As String
    Dim strEmp, strTabAltX As String
    ''' <summary>
    ''' Decimal keeps base-10 fractions exact: adding 0.10 ten times gives exactly 1.00, where
    ''' Double gives 0.9999999999999999. Past about 7.9E28 it throws OverflowException instead of
    ''' silently losing magnitude.
    ''' </summary>
    Dim decCanX As Decimal
    Dim decExtX As Decimal
    Dim decTot As Decimal
    Dim decSubX As Decimal
    Dim decIvaX As Decimal
    Dim decTotPag As Decimal
    Dim decPag As Decimal
    Dim decTotCta As Decimal
    Dim decTotDeb As Decimal
    Dim decTotCam As Decimal
    Dim decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9, decTotTot, decDlsX, decCan, decPorDsc As Decimal
    Dim decTotDsc, decDsc, decProp, decTotPro, decPro929, decBono, decPorTab As Decimal
    Dim strCanX, strUniX, strExtX, strImpAntX, strEnvCta, strEnvImp, strBoton, strMotCancX, strVodXA, strStaMod As String
    Dim strPluXA, strReoX, strTot, strPor, strDes, strNomL, strDw, strTabEp, strNumVen, strNomVen As String
    ''' <summary>
    ''' An Object field can hold any type. Using it as a number or string needs a conversion such as
    ''' CInt or CStr, and under Option Strict On it cannot be used directly in arithmetic.
    ''' </summary>
    Dim Respuesta As Object
    Dim strPathBtnCua, strPathBtnRed, strPathBtnPla As String
    ''' <summary>
    ''' grdDsc is the older DataGrid control, not a DataGridView. The Imports of DataGrid,
    ''' DataGridColumnStyle and DataGridTextBoxColumn at the top let their nested types and shared
    ''' members be used without qualification.
    ''' </summary>
    Dim grdDsc As DataGrid
    Dim decTotCla() As Decimal
    Dim decTotSup() As Decimal
    ''' <summary>
    ''' intCan is a String despite its prefix, because the single As String clause applies to all
    ''' three names on this line.
    ''' </summary>
    Dim strPluS, intCan, strCodBarX As String
    Dim decExtS As Decimal
    Dim decTotClasif, decPor As Decimal
    Dim decProSug, decPorPro, decImp As Decimal
    ''' <summary>
    ''' A FileStream owns an operating-system file handle. When br wraps fs through the default
    ''' BinaryReader constructor, disposing br also closes fs, so closing through the reader is
    ''' enough.
    ''' </summary>
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader
    ''' <summary>
    ''' An Image made with Image.FromStream needs its source stream to stay open while the image is
    ''' in use. Closing fs or br first can make later drawing of the image fail.
    ''' </summary>
    Dim imgCodBar As System.Drawing.Image
    Dim strFoln, strFecn, strCven, strSuma, strLinea1, strLinea2, strNomTp, strPreTp As String
    Dim intSum, intDig, intSup, intN, intC, intMin, intTabEp, intMax, intM, intV As Integer
    Dim bolExisteSku, bol8895, bol943, bol929, bol94, bolStaCert, bolExistePun As Boolean
    Dim bolCancPlu, bolImpCB As Boolean
    Dim bolRemove, bolEmail As Boolean
    Dim strVecSku, strTabIva, strCveAlt As String
    Dim strCveSku, strImp2 As String
    Dim decCanEp1, decCanEp2, decCanEp3 As Decimal
    Dim decPreEp1, decPreEp2, decPreEp3 As Decimal
    Dim decPun, decImpP, decPre, decPre912 As Decimal
    Dim strNomCli, strDomCli, strColCli, strCiuCli, strCpCli, strVodImp, strCveEp, strHorEp, strNomTip As String
    Dim strLin1Cli, strLin2Cli, strLin3Cli, strLin4Cli, strDesCli, strDesFir, strVecImp, strDiaEp As String
    ''' <summary>
    ''' A Date field starts at Date.MinValue, not at the current date, so any comparison made before
    ''' assignment sees the earliest possible value. datFecCon follows the same rule.
    ''' </summary>
    Dim datFec As Date
    Dim decSub, decIva, decCre, decCam, decPro, decProAnt, decPagCer, decCar, decAbo, decTotCor, decImpDisp As Decimal
    Dim dec91, dec92, dec93, dec94, dec95, dec96, dec97, dec98, dec99, decPunUtil, decPunDisp, decPunPorAcu As Decimal
    Dim decPunAcum, decPuntos, decCanPun, decPunCal, decCtaPun As Decimal
    Dim strSvrPos As String
    Dim returndata As String
    Dim intPuerto As Integer
    ''' <summary>
    ''' Declared without New, so FuncCls is Nothing until an instance is assigned, and any call on
    ''' it before then throws NullReferenceException. Bascula and claResize below behave the same
    ''' way.
    ''' </summary>
    Dim FuncCls As EncDecMD5
    Dim bolCnx, bolExisteCta As Boolean
    Dim bolImpCmd, bolTodCat As Boolean
    Dim bolPlu888, bolCmbMac, bolCmbMacAut, bolCmb, bolPluOrd, bolPlusSinEnviar, bolNoImpCodBar, bolCmbCub As Boolean
    Dim bolCmbCubPro, bolBascula, bolRes, bolTabPre As Boolean
    Dim bolMacPluMod, bolInter, bolSsl, bolStaProp, bolMacPaq As Boolean
    Dim bolDiaSem, bolExhCta, bolAut As Boolean
    Dim strStaAct, strStaAbi, strAut As String
    Dim strLoc, strPtr, strPtrOri, strPeso, strNomLX887, strNomLX888 As String
    Dim strNumCert, strTabCmb1, strTabCmb2, strTabCmb3, strTabCmb4, strStaEnv, strVecPlu As String
    Dim strStaCort, strTarjPun, strDesCc As String
    Dim intDiaX, intCmb, intSend, intSta97, intStaEs, intCom, intCertPago, intPunPago As Integer
    Dim intKont, intQ, intMac, intCat, intE, intPs1, intPs2, intPs3, intPs4, intPs5 As Integer
    Dim intPriVez, intTipImp, intCC, intEp, intT, intExhTxt As Integer
    Dim strVecExh, strVecTip, strCatCli, strNumTc As String
    Dim strNomCmdEle, strNomLXant, strCveSkuOri, strImpY, strCmbDes As String
    Dim decCamC As Decimal
    Dim strCdxStaAbi As String
    Dim intBtnX, intTkn, intCanTkn, intP, intFolTkt, intCon, intNum, intTipEs As Integer
    Dim intSsl, intCanCc As Integer
    Dim strTrn, strPtrCdx, strNomMod, strTab1, strTab2, strTabCmb, strImpT, strImpT2, strPluT, strModT As String
    Dim bolExisteTkn, bolNotSep, bolMod, bolStaEnv, bolCamTab As Boolean
    Dim bolExistePlu, bolDlls, bolExi, bolStaCmb, bolVodCmb As Boolean
    Dim decImpTkn, decSubTot, decTotIva, decTem, decImpCon As Decimal
    Dim strFecBor As String
    Dim decProp929, decPropTar, decPagDls, decPagDls2 As Decimal
    Dim strHorG As String

    ''' <summary>
    ''' Despite its prefix, strColor is a System.Drawing.Color structure, not a string. Its default
    ''' is Color.Empty, whose IsEmpty is True and which does not equal Color.Black.
    ''' </summary>
    Dim strColor As System.Drawing.Color
    Dim strPluSup As String
    Dim strVecP() As String
    Dim decSubCalc, decIvaCalc, decDscCalc As Decimal
    Dim decTotSubCalc, decTotIvaCalc, decTotDscCalc As Decimal
    Dim decTotSinEnv As Decimal
    Dim strPosPep As String
    Dim strDiaPep As String
    Dim strHr1Pep As String
    Dim strHr2Pep As String
    Dim strTkt, strVecEmpAnt As String
    Dim strStaRep, strNumRep As String
    Dim strImpTip, strSonNvo, strSonRec As String
    Dim strFil As String

    Dim strImg As String
    Dim strDiaEta, strHr1Eta, strHr2Eta As String
    Dim datFecCon As Date
    Dim Bascula As dllBascula.PesoBascula
    ''' <summary>
    ''' Without New this List(Of String) is Nothing, so Add or Count fails until a list is assigned.
    ''' Clear empties the same instance, while assigning a New list replaces the instance and drops
    ''' the old contents.
    ''' </summary>
    Dim lstImp As List(Of String)
    Dim strEntEfe, strSalEfe As String
    Dim strCertific, strAnticip As String
    Dim claResize As claseResizeForm
    Dim intB2() As System.Windows.Forms.Button
    Dim intBtnT, intPan, intLet, intZ As Integer
    Dim strTxt, strAdj, strFolio, strFolio2 As String
    Dim decSub62, decIva62 As Decimal
    Dim strTipCA, strNat As String
    ''' <summary>
    ''' After a ReDim, every element of this Boolean array reads False until set.
    ''' </summary>
    Dim bolStaAcuPun() As Boolean
    Dim intCanXX, intJJ As Integer
    Dim strPF, strNomCta As String
    Dim strDesTel, strTel As String
    Dim strMsgDlls, strTipCam As String
    Dim strPathReps, strRepPos, strRep As String 'para correos
    Dim strDirZalvirio, strDirPdv As String
    Dim datTabla As DataTable
    ''' <summary>
    ''' ReportDocument implements IDisposable. Assigning a new report to this field without calling
    ''' Close or Dispose on the old one leaves the old report's resources held until finalization.
    ''' </summary>
    Dim cyrReporte2 As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Placing a Button in this array does not add it to the form's Controls, and dropping it from
    ''' the array does not remove it from the form.
    ''' </summary>
    Dim btnNota() As Button
    Dim strNotAnt, strNotaX, strCveIns As String
    Dim strFilEnt, strFilSal As String
    Dim decIni As Decimal
    Dim decEnt As Decimal
    Dim decSal As Decimal
    Dim decVta As Decimal
    Dim decExi As Decimal
    Dim decDifMac As Decimal
    Dim strImpOri, strVecCmdOri, strVecCmd, strCvePlu, strCvePos As String
    Dim strPosPlu As String
    Dim bolCmdCons As Boolean
    ''' <summary>
    ''' btn88910 is a Boolean, not a Button, despite its prefix; it has no WithEvents and raises no
    ''' events.
    ''' </summary>
    Dim btn88910 As Boolean
    Dim intCrc, intKrc, intIm, intRes, intAlert, intMaxCub, intPluCub, intCanCmbCub, intIn As Integer
    Dim intCmbCub, intX As Integer
    Dim strEmail1, strVecRep As String
    Dim strPath1, strPath2, strMensaje, strNumEmp, strVecEmp As String
    Dim strRepAnt As String
    Dim strPtrA As String
    Dim strPlu929, strPluPro, strPluPro2, strPluPro3 As String
    Dim strPromo, strHorNow, strPluPro4, strPluPro5 As String
    Dim intRep, intMaxRep, intAl, intCanX, intCanTot, intKe, intKv As Integer
    Dim bolCmbCubFin, bolPluAgotado, bolExcCubPro, bolPlu929, bolErrCdx As Boolean
    Dim decPagPP, decProPP, decImpAnt, decMaxPagDls As Decimal
    Dim strSegPP, strImporte, strUltTab, strSub, strTelCli As String
    Dim strMsgLog, strMsgString, strTarjPunOri, strArchBita, strPluY As String
    Dim bolAutPinPad, bolPro50, bolCrea929, bolCob, bolCan929 As Boolean
    Dim decPreX, decPorcPro, decPorcProOri, decImpA, decSubg, decPorIva As Decimal
    Dim intPreX, intPre, intPreIni, intMaxCubX, intMod, intUlt, intCE, intR, intRegCmd, intMaxDig As Integer
    Dim intStw1, intStw2, intStw3, intTot As Integer
    ''' <summary>
    ''' Each of these Stopwatches is created stopped, with zero elapsed time. Elapsed accumulates
    ''' across Start and Stop pairs unless Reset or Restart is called: Start, 200 ms, Stop, Start,
    ''' 300 ms gives ElapsedMilliseconds 500.
    ''' </summary>
    Dim stw1 As New Stopwatch, stw2 As New Stopwatch, stw3 As New Stopwatch
    Dim cnnBDWeb As SqlConnection
    Dim decBru, decSub2, decDsc2, decUni, decUniNet, decUniSiv As Decimal
    Dim decDscUni, decPorcIva As Decimal
    Dim strCveSatDes, strUniSatDes As String
    Dim strStaSku, strSkuX, strNol As String
    Dim strFolCta, strFecOG, strRcd As String
    Dim strCarX, strCveSat, strUniSat As String
    Dim strMetPag, strCtax, strIvaInc, strfecG, strMp, sPtr As String
    Dim decNet, decUni2, decTc, decEfeNet, decRes, decPagPun As Decimal
    Dim intEfe As Integer
    Dim bolExisteFol, bolSku, bolCmbMacCan, bolErrMod As Boolean
    Dim intTamLet, intNorNeg, intNegBla, intTab As Integer
    ''' <summary>
    ''' Unlike stw1, stw2 and stw3, stw has no New, so it is Nothing until assigned, for example
    ''' from Stopwatch.StartNew.
    ''' </summary>
    Dim stw As Stopwatch
    Dim intStw As Integer
    Dim strLinea, strForma, strNoExh, strCveTabOri, strCveTabAnt, strNumGte, strVecGte, strPsw, strCvePla As String
    Dim strVecTab, strNumEnv As String
    Dim strCanA As String
    Dim decAud1, decAud2, decSumAud As Decimal
    Dim decUniN, decExtN, decCer, decCarA, decAboA, decDscPlu As Decimal
    Dim decIepsCalc, decDscCalcCta, decPorIeps, decPorcIeps As Decimal
    Dim intPluSp, intPluMax, intKVec, intKPlu, intCri, int95, intPlat As Integer
    Dim intNumEnv, intKs As Integer
    ''' <summary>
    ''' intKVecK and intNumAlerta have no size until ReDim. ReDim Preserve keeps existing values
    ''' when resizing, while a plain ReDim resets every element to 0.
    ''' </summary>
    Dim intKVecK() As Integer
    Dim intBol, intPos, intEnv, intCta, intDiaEt As Integer
    Dim bol88, bolCC, bolErrWeb As Boolean
    Dim intNumAlerta() As Integer
    Dim strNomLR, strNomCR, strNomLX2, strNomCX2, strFechaG2, strSuc, strTabIepsX, strTabIeps As String
    Dim decTotImpuesto As Decimal
    Dim ResultadoTiempoAire As Boolean
    Dim bolExisteCxc As Boolean
    Dim BolBtnCash As Boolean
    Dim MensajeTiempoAire As String
    Dim strTelTieAir, strVecX, strConexion As String
    Dim strTipPep, strPluEta, strHr1, strHr2, strDiaEt, strHorEt As String
    Dim bolCarTc As Boolean
    Dim strFII, strCtls, strFirma As String
    Dim strPlu94190, strNomL94190, strNomC94190 As String
    Dim strStaAbiX, strAbr, strStaEsEfe As String
End Class
