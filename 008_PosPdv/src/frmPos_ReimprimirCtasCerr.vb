' Declares, for one part of a partial Windows Forms class, the references to the form's grid
' columns, button, combo box, label and picture box, plus a large set of private fields. No method
' appears in this part. Every field is instance state shared by all members of the class across
' its partial declarations, so a value stored by one method stays visible to the others until it
' is overwritten. Each SqlDataReader field is declared next to a String field with the same
' suffix. The DesignerGenerated attribute marks the class as one the Windows Forms designer
' maintains, so hand edits to these declarations may be lost when the designer regenerates them.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.IO.Ports
Imports System.IO.File
Imports System.Security.Cryptography
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.io.FileStream
Imports dll_m3rcurio.soporteServidorSQL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer-created components that must be disposed together with the form; it
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any partial part of the class attach handlers to these columns with Handles
    ''' clauses. Friend exposes them to the whole assembly, not only to this form.
    ''' </summary>
    Friend WithEvents NomL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaEmp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Env As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipVta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaAbi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolTxt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Porp As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The nine columns c91 through c99 share one declaration pattern, and nothing here sets their
    ''' order in the grid.
    ''' </summary>
    Friend WithEvents c91 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c92 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c93 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c94 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c95 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c96 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c97 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c98 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c99 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VtaTot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VtaNet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EfeNet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesTip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Muj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fwd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumNot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaEsEfe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaWeb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FecImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TarCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TarPun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalPun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaMan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These WithEvents controls can raise events handled elsewhere in the class, and reassigning
    ''' one of these fields moves its Handles bindings to the new instance.
    ''' </summary>
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

#Region "BaseDeDatos"
#Region "Declaraciones"
    ''' <summary>
    ''' A SqlDataReader kept in a field stays open until it is closed. Without multiple active
    ''' result sets, an open reader blocks other commands on the same connection, so each reader
    ''' should be closed before its connection is reused.
    ''' </summary>
    Private darBas7 As SqlDataReader
    Private strBas7 As String
    Private strSum As String
    Private darPdv As SqlDataReader
    Private strPdv As String
    Private darSalPun As SqlDataReader
    Private strSalPun As String
    Private darSalcer As SqlDataReader
    Private strSalcer As String
    Private darIva As SqlDataReader
    Private strIva As String
    Private darTcr As SqlDataReader
    Private strTcr As String
    Private strTpo As String
    Private strTip As String
    Private darTab As SqlDataReader
    Private strTab As String
    Private darIva2 As SqlDataReader
    Private strIva2 As String
    Private darCli As SqlDataReader
    Private strCli As String
    Private darCer As SqlDataReader
    Private strCer As String
    Private darCodBar As SqlDataReader
    Private strCodBar As String
    Private darMsg As SqlDataReader
    Private strMsg As String
    Private darTkn As SqlDataReader
    Private strTkn As String
    Private darPos As SqlDataReader
    Private strPos As String
    Private darNot As SqlDataReader
    Private strNot As String
    Private darPtr As SqlDataReader
    Private strPtr As String
    Private darCta As SqlDataReader
    Private strCta As String
    Private darCta2 As SqlDataReader
    Private strCta2 As String
    Private darCdx As SqlDataReader
    Private strCdx As String
    Private darCdx2 As SqlDataReader
    Private strCdx2 As String
    Private darCdxC As SqlDataReader
    Private strCdxC As String
    Private darPag As SqlDataReader
    Private strPag As String
    Private darPag2 As SqlDataReader
    Private strPag2 As String
    Private darProSug As SqlDataReader
    Private strProSug As String
    Private darPro As SqlDataReader
    Private strPro As String
    Private darDsc As SqlDataReader
    Private strDsc As String
    Private darCla As SqlDataReader
    Private strCla As String
    Private darEmp As SqlDataReader
    Private strEmp As String
    Private strDatos As String
    ''' <summary>
    ''' In VB.NET a single As clause at the end of a name list applies to every name in it, so all
    ''' five are String and start as Nothing.
    ''' </summary>
    Private strPdf1, strPdf2, strMarcaAgua, strRepPos, strPF As String
    Private strNumEmp As String
    Private strVecEmp As String
    Private strVecRep As String
    Private strEmail1 As String
    ''' <summary>
    ''' All nine are Decimal and start at 0. Because they are fields, a running total here carries
    ''' over between calls unless it is reset first.
    ''' </summary>
    Private decTem, decSub, decIva, decPro, decTot, decDsc, decPagos, decCambio, decPagado As Decimal
    Private intTem, intJ As Integer
    Private intPs1, intPs2, intPs3, intPs4, intPs5 As Integer
    Private intI, intS, intPSup, intK As Integer
    Private intPtr, intPtrNvo, intPtrPag, intSsl As Integer
    Private decSubTot As Decimal
    Private decProSug As Decimal
    Private decTotDeb As Decimal
    Private decTotDscCalc As Decimal
    Private decTotClasif As Decimal
    Private decPor As Decimal
    Private strDes As String
    Private strTot As String
    Private strPluX As String
    Private strPor As String
    Private strFolTxt As String
    Private strFechaG As String
    Private strPluPagAnt As String
    Private strNomC As String
    ''' <summary>
    ''' Declared As Object, so members used on it bind late and type errors appear only at run time.
    ''' </summary>
    Private Respuesta As Object
    Private decX As Decimal
    Private strX As String
    ''' <summary>
    ''' Despite its prefix, intX is a String, so it starts as Nothing and not 0.
    ''' </summary>
    Private intX As String
    Private intFolio, intPer, intNot As Integer
    Private strLoc, strHor, strAbr, strCaj As String
    Private strPlu1 As String
    Private strNo1 As String
    Private strPlu2 As String
    Private strNo2 As String
    Private strNumCta As String
    Private strPath1 As String
    Private strEmpX As String
    Private decImp As Decimal
    ''' <summary>
    ''' A Date field starts at DateTime.MinValue, not at the current time.
    ''' </summary>
    Private datFec As Date
    ''' <summary>
    ''' Both fields are DataRow and start as Nothing, so reading a column before a row is assigned
    ''' throws a NullReferenceException.
    ''' </summary>
    Private dr1, dr3 As DataRow
    Private bolInter, bolSsl, bolEmail As Boolean
    Private bolExiste As Boolean
    Private decTotTot As Decimal
    Private decPro929, decPagCer As Decimal

#End Region

    ''' <summary>
    ''' The single trailing As Integer makes all fifteen names Integer with an initial value of 0.
    ''' </summary>
    Private intPtrX, intM, intMin, intRes, intMac, intTabEp, intTabPre, intPos, intEmp, intN, intDig, intSum, intSup, intC, intMax As Integer
    Private bolCmbMac, bolCta, bolNvoCdx, bolTabpre, bolMacPaq, bolNvoReg, bolTodCat, bolExistePun, bolStaCert As Boolean
    Private decBono, decDifMac, decExtX, decIvaX, decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Private decPag, decIeps, decUniX, decTotIva, decPorTab, decCanX, decTotCta, decTotPag, decIva62, decSub62, decDlsX, decTca, decExtS, decPorDsc As Decimal
    Private strCan, strCveSku, strGteCX, strHorCX, strHorX, strLocX, strMeaX, strMeoX, strMotCancX, strNotX, strNumVen, strReoX, strPluS, strStaEnvX, strTabIva, strVodImp As String
    Private strExtX, strUniX, strVecSku, strCatCli, strtabX, strCanX, strCveSkuOri, strImp2, strImpX, strModX, strNomCX, strNomLX, strPosX, strVodX, strFil, strDls, strVecPlu As String
    ''' <summary>
    ''' At class level, Dim declares a private field, just as Private does. These stream and reader
    ''' fields hold disposable objects that remain open until they are closed.
    ''' </summary>
    Dim fs As FileStream
    Dim br As BinaryReader
    ''' <summary>
    ''' An Image holds GDI+ resources, so a replaced instance should be disposed rather than simply
    ''' overwritten.
    ''' </summary>
    Dim imgCodBar As System.Drawing.Image
    Private strFoln, strFecn, strCven, strSuma, strLinea1, strLinea2, strNomTp, strPreTp, strNomComPos, strPlusS, strImpY As String
    Private strCiuCli, strColCli, strCpCli, strDomCli, strLin1Cli, strLin2Cli, strLin3Cli, strLin4Cli, strNomCli, strDesCli As String
    Private intSel, intLen, intCnx As Integer
    Private bolTodo, bolError, bolOpc As Boolean
    ''' <summary>
    ''' String fields start as Nothing. Concatenation with &amp; treats Nothing as empty, but
    ''' calling a member such as Length on it throws.
    ''' </summary>
    Private modstrcnnBDPdvOri As String
    Private strPath, strSvr, strIPLoc, strSvrLoc, strSvrRed, strPosO, strEmpO, strNota As String
    ''' <summary>
    ''' The list mixes As clauses: the names before the first As String are typed by it, and
    ''' strPathTrfPdv takes its own As String.
    ''' </summary>
    Private strPathVentaStd, strPathVentaRes, strFechaBk, strBKaaaammdd, strZip As String, strPathTrfPdv As String
    ''' <summary>
    ''' StrAno closes the first group as String, and the four connection names that follow are
    ''' String through the second clause.
    ''' </summary>
    Private strFuente, strDestino, StrAno As String, strConecBd, strDesconecBD, strCnnBD, strCnnBDm As String
    ''' <summary>
    ''' DateTime and Date are the same type in VB.NET, so both fields start at DateTime.MinValue.
    ''' </summary>
    Private datFecSel, datFecImp As DateTime
#End Region
#Region "Tablas"
    ''' <summary>
    ''' Further instance fields. Like those above, they keep their values for the life of the form.
    ''' </summary>
    Private strVecPosO As String
    Private strInstLocA As String
    ''' <summary>
    ''' All five are Integer and default to 0.
    ''' </summary>
    Private intTamLet, intNorNeg, intTam, intNegBla, intBtn As Integer
    ''' <summary>
    ''' Despite its prefix, strColor is a System.Drawing.Color structure, so it defaults to
    ''' Color.Empty and never to Nothing.
    ''' </summary>
    Private strColor As System.Drawing.Color
    Private intExhTxt As Integer
    Private intLet As Integer
    ''' <summary>
    ''' Three String fields that default to Nothing until assigned.
    ''' </summary>
    Private strTxt, strAdj, strImgX As String
#End Region
End Class
