' Declares the private instance state that the other partial declarations of the form
' frmPos_Cuenta share. The state covers SqlDataReader and String fields paired by name suffix,
' counters, flags, dates, decimal amounts and display settings. No logic lives here. Every field
' is private, so only code inside frmPos_Cuenta, across all its partial declarations, can read or
' set these fields. Each field keeps its value between method calls for the life of the form, so a
' method must assign a field before relying on it, or accept its default of Nothing, zero or
' False.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO.Ports
Imports System.Management
Imports System.IO.Stream
Imports System.Threading
Imports PosPdv.Funciones
Imports PosPdv.Transacciones
Imports PosPdv.Udp
Imports PosPdv.ModuloDll
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Threading.Thread
Imports ZXing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' components is typed as an IContainer that can hold the form's components so they can be
    ''' disposed together, and it stays Nothing until some code assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each SqlDataReader field here has a String field with the same suffix. A reader keeps its
    ''' connection busy while it is open, so close it before running another command on that
    ''' connection or before reusing the field, unless the connection allows multiple active result
    ''' sets.
    ''' </summary>
    Private darBas7 As SqlClient.SqlDataReader
    Private strBas7 As String
    Private darForPag As SqlClient.SqlDataReader
    Private strForPag As String
    Private strEse As String
    Private darCdx As SqlClient.SqlDataReader
    Private strCdx As String
    Private darMsg As SqlClient.SqlDataReader
    Private strMsg As String
    Private darNot As SqlClient.SqlDataReader
    Private strNot As String
    Private darPdv As SqlClient.SqlDataReader
    Private strPdv As String
    Private darPag As SqlClient.SqlDataReader
    Private strPag As String
    Private darEys As SqlClient.SqlDataReader
    Private strEys As String
    Private darPdv2 As SqlClient.SqlDataReader
    Private strPdv2 As String
    Private darTip As SqlClient.SqlDataReader
    Private strTip As String
    Private darCdx2 As SqlClient.SqlDataReader
    Private strCdx2 As String
    Private strSum As String
    Private darCta As SqlClient.SqlDataReader
    Private strCta As String
    Private darEmp As SqlClient.SqlDataReader
    Private strEmp As String
    Private darBas As SqlClient.SqlDataReader
    Private strBas As String
    Private darPrg As SqlClient.SqlDataReader
    Private strPrg As String
    Private darEpu As SqlClient.SqlDataReader
    Private strEpu As String
    Private darEta As SqlClient.SqlDataReader
    Private strEta As String
    Private darCli As SqlClient.SqlDataReader
    Private strCli As String

    ''' <summary>
    ''' These integers start at zero and these strings start at Nothing. Code that concatenates or
    ''' compares them before assigning them works with those defaults.
    ''' </summary>
    Private strFol As String
    Private strDatos As String
    Private strCve As String
    Private intK As Integer
    Private intFolio As Integer
    Private intCdx As Integer
    Private intI As Integer
    Private intCta As Integer
    Private intCon As Integer
    Private intEnt As Integer
    Private strHor As String
    Private strFechaG As String
    Private strMin As String
    Private strTrab As String
    Private strTel As String
    Private strPluX As String
    Private strHorRes As String
    Private strNumRes As String
    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue. In Visual Basic, comparing one with Nothing
    ''' tests for that minimum value, not for a missing value.
    ''' </summary>
    Private datFec As DateTime
    Private datFec1 As DateTime
    Private datFec2 As DateTime
    Private dr1 As DataRow
    ''' <summary>
    ''' Decimal fields start at zero, so any code that divides by one of them needs it set to a
    ''' nonzero value first.
    ''' </summary>
    Private decMin As Decimal
    Private decHor As Decimal
    Private decTem As Decimal
    Private decImp As Decimal
    Private decNet As Decimal
    Private decCam As Decimal
    Private decTca As Decimal
    Private decDls As Decimal
    ''' <summary>
    ''' Boolean flags start at False until some method sets them.
    ''' </summary>
    Private bolExisteCta As Boolean
    Private bolExiste As Boolean
    Private bolCnx As Boolean

    Private bolExisteRes As Boolean
    Private strBoton As String
    Private strStaAct As String
    Private strStaAbi As String
    Private strFecE As String
    Private strFecS As String
    Private strTur As String
    Private strImg As String
    Private intDia As Integer
    Private intTip As Integer
    Private strSvrPos As String
    Private returndata As String
    Private intBtn As Integer
    Private intPan As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private intMin As Integer
    Private intCtasAbi As Integer
    Private intKont As Integer
    Private strTxt As String
    Private strAdj As String
    Private decTot As Decimal
    Private decSubTot As Decimal
    Private decTotIva As Decimal
    Private decExtX As Decimal
    Private decIvaX As Decimal
    Private decTc As Decimal
    Private strVodX As String
    Private strMsgLog As String
    Private intN As Integer
    Private bolExisteNota As Boolean
    Private bolBtnOrd As Boolean
    Private bolPag As Boolean
    Private int91 As Integer
    Private int92 As Integer
    Private int93 As Integer
    Private int94 As Integer
    Private int95 As Integer
    Private int96 As Integer
    Private int98 As Integer
    Private int99 As Integer
    Private intNumEntEfe As Integer
    Private intNumAnticip As Integer
    Private intNumVtaCer As Integer
    Private intNumSalEfe As Integer
    Private intNumPro As Integer
    Private intNumCam As Integer
    Private int15 As Integer
    Private intSta As Integer
    Private decSubVtax As Decimal
    Private decTotIvax As Decimal
    Private decTotTar As Decimal
    Private strImgX As String
    Private strTxt7 As String
    ''' <summary>
    ''' strColor holds a System.Drawing.Color despite its prefix. As a structure it is never a null
    ''' reference and starts as Color.Empty.
    ''' </summary>
    Private strColor As System.Drawing.Color
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intTab As Integer
    Private intInd As Integer
    Private intStw As Integer
    Private strLinea As String
    Private strAct As String
    Private decMaxCreDia As Decimal
    Private decMaxCreMes As Decimal
    Private decMaxCreAno As Decimal
    Private decCan As Decimal
    Private strSta As String

#End Region

    ''' <summary>
    ''' strNomLx lies outside the designer region but has the same private, form-wide scope as the
    ''' fields above.
    ''' </summary>
    Private strNomLx As String
End Class
