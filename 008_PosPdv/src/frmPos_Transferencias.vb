' Declares the state of a Windows Forms form: grid columns, a picture box and buttons that the
' designer wires up, and many private fields. Most SQL statement strings are paired with a
' SqlDataReader by a shared suffix, such as strCta with darCta. All of these fields are shared by
' every member of the class. No methods are declared here, so the order of calls is set where the
' fields are used.
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Object
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports ZXing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Numbered text box columns whose numbers have gaps; because they are WithEvents, a Handles
    ''' clause elsewhere in the class can bind to them by these names.
    ''' </summary>
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column38 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Named columns come in look-alike sets, such as Can2, Uni2 and Ext2 against Canx, Unix and
    ''' Extx; each set is a separate column object, so renaming one field does not affect its
    ''' partner.
    ''' </summary>
    Friend WithEvents Can2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ext2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaEnv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MotCanc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GteCanc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HorCanc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Uni2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Loc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Abr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Extx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Meo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ptr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Canx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomCx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dlsx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Modx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Impx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomImpx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaModx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Reox As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VodImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column43 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The WithEvents declaration lets image events be handled through a Handles clause on this
    ''' field.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Seventeen letter buttons cover each letter from J to Z exactly once, declared in reverse
    ''' order, with J to M placed last.
    ''' </summary>
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button

    ''' <summary>
    ''' Each reader is paired with the statement string on the line below it. A SqlDataReader reads
    ''' forward only and keeps its connection busy until it is closed, so each reader must be closed
    ''' before another command runs on the same connection.
    ''' </summary>
    Private darBas7 As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strBas7 As String        ' Sentencia SQL.
    Private darBas As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strBas As String        ' Sentencia SQL.

    ''' <summary>
    ''' strSum is a statement string with no reader field of the same suffix.
    ''' </summary>
    Private strSum As String        ' Sentencia SQL.

    ''' <summary>
    ''' These readers and strings follow the same dar/str suffix pairing, giving one reader per
    ''' statement.
    ''' </summary>
    Private darCdxF As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCdxF As String        ' Sentencia SQL.
    Private darCdxP As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCdxP As String        ' Sentencia SQL.
    Private darCta As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCta As String        ' Sentencia SQL.
    Private darPag As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strPag As String        ' Sentencia SQL.
    Private darMsg As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strMsg As String        ' Sentencia SQL.
    Private darCdxD As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCdxD As String        ' Sentencia SQL.

    ''' <summary>
    ''' The Vw-prefixed pairs are kept apart from the CdxF and CdxD pairs above, so opening one
    ''' reader does not overwrite the other.
    ''' </summary>
    Private darVwCdxF As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strVwCdxF As String        ' Sentencia SQL.
    Private darVwCdxD As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strVwCdxD As String        ' Sentencia SQL.
    Private darCtaF As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCtaF As String        ' Sentencia SQL.
    Private darCtaD As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strCtaD As String        ' Sentencia SQL.
    Private darPdv As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strPdv As String        ' Sentencia SQL.

    ''' <summary>
    ''' As a class field, the reader stays referenced after a read ends until it is reassigned or
    ''' set to Nothing.
    ''' </summary>
    Private darPlu As SqlDataReader  ' DataReader. Lee una tabla a todo su ancho.
    Private strPlu As String        ' Sentencia SQL.

    ''' <summary>
    ''' A String field with no initializer holds Nothing until it is first assigned.
    ''' </summary>
    Private strDatos As String

    ' Variables Globales.
    Private intI As Integer
    ''' <summary>
    ''' These fields are members of the form, not locals, so each value survives between calls until
    ''' it is overwritten; intN starts at 0.
    ''' </summary>
    Private intN As Integer
    Private datFec As Date
    Private strMin As String

    ''' <summary>
    ''' Under VB.NET rules, one As clause types every name before it, so all three fields are
    ''' DataRow; each is Nothing at first, and member access before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private dr1, dr2, dr3 As DataRow
    Private strVodX, strPluX As String
    ''' <summary>
    ''' Boolean fields start as False, so each flag reads as not set until code assigns it.
    ''' </summary>
    Private bolNvoCdx, bolExisteCta, bolStaCta, bolExisteEmp As Boolean
    Private bolTrf, bolJuntarCtas, bolActCta, bolExiCtaDes As Boolean
    ''' <summary>
    ''' These three Decimal fields start at 0.
    ''' </summary>
    Private decCanX, decUniX, decExtX As Decimal
    ''' <summary>
    ''' Each name takes the type of the next As clause, so decTot to decTotPag and decPag to
    ''' decTotDeb are all Decimal. Decimal arithmetic avoids binary rounding: 0.1 + 0.2 gives
    ''' exactly 0.3.
    ''' </summary>
    Private decTot, decSubX, decIvaX, decTotPag As Decimal, decPag, decTotCta, decTotDeb As Decimal

    ''' <summary>
    ''' Nine separate Decimal fields rather than an array, so each one must be read or reset by
    ''' name; all start at 0.
    ''' </summary>
    Private decPre1 As Decimal
    Private decPre2 As Decimal
    Private decPre3 As Decimal
    Private decPre4 As Decimal
    Private decPre5 As Decimal
    Private decPre6 As Decimal
    Private decPre7 As Decimal
    Private decPre8 As Decimal
    Private decPre9 As Decimal

    ''' <summary>
    ''' bolReg starts as False.
    ''' </summary>
    Private bolReg As Boolean

    ''' <summary>
    ''' Every name listed on the following Integer lines is an Integer field that starts at 0.
    ''' </summary>
    Private intSum As Integer
    ''' <summary>
    ''' An Integer overflows above 2,147,483,647 and throws OverflowException when integer overflow
    ''' checks are on, which is the VB default.
    ''' </summary>
    Private intDig As Integer, intSup As Integer, intC As Integer, intMin As Integer, intTabEp As Integer
    Private intPlu As Integer, intSel As Integer, intNegBlaX As Integer, intNorNegX As Integer, intTamLetX As Integer, intPtrX As Integer, intCR As Integer
    Private intFolio As Integer, intTem As Integer, intReo As Integer, intS As Integer, intK As Integer, intJ As Integer, intPtr As Integer, intInv As Integer
    ''' <summary>
    ''' Each name before the final As String is also a String. While a field is Nothing, VB's =
    ''' operator treats it as equal to "", but calling .Length on it throws.
    ''' </summary>
    Private strNomLX, strPosX, strLocX, strMeoX, strNomCX, strNotX, strCan, strNota, strStaEnvX, strEmp As String
    Private strTabAltX, strCanX, strUniX, strExtX, strImpAntX, strEnvCta, strEnvImp As String
    Private strBoton, strMotCancX, strVodXA, strStaMod, strGteCX, strHorCX, strPago, strUni, strHorX, strMeaX, strDls, strModX, strImpX, strStaX, strReoX, strImp As String
    Private strVodImp, strCveNot, strCve, strHor, strTip As String
    ''' <summary>
    ''' The mid-line As String clauses do not split the types: every name on this line is a String.
    ''' </summary>
    Private strFechaG, strStaAct, strStaAbi, strAbr, strTur As String, strAbr2 As String, strMsgLog, strEmp1, strEmp2, strNomEmp1, strNomEmp2 As String
    ''' <summary>
    ''' intDia, intPtrC and intMet take the first As Integer, and intCon has its own, so all four
    ''' are Integer.
    ''' </summary>
    Private intDia, intPtrC, intMet As Integer, intCon As Integer

    ' Variables Globales.
    'Variables HP

    ' Variables Globales.
    Private strTxt, strAdj, strImx As String
    Private strImgX As String 'Variable que almacena el Path de las imágenes que se cargaran en el PZ, se utilizará la imagen con el mismo nombre de la cvePlu.ext
    Private strTxt7 As String
    ''' <summary>
    ''' Despite its str prefix, this field is a System.Drawing.Color structure; its default is
    ''' Color.Empty, which is not the same as a black or transparent color.
    ''' </summary>
    Private strColor As Color
    ''' <summary>
    ''' All ten names are typed by the final As Integer, so the "Sta" field is numeric, not text.
    ''' </summary>
    Private intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab, intLet, intSta As Integer
    ''' <summary>
    ''' An Object field can hold any value; a value type stored here is boxed, and comparing it
    ''' against another boxed value needs care, because = on two Object values goes through
    ''' late-bound comparison.
    ''' </summary>
    Private Respuesta As Object

End Class
