' Declares the designer-owned half of a Windows Forms form, which the DesignerGenerated attribute
' marks for the Windows Forms designer. It holds the visual members: DataGridView text columns,
' two combo boxes, a panel and a picture box. Below them are private working fields for the rest
' of the class: SqlDataReader fields, each paired by name with a String field, and groups of
' Decimal, Integer, String, Boolean and Date values. No member here runs code, so every field
' starts at its type's default (Nothing, 0, False or the minimum date) until other code in the
' class assigns it. These fields live as long as the form, so a value set in one handler is still
' there for the next, and the order in which handlers run decides what each one holds.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_CuentasCerradas
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each column is declared Friend WithEvents, so any code in the assembly can reach it and
    ''' handlers can attach to it through Handles clauses. Renaming or removing a column breaks
    ''' every Handles clause and reference that still uses the old name.
    ''' </summary>
    Friend WithEvents Cli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipVta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaAbi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolTxt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Porp As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The nine columns c91 through c99 share their numeric suffixes with the Decimal fields dec91
    ''' through dec99 declared further down.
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
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A ComboBox raises SelectedIndexChanged when its selection is changed from code as well as by
    ''' the user, so any handler attached to these also fires while items or the selection are being
    ''' set during loading.
    ''' </summary>
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the image it showed before, so the
    ''' code that loads an image stays responsible for disposing it.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Each SqlDataReader field is paired by name with a String field. A reader keeps its
    ''' connection busy until it is closed, and unless multiple active result sets are enabled, that
    ''' connection runs no other command in the meantime. Any reader kept open in these fields must
    ''' therefore be closed before its connection is used again.
    ''' </summary>
    Private darBas7 As System.Data.SqlClient.SqlDataReader
    Private strBas7 As String
    Private strSum As String
    Private darPtr As System.Data.SqlClient.SqlDataReader
    Private strPtr As String
    Private darCta As System.Data.SqlClient.SqlDataReader
    Private strCta As String
    Private darRfc As System.Data.SqlClient.SqlDataReader
    Private strRfc As String
    Private darCta2 As System.Data.SqlClient.SqlDataReader
    Private strCta2 As String
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private strCdx As String
    Private darCdx2 As System.Data.SqlClient.SqlDataReader
    Private strCdx2 As String
    Private darCdxC As System.Data.SqlClient.SqlDataReader
    Private strCdxC As String
    Private darPag As System.Data.SqlClient.SqlDataReader
    Private strPag As String
    Private darPag2 As System.Data.SqlClient.SqlDataReader
    Private strPag2 As String
    Private darProSug As System.Data.SqlClient.SqlDataReader
    Private strProSug As String
    Private darDsc As System.Data.SqlClient.SqlDataReader
    Private strDsc As String
    Private darCla As System.Data.SqlClient.SqlDataReader
    Private strCla As String
    Private darEmp As System.Data.SqlClient.SqlDataReader
    Private strEmpX As String
    Private darCli As System.Data.SqlClient.SqlDataReader
    Private strCli As String
    Private darCodBar As System.Data.SqlClient.SqlDataReader
    Private strCodBar As String
    Private darTcr As System.Data.SqlClient.SqlDataReader
    Private strTcr As String
    Private darIva2 As System.Data.SqlClient.SqlDataReader
    Private strIva2 As String
    Private darSalPun As System.Data.SqlClient.SqlDataReader
    Private strSalPun As String
    Private darPdv As System.Data.SqlClient.SqlDataReader
    Private strPdv As String
    Private darMsg As System.Data.SqlClient.SqlDataReader
    Private strMsg As String
    Private darPro As System.Data.SqlClient.SqlDataReader
    Private strPro As String
    Private darSalcer As System.Data.SqlClient.SqlDataReader
    Private strSalcer As String
    Private darNot As System.Data.SqlClient.SqlDataReader
    Private strNot As String
    Private darPos As System.Data.SqlClient.SqlDataReader
    Private strPos As String
    Private strDoc As String
    Private darDoc As System.Data.SqlClient.SqlDataReader
    Private darCer As System.Data.SqlClient.SqlDataReader
    Private strCer As String
    Private darTab As System.Data.SqlClient.SqlDataReader
    Private strTab As String
    Private strTpo As String
    Private darIva As System.Data.SqlClient.SqlDataReader
    Private strIva As String
    Private strTip As String
    Private strDatos As String
    Private strPdf1 As String
    Private strPdf2 As String
    Private strMarcaAgua As String
    Private strRepPos As String
    Private strPF As String
    Private strNumEmp As String
    Private strVecEmp As String
    Private strVecRep As String
    Private strEmail1 As String
    ''' <summary>
    ''' Decimal keeps base-ten fractions exact, so sums and products of these fields do not build up
    ''' the binary rounding drift that Double would.
    ''' </summary>
    Private decTem As Decimal
    Private decSub As Decimal
    Private decIva As Decimal
    Private decPro As Decimal
    Private decTot As Decimal
    Private decDsc As Decimal
    Private decPagos As Decimal
    Private decCambio As Decimal
    Private decPagado As Decimal
    ''' <summary>
    ''' Integer is 32-bit signed, and VB raises OverflowException when arithmetic goes past about
    ''' 2.1 billion either way, unless integer overflow checks are turned off for the project.
    ''' </summary>
    Private intTem As Integer
    Private intJ As Integer
    Private intPs1 As Integer
    Private intPs2 As Integer
    Private intPs3 As Integer
    Private intPs4 As Integer
    Private intPs5 As Integer
    Private intS As Integer
    Private intPSup As Integer
    Private intK As Integer
    Private intPtr As Integer
    Private intPtrNvo As Integer
    Private intPtrPag As Integer
    Private intSsl As Integer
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
    ''' Typed as Object, this field keeps whatever runtime type is assigned to it, and any member
    ''' call on it is late-bound, which compiles only with Option Strict Off.
    ''' </summary>
    Private Respuesta As Object
    Private decX As Decimal
    Private strX As String
    Private intX As String
    Private intFolio As Integer
    Private intPer As Integer
    Private strLoc As String
    Private strHor As String
    Private strAbr As String
    Private strCaj As String
    Private strPlu1 As String
    Private strNo1 As String
    Private strPlu2 As String
    Private strNo2 As String
    Private strNumCta As String
    Private strPath1 As String
    Private strNomComPos As String
    Private strImpY As String
    Private strEmp As String
    Private strNomLX As String
    Private strVodX As String
    Private strNomCX As String
    Private strCan As String
    Private strFil As String
    Private strDls As String
    Private strGteCX As String
    Private strHorCX As String
    Private strModX As String
    Private strMotCancX As String
    Private strReoX As String
    Private strVodImp As String
    Private strCveSku As String
    Private strNumVen As String
    Private strCveSkuOri As String
    Private strTabIva As String
    Private strCatCli As String
    Private strNotX As String
    Private strStaEnvX As String
    Private strMeaX As String
    Private strLocX As String
    Private strMeoX As String
    Private strHorX As String
    Private strPosX As String
    Private strLin1Cli As String
    Private strLin2Cli As String
    Private strLIn3Cli As String
    Private strLin4Cli As String
    Private strColCli As String
    Private strCiuCli As String
    Private strCpCli As String
    Private strNomCli As String
    Private strDomCli As String
    Private strFoln As String
    Private strFecn As String
    Private strPluS As String
    Private strDesCli As String
    Private strCanX As String
    Private strUniX As String
    Private strExtX As String
    Private strVecPlu As String
    Private strImp2 As String
    Private strImpX As String
    Private strVecSku As String
    Private strTabX As String
    Private strCven As String
    Private strSuma As String
    Private intMin As Integer
    Private intRes As Integer
    Private intM As Integer
    Private intPtrX As Integer
    Private intMax As Integer
    Private intDig As Integer
    Private intC As Integer
    Private intTabEp As Integer
    Private intTabPre As Integer
    Private intMac As Integer
    Private intSum As Integer
    Private intSup As Integer
    Private decImp As Decimal
    Private decExtX As Decimal
    Private decDifMac As Decimal
    Private decTotPag As Decimal
    Private decDlsX As Decimal
    Private decTca As Decimal
    Private decPreS As Decimal
    Private decBono As Decimal
    Private decCanX As Decimal
    Private decPorTab As Decimal
    Private decIva62 As Decimal
    Private decSub62 As Decimal
    Private decExtS As Decimal
    Private decTotCta As Decimal
    ''' <summary>
    ''' A Date field starts at its default, midnight of January 1 of year 1, so code that reads one
    ''' of these before it is assigned gets that value and not the current date.
    ''' </summary>
    Private datFec As Date
    ''' <summary>
    ''' A DataRow belongs to the DataTable that created it, and adding it to another table raises
    ''' ArgumentException. A row held here has to be imported or copied to move into a different
    ''' table.
    ''' </summary>
    Private dr1 As System.Data.DataRow
    Private dr3 As System.Data.DataRow
    ''' <summary>
    ''' Boolean flags start False, so any test made before other code sets them takes the False
    ''' branch.
    ''' </summary>
    Private bolInter As Boolean
    Private bolSsl As Boolean
    Private bolEmail As Boolean
    Private bolTodo As Boolean
    Private bolExiste As Boolean
    Private bolCmbMac As Boolean
    Private bolCta As Boolean
    Private bolNvoCdx As Boolean
    Private bolExistePun As Boolean
    Private bolTabPre As Boolean
    Private bolTodCat As Boolean
    Private bolMacPaq As Boolean
    Private bolNvoReg As Boolean
    Private decPro929 As Decimal
    Private decTotTot As Decimal
    Private decPre1 As Decimal
    Private decPre2 As Decimal
    Private decPre3 As Decimal
    Private decPre4 As Decimal
    Private decPre5 As Decimal
    Private decPre6 As Decimal
    Private decPre7 As Decimal
    Private decPre8 As Decimal
    Private decPre9 As Decimal
    Private decUniX As Decimal
    Private decIvaX As Decimal
    Private datFecImp As Date
    ''' <summary>
    ''' Closing or disposing the BinaryReader also closes the stream it wraps by default, so fs
    ''' cannot be read any further once br has been closed.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    ''' <summary>
    ''' An Image loaded from a stream needs that stream to stay open for as long as the image is
    ''' used. Disposing the stream first can make later drawing or saving of the image fail.
    ''' </summary>
    Private imgCodBar As System.Drawing.Image
    Private dec91 As Decimal
    Private dec92 As Decimal
    Private dec93 As Decimal
    Private dec94 As Decimal
    Private dec95 As Decimal
    Private dec96 As Decimal
    Private dec97 As Decimal
    Private dec98 As Decimal
    Private dec99 As Decimal
    Private strPluF As String
    Private strPluD As String
    Private decCargo As Decimal
    Private decAbono As Decimal
    Private intClave As Integer
    Private strNumCli As String
    Private strClave As String
    Private strClavePol As String
    Private strNumSoc As String
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strMsgLog As String
    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty instead of Nothing, and each
    ''' assignment copies the value.
    ''' </summary>
    Private strColor As System.Drawing.Color
    Private strFacF As String
    Private strFecF As String
    Private strRfcF As String
    Private strCliF As String
    Private strNomF As String
    Private bolFac As Boolean
    Private intFac As Integer
    Private datFecF As Date

End Class
