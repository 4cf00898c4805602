' Declares the per-instance state of a Windows Forms form: SqlDataReader fields each paired by
' name with a String field, Boolean flags, Integer counters, Decimal and String fields grouped in
' nines, a Stream, and WithEvents references to its check boxes, text boxes, labels, panels, tab
' pages and tool strip buttons. No field is Shared, so two open copies of the form keep separate
' values and separate readers. Option Strict Off turns off compile-time checks on narrowing
' conversions and late binding for every member declared here. Option Explicit On still requires
' each name to be declared before use.
Option Strict Off
Option Explicit On


Imports System.Data.SqlClient
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaPlu
	Inherits System.Windows.Forms.Form
#Region "Declara ADO.NET"
	Dim strSum As String
	''' <summary>
	''' Each SqlDataReader is forward-only and read-only, and keeps its connection busy until Close
	''' is called. Unless the connection string enables MultipleActiveResultSets, a second
	''' ExecuteReader on the same SqlConnection throws InvalidOperationException while any of these
	''' readers is still open. The matching String field shares the suffix, so darTpo pairs with
	''' strTpo.
	''' </summary>
	Dim darTpo As SqlDataReader
	Dim strTpo As String
	Dim darPdv As SqlDataReader
	Dim strPdv As String
	Dim darRfc As SqlDataReader
	Dim strRfc As String
	Dim darIva As SqlDataReader
	Dim strIva As String
	Dim darRef As SqlDataReader
	Dim strRef As String
	Dim darPlu As SqlDataReader
	Dim strPlu As String
	''' <summary>
	''' darPlus, darPlu2 and darPlu3 are fields separate from darPlu, so each can refer to a
	''' different reader object at the same time, subject to the one-open-reader-per-connection rule
	''' for SqlDataReader.
	''' </summary>
	Dim darPlus As SqlDataReader
	Dim strPlus As String
	Dim darPlu2 As SqlDataReader
	Dim strPlu2 As String
	Dim darPlu3 As SqlDataReader
	Dim strPlu3 As String
	Dim darTab As SqlDataReader
	Dim strTab As String
	Dim darTbc As SqlDataReader
	Dim strTbc As String
	Dim strDatos As String
#End Region
	''' <summary>
	''' Held as Object. With Option Strict Off, comparisons and member calls on it are resolved at
	''' run time, so a type mismatch throws there rather than failing the build.
	''' </summary>
	Dim Respuesta As Object
	''' <summary>
	''' Boolean fields start False, numeric fields start 0 and String fields start Nothing on every
	''' new instance of the form; nothing carries over between instances.
	''' </summary>
	Dim bolExistePlu As Boolean
	Dim bolExisteTab As Boolean
	Dim bolStaTab As Boolean
	Dim bolCamSeg As Boolean
	Dim bolExiste As Boolean
	Dim bolExisteIva As Boolean
	''' <summary>
	''' Both intI and intK are Integer, because one As clause applies to every name listed before
	''' it.
	''' </summary>
	Dim intI, intK As Integer
	Dim strCveBtn As String
    Dim strMod As String
	''' <summary>
	''' All six names are String and start as Nothing. Concatenating with &amp; treats Nothing as
	''' empty text, but calling a member such as Length on it throws NullReferenceException.
	''' </summary>
	Dim strPanX, strBtnX, strPluX, strImg, strTxtX, strModX As String
	''' <summary>
	''' All three names are Integer.
	''' </summary>
	Dim intNegBlaX, intNorNegX, intTamLetX As Integer
	''' <summary>
	''' These Integer fields are 32-bit signed, from -2147483648 to 2147483647. With Option Strict
	''' Off, assigning a Decimal to one rounds half to even: 2.5D becomes 2 and 3.5D becomes 4. A
	''' value outside the range throws OverflowException.
	''' </summary>
	Dim intInv As Integer
	Dim intCRI As Integer
	Dim intZ As Integer
	Dim intCanCcSeg As Integer
	Dim intCR As Integer
    ''' <summary>
    ''' These nine slots line up with txtPre1 to txtPre9, and decAdi1 to decAdi9 line up with
    ''' txtAdi1 to txtAdi9. Under Option Strict Off, assigning a TextBox's Text to one of them
    ''' converts implicitly using the current culture: "125" becomes 125D, while blank or
    ''' non-numeric text throws InvalidCastException.
    ''' </summary>
    Dim decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Dim decAdi1, decAdi2, decAdi3, decAdi4, decAdi5, decAdi6, decAdi7, decAdi8, decAdi9 As Decimal
	Dim strVecPlu As String
    Dim strMsg As String
    ''' <summary>
    ''' Each name on this line carries its own As String, so all five are String, the same result a
    ''' single trailing As String would give.
    ''' </summary>
    Dim strVecSeg As String, strCmb1 As String, strCmb2 As String, strCmb3 As String, strCmb4 As String
    Dim strNomLSeg As String
    Dim strNomCSeg As String
    Dim strTabSeg As String
    Dim strModSeg As String
    Dim strTabIvaSeg As String
    Dim strTabMod As String
    Dim strCvePlu As String
    Dim strCmb As String
    Dim strNomLx As String
    Dim strNomCx As String
    Dim strTabIva As String
    Dim strVecPluDia As String
    Dim strTabX As String
    Dim strNomTabX As String
    Dim strCmbMac As String
    Dim strDesCc As String
    Dim strDesCcSeg As String
    Dim strP1Seg As String
    Dim strP2Seg As String
    Dim strP3Seg As String
    Dim strP4Seg As String
    Dim strP5Seg As String
    Dim strP6Seg As String
    Dim strP7Seg As String
    Dim strP8Seg As String
    Dim strP9Seg As String
    Dim strCmbSeg As String
    Dim strVec As String
    Dim strVecPluX As String, strP1 As String, strP2 As String, strP3 As String
    Dim strP4 As String, strP5 As String, strP6 As String, strP7 As String, strP8 As String
    Dim strP9 As String
    ''' <summary>
    ''' Decimal keeps base-ten values exactly, so a sum such as 0.1D + 0.2D gives 0.3D with no
    ''' binary rounding error. Each of these fields starts at 0D.
    ''' </summary>
    Dim decP1 As Decimal
    Dim decP2 As Decimal
    Dim decP3 As Decimal
    Dim decP4 As Decimal
    Dim decP5 As Decimal
    Dim decP6 As Decimal
    Dim decP7 As Decimal
    Dim decP8 As Decimal
    Dim decP9 As Decimal
    ''' <summary>
    ''' The Seg-suffixed fields repeat the strP, decP, decA, intInv and strImg names as a second,
    ''' independent set. Nothing links the two sets, so copying values between them needs an
    ''' assignment for each slot.
    ''' </summary>
    Dim decP1Seg As Decimal
    Dim decP2Seg As Decimal
    Dim decP3Seg As Decimal
    Dim decP4Seg As Decimal
    Dim decP5Seg As Decimal
    Dim decP6Seg As Decimal
    Dim decP7Seg As Decimal
    Dim decP8Seg As Decimal
    Dim decP9Seg As Decimal
    Dim decA1Seg As Decimal
    Dim decA2Seg As Decimal
    Dim decA3Seg As Decimal
    Dim decA4Seg As Decimal
    Dim decA5Seg As Decimal
    Dim decA6Seg As Decimal
    Dim decA7Seg As Decimal
    Dim decA8Seg As Decimal
    Dim decA9Seg As Decimal
    Dim intInvSeg As Integer
    Dim intPluDia As Integer
    Dim intSum As Integer
    Dim intCanCc As Integer
    Dim bolStaMac As Boolean
    Dim bolStaCmbMac As Boolean
    Dim bolStaCmb As Boolean
    Dim bolMod As Boolean
    Dim bolPluAbi As Boolean
    Dim bolPluTie As Boolean
    Dim bolDesc As Boolean
    Dim bolStaCmbCub As Boolean
    Dim bolPluMod As Boolean
    Dim bolExistePlu2 As Boolean
    Dim bolStaCmbMacCan As Boolean
    Dim intLen As Integer
    Dim intNumPlus As Integer
    ''' <summary>
    ''' intAut and intJ each have their own As Integer clause.
    ''' </summary>
    Dim intAut As Integer, intJ As Integer
    Dim strVec2, strCveTab, strAdj As String
    Dim strImgSeg As String
    ''' <summary>
    ''' A Stream kept in a field stays open, and can keep its file locked, until it is closed or
    ''' disposed.
    ''' </summary>
    Dim stmRuta As System.IO.Stream
    Dim intKont As Integer
    Dim intErr As Integer
    Dim intAlt As Integer
    Dim intMax As Integer
    Dim intNp As Integer
    Dim intMp As Integer
    Dim intSel As Integer
    Dim intDia As Integer
    Dim strTxt As String
    Dim strLinea As String
    Dim strPf As String
    Dim strArch As String
    Dim strLinea2 As String
    Dim strNomC As String
    Dim strBmp As String
    Dim strDep As String
    Dim strNomL As String
    Dim strPsw As String
    Dim strFiltro As String
    Dim strPtr As String
    Dim strCve As String
    Dim strNp As String
    Dim strMp As String
    Dim strMayu As String
    Dim strMinu As String
    Dim strDes As String
    Dim strCveSat As String
    Dim strUniSat As String
    Dim strTabIeps As String
    Dim strDia As String
    Dim bolSta As Boolean
    Dim bolExisteRfc As Boolean
    Dim bolNoHoy As Boolean
    Dim strVecSem As String
#Region " Código generado por el Diseñador de Windows Forms "
	
	'Requerido por el Diseñador de Windows Forms
	Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach with a Handles clause such as Handles chk8.CheckedChanged.
    ''' Assigning a different CheckBox to the field moves those handlers from the old object to the
    ''' new one, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ToolBarButton belongs to the legacy ToolBar control and raises no click event of its own. A
    ''' press on it reaches code through the owning ToolBar's ButtonClick event, where e.Button
    ''' identifies which button was pressed.
    ''' </summary>
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
	Friend WithEvents chk929Imp As System.Windows.Forms.CheckBox
	Friend WithEvents chkAsiCli As System.Windows.Forms.CheckBox
	Friend WithEvents chkTieAir As System.Windows.Forms.CheckBox
	''' <summary>
	''' Setting Enabled to False on a GroupBox makes every control inside it report Enabled False
	''' and ignore input, without changing those controls' own stored setting.
	''' </summary>
	Friend WithEvents fraAdi As System.Windows.Forms.GroupBox
	''' <summary>
	''' TextBox.Text returns an empty string rather than Nothing, even when the box was never typed
	''' in, so calling Length on it does not throw.
	''' </summary>
	Friend WithEvents txtAdi9 As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtAdi8 As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtAdi4 As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtAdi7 As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtAdi6 As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents txtAdi5 As System.Windows.Forms.TextBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtAdi3 As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents txtAdi2 As System.Windows.Forms.TextBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents txtAdi1 As System.Windows.Forms.TextBox
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents btnAdi As System.Windows.Forms.Button
	''' <summary>
	''' A control placed on a TabPage that is not the selected page reports Visible False even if
	''' its own Visible was set True. Visibility tests on such controls therefore depend on which
	''' tab is selected.
	''' </summary>
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents Label62 As System.Windows.Forms.Label
	Friend WithEvents Label61 As System.Windows.Forms.Label
	Friend WithEvents Label36 As System.Windows.Forms.Label
	Friend WithEvents Label60 As System.Windows.Forms.Label
	Friend WithEvents Label37 As System.Windows.Forms.Label
	Friend WithEvents Label59 As System.Windows.Forms.Label
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents Label58 As System.Windows.Forms.Label
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents Label57 As System.Windows.Forms.Label
	Friend WithEvents Label41 As System.Windows.Forms.Label
	Friend WithEvents Label56 As System.Windows.Forms.Label
	Friend WithEvents Label43 As System.Windows.Forms.Label
	Friend WithEvents Label55 As System.Windows.Forms.Label
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Label51 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Label50 As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents Label46 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents Label49 As System.Windows.Forms.Label
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Friend WithEvents Label48 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label47 As System.Windows.Forms.Label
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents Label39 As System.Windows.Forms.Label
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents Label29 As System.Windows.Forms.Label
	Friend WithEvents Label35 As System.Windows.Forms.Label
	Friend WithEvents Label34 As System.Windows.Forms.Label
	Friend WithEvents Label69 As System.Windows.Forms.Label
	Friend WithEvents Label31 As System.Windows.Forms.Label
	Friend WithEvents Label68 As System.Windows.Forms.Label
	Friend WithEvents Label30 As System.Windows.Forms.Label
	Friend WithEvents Label67 As System.Windows.Forms.Label
	Friend WithEvents Label52 As System.Windows.Forms.Label
	Friend WithEvents Label66 As System.Windows.Forms.Label
	Friend WithEvents Label53 As System.Windows.Forms.Label
	Friend WithEvents Label65 As System.Windows.Forms.Label
	Friend WithEvents Label63 As System.Windows.Forms.Label
	Friend WithEvents Label64 As System.Windows.Forms.Label
	Friend WithEvents lblPlu As System.Windows.Forms.Label
	''' <summary>
	''' Assigning a new Image to the PictureBox does not dispose the previous one. An Image created
	''' by Image.FromFile keeps its file locked until that Image is disposed.
	''' </summary>
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Unlike ToolBarButton, each ToolStripButton raises its own Click event, so each one is
    ''' handled separately.
    ''' </summary>
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents PlusToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents TableroToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ComboToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents SustituirToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents PlataformaToolStripButton2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents EnrutarStripButton3 As System.Windows.Forms.ToolStripButton
	Friend WithEvents GrupoToolStripButton1 As System.Windows.Forms.ToolStripButton
	''' <summary>
	''' chkNoHoy and the Boolean field bolNoHoy share a name stem but are not bound to each other.
	''' The field changes only when Checked is copied into it, and it starts False whatever the
	''' box's initial state.
	''' </summary>
	Friend WithEvents chkNoHoy As System.Windows.Forms.CheckBox
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
#End Region
End Class
