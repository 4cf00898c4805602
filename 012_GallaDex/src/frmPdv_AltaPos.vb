' Holds a Windows Forms form's state as fields only. The first set is the controls the designer
' maintains, declared WithEvents so Handles clauses can bind to them. The second is private
' working fields grouped by suffix: Pdv, Pos, Tab, Ref, Sum, Tpo, Plu and Bas each match one of
' the eight SqlConnection fields and hold some of a command, adapter, reader, DataSet, DataView,
' DataTable and String. Because these fields belong to the whole class, a reader or connection
' left open by one method is still open in the next method that uses the same group. Option
' Explicit On makes every name need a declaration, so a misspelt field fails to compile instead of
' becoming a new variable.
Option Explicit On

Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32
Imports System.Globalization.CultureInfo

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Windows Forms designer maintains the fields in this region, so hand edits here may be
    ''' overwritten when the form is saved in the designer. WithEvents lets Handles clauses
    ''' elsewhere in the partial class attach to these controls, so renaming a field breaks every
    ''' handler that names it.
    ''' </summary>
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNegBco As System.Windows.Forms.Label
    ''' <summary>
    ''' ImageList stores every image at its ImageSize, so an image added at another size is scaled
    ''' to that size.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A single ToolTip component supplies the tips for every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' One ErrorProvider can flag any number of controls, and each control keeps its own message
    ''' until that message is replaced.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' txtTabIni, txtLoc and txtTabPag each sit beside an lbl field with the same suffix and a
    ''' ContextMenuStrip field (cmnsTabIni, cmsConLoc, cmsTabPag). A ContextMenuStrip opens on
    ''' right-click only for a control whose ContextMenuStrip property points to it.
    ''' </summary>
    Friend WithEvents txtTabIni As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTabIni As System.Windows.Forms.Label
    Friend WithEvents cmsPos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTerminalesPOSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkHabMsgPorPos As System.Windows.Forms.CheckBox
    Friend WithEvents chkAct As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its type comes from the ControlTextBoxString library rather than System.Windows.Forms, so
    ''' any members beyond the standard ones are defined there.
    ''' </summary>
    Friend WithEvents txtNomCom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents chkHabNomComPorPos As System.Windows.Forms.CheckBox
    Friend WithEvents lblTabPag As System.Windows.Forms.Label
    Friend WithEvents txtTabPag As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmnsTabIni As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTablerosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsTabPag As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkHabTabPagPorPos As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A TextBox's Text is never Nothing; an empty box gives an empty string, so a blank value has
    ''' to be tested that way rather than against Nothing.
    ''' </summary>
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckBox.Checked starts False, and unless ThreeState is set, each check box gives a plain
    ''' True or False through Checked.
    ''' </summary>
    Friend WithEvents chkSolTarEnt As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabTotCla As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabProInc As System.Windows.Forms.CheckBox
    Friend WithEvents chkProSugDeb As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is a DataGrid, not a DataGridView, so its column layout comes from the
    ''' DataGridTableStyle below rather than from columns on the grid itself.
    ''' </summary>
    Friend WithEvents grdPos As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' The DataGrid applies this table style only when its MappingName matches the name of the
    ''' bound table. Otherwise the grid shows its default columns and the column fields below have
    ''' no effect.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' These columns belong to DataGridTableStyle1 and reach data columns through their own
    ''' MappingName. Their type comes from outside System.Windows.Forms.
    ''' </summary>
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DecPos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tablero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesTab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtForNot As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must stay between Minimum and Maximum. Assigning a
    ''' value outside that range throws ArgumentOutOfRangeException, so check the range before
    ''' setting it from stored data.
    ''' </summary>
    Friend WithEvents nudBascula As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a Decimal. CInt rounds a half to the nearest even number, so copying it into an
    ''' Integer such as intPanPre turns 2.5 into 2 and 3.5 into 4.
    ''' </summary>
    Friend WithEvents nudPanPre As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkImpCodBar As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkFirma As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhMod As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhRep As System.Windows.Forms.CheckBox
    Friend WithEvents chkForNot As System.Windows.Forms.CheckBox
    Friend WithEvents chkTip As System.Windows.Forms.CheckBox
    Friend WithEvents chkSex As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpCons As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoDlls As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkPreTipEnCtaAut As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhImpSinEnv As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhTec As System.Windows.Forms.CheckBox
    Friend WithEvents chkPosMant As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsiNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoSumPluCmb As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpQRc As System.Windows.Forms.CheckBox
    Friend WithEvents chkForCov As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoImp As System.Windows.Forms.CheckBox
    Friend WithEvents txtPropInc As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkPropInc As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumSku As System.Windows.Forms.CheckBox
    Friend WithEvents chkPer0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpSvrImp As System.Windows.Forms.CheckBox
    Friend WithEvents chkBakSvr As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfoAm As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetro As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolExiTrf As System.Windows.Forms.CheckBox
    Friend WithEvents cmsEmp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkQrcta As System.Windows.Forms.CheckBox
    Friend WithEvents chkCbCta As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhLin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlat As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhPlat As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustDisp As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinusc As System.Windows.Forms.CheckBox
    Friend WithEvents chkModPre As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' VB names are case-insensitive, so ChkNoZro and chkNoZro are one identifier, and no other
    ''' field may differ from it only by case.
    ''' </summary>
    Friend WithEvents ChkNoZro As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoDoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkCmbCubCan As System.Windows.Forms.CheckBox
    Friend WithEvents chkRayita As System.Windows.Forms.CheckBox
    Friend WithEvents cmsPlu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkNoPluDup As System.Windows.Forms.CheckBox
    Friend WithEvents chkTktTot As System.Windows.Forms.CheckBox
    Friend WithEvents chkMul929 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEntSal As System.Windows.Forms.CheckBox
    Friend WithEvents chkMin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreCre As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoPlusCob As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdi As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A TabControl shows one TabPage at a time, but controls on the hidden page still exist and
    ''' keep their values, so a check box on TabPage2 can be read while TabPage1 is showing.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Panel has no caption. Setting Enabled or Visible on it to False also applies to every
    ''' control inside it.
    ''' </summary>
    Friend WithEvents fraChkBox3 As System.Windows.Forms.Panel
    Friend WithEvents fraChkBox2 As System.Windows.Forms.Panel
    Friend WithEvents fraChkBox As System.Windows.Forms.Panel
    Friend WithEvents fraDupTv As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' chkTv1 to chkTv9 are separate fields, not a control array, so code that walks them in order
    ''' must name each one or find it by name.
    ''' </summary>
    Friend WithEvents chkTv9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTv1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDupTv As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtProp As ControlTextBoxString.clase_TextBoxString
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is chosen, and SelectedValue is Nothing unless the box is
    ''' bound through DataSource and ValueMember, so both need checking before a number is read from
    ''' it.
    ''' </summary>
    Friend WithEvents cmbTpo As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkEnvCre As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnvCer As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnvPun As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPlu As System.Windows.Forms.Label
    Friend WithEvents chkNoFle As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents chkKio As System.Windows.Forms.CheckBox
    Friend WithEvents chkLibCon As System.Windows.Forms.CheckBox
    Friend WithEvents chkArqCaj As System.Windows.Forms.CheckBox
    Friend WithEvents fraAut As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' chk1 to chk8 are separate fields like chkTv1 to chkTv9, and the same applies to chkS1 to
    ''' chkS5, so a loop over either set must name each box.
    ''' </summary>
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkOefe As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtot As System.Windows.Forms.CheckBox
    Friend WithEvents chkOmasOpc As System.Windows.Forms.CheckBox
    Friend WithEvents chkOimp As System.Windows.Forms.CheckBox
    Friend WithEvents chkOreo As System.Windows.Forms.CheckBox
    Friend WithEvents chkOenv As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdupNot As System.Windows.Forms.CheckBox
    Friend WithEvents chkBingInv As System.Windows.Forms.CheckBox
    Friend WithEvents chkBpluAgo As System.Windows.Forms.CheckBox
    Friend WithEvents chkBcre As System.Windows.Forms.CheckBox
    Friend WithEvents chkBtraCta As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmasOpc As System.Windows.Forms.CheckBox
    Friend WithEvents chkBesEfe As System.Windows.Forms.CheckBox
    Friend WithEvents chkBadmMes As System.Windows.Forms.CheckBox
    Friend WithEvents chkBvtaTel As System.Windows.Forms.CheckBox
    Friend WithEvents chkBctaAut As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkBctaAbi As System.Windows.Forms.CheckBox
    Friend WithEvents chkBrep As System.Windows.Forms.CheckBox
    Friend WithEvents fraSec As System.Windows.Forms.GroupBox
    Friend WithEvents chkS5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkS4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkS3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkS2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkS1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoEnr As System.Windows.Forms.CheckBox
    Friend WithEvents lblPluX As System.Windows.Forms.Label
    ''' <summary>
    ''' A PictureBox only references its Image, and an Image loaded with Image.FromFile keeps its
    ''' file locked until the image is disposed.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' These ToolStripButtons do not take focus when clicked. A TextBox being edited keeps focus,
    ''' so its Validating event does not run before the button's Click handler.
    ''' </summary>
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkCliCre As System.Windows.Forms.CheckBox
    Friend WithEvents chkCorteVta As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrdNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRedPropInc As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GrupoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkExhPropEfe As System.Windows.Forms.CheckBox
#End Region

#Region "Declaraciones Generales"

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form. Each open connection holds a
    ''' pooled server connection, so close or dispose it before the form goes away.
    ''' </summary>
    Dim cnnBDPdv As SqlClient.SqlConnection
    ''' <summary>
    ''' SqlConnection.Open throws InvalidOperationException if the connection is already open, so
    ''' check State before reopening one of these shared fields.
    ''' </summary>
    Dim cnnBDPos As SqlClient.SqlConnection
    Dim cnnBDTab As SqlClient.SqlConnection
    Dim cnnBDRef As SqlClient.SqlConnection
    Dim cnnBDSum As SqlClient.SqlConnection
    Dim cnnBDTpo As SqlClient.SqlConnection
    Dim cnnBDPlu As SqlClient.SqlConnection
    Dim cnnBDBas As SqlClient.SqlConnection

    ''' <summary>
    ''' Fill opens the SelectCommand's connection if it is closed and closes it again afterwards,
    ''' but it leaves an already open connection open.
    ''' </summary>
    Dim dapBas As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Filling the same DataSet and table name again adds rows to the existing table, merging on
    ''' the primary key only if one is set, so the table must be cleared first to avoid duplicate
    ''' rows.
    ''' </summary>
    Dim dasBas As DataSet
    ''' <summary>
    ''' While a SqlDataReader is open, its connection accepts no other command unless MARS is
    ''' enabled. Close a reader on one of these connections before running another command on that
    ''' connection.
    ''' </summary>
    Dim darBas As SqlClient.SqlDataReader
    ''' <summary>
    ''' A SqlCommand runs on whatever connection its Connection property holds when it executes.
    ''' Reusing one with new CommandText keeps the last connection unless that property is
    ''' reassigned.
    ''' </summary>
    Dim cmdBas As SqlClient.SqlCommand
    Dim strBas As String
    ''' <summary>
    ''' A DataView filters and sorts its table without copying rows, so an edit to the table shows
    ''' in the view at once and a new RowFilter takes effect immediately.
    ''' </summary>
    Dim davBas As DataView
    Dim datBas As DataTable

    Dim dapPdv As SqlClient.SqlDataAdapter
    Dim cmdPdv As SqlClient.SqlCommand
    ''' <summary>
    ''' Closing a reader opened with CommandBehavior.CloseConnection also closes its connection;
    ''' without that flag the connection stays open after the reader is closed.
    ''' </summary>
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As DataSet
    Dim davPdv As DataView
    Dim datPdv As DataTable
    Dim strPdv As String

    ''' <summary>
    ''' The Tpo group has no reader or DataTable field, so its rows can reach these fields only
    ''' through dapTpo into dasTpo and davTpo.
    ''' </summary>
    Dim dapTpo As SqlClient.SqlDataAdapter
    Dim cmdTpo As SqlClient.SqlCommand
    Dim dasTpo As DataSet
    Dim davTpo As DataView
    Dim strTpo As String

    Dim dapPlu As SqlClient.SqlDataAdapter
    Dim cmdPlu As SqlClient.SqlCommand
    Dim darPlu As SqlClient.SqlDataReader
    Dim dasPlu As DataSet
    Dim davPlu As DataView
    Dim datPlu As DataTable
    Dim strPlu As String

    ''' <summary>
    ''' ExecuteScalar returns Nothing when the query yields no row and DBNull.Value when the first
    ''' column is NULL, so both need checking before a result is converted into a number such as
    ''' intSum.
    ''' </summary>
    Dim cmdSum As SqlClient.SqlCommand
    Dim strSum As String

    Dim dapRef As SqlClient.SqlDataAdapter
    Dim cmdRef As SqlClient.SqlCommand
    Dim darRef As SqlClient.SqlDataReader
    Dim dasRef As DataSet
    Dim davRef As DataView
    Dim datRef As DataTable
    Dim strRef As String

    Dim dapPos As SqlClient.SqlDataAdapter
    Dim cmdPos As SqlClient.SqlCommand
    Dim darPos As SqlClient.SqlDataReader
    Dim dasPos As DataSet
    Dim davPos As DataView
    Dim datPos As DataTable
    Dim strPos As String

    Dim dapTab As SqlClient.SqlDataAdapter
    Dim cmdTab As SqlClient.SqlCommand
    Dim darTab As SqlClient.SqlDataReader
    Dim dasTab As DataSet
    Dim davTab As DataView
    Dim datTab As DataTable
    Dim strTab As String

    Dim strDatos As String

    ''' <summary>
    ''' cmdDatos has no connection of its own name, so it runs on whichever connection above is
    ''' assigned to it.
    ''' </summary>
    Dim cmdDatos As SqlClient.SqlCommand

    ''' <summary>
    ''' Declared as Object, so a value type stored here, such as a MsgBoxResult, is boxed and keeps
    ''' its runtime type. Compare it with the enum member rather than with text.
    ''' </summary>
    Dim Respuesta As Object

    ''' <summary>
    ''' Class-level Boolean fields start as False and Integer fields start as 0, so a flag read
    ''' before it is set reads as False.
    ''' </summary>
    Dim bolExistePos As Boolean
    Dim bolExisteTab As Boolean
    Dim bolExisteLoc As Boolean
    Dim bolCamSeg As Boolean
    Dim bolExiste As Boolean

    Dim bolExistePlu As Boolean

    ''' <summary>
    ''' Counters at class level are shared by every method, so a method that calls another method
    ''' using the same counter inside its loop finds the counter changed when the call returns.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    ''' <summary>
    ''' Class-level String fields start as Nothing until they are assigned.
    ''' </summary>
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strTabX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strVecSeg As String
    Dim strVecPos As String
    Dim strNomCom As String
    Dim strPropIncSeg As String
    Dim strPropSeg As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intPanPre As Integer
    Dim intBascula As Integer
    Dim intSeccionSeg As Integer
    Dim intPosSvr As Integer
    ''' <summary>
    ''' Starts True, unlike the other Boolean fields, which start False.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strCveTab As String
    Dim strNomTab As String
    Dim strCodSegSeg As String
    Dim strCvePos As String
    Dim strTpoX As String
    Dim strVecAut As String
    ''' <summary>
    ''' Each Seg field shares its stem with a control or another field, such as strTabIniSeg with
    ''' txtTabIni and intPanPreSeg with intPanPre. They are separate storage, so changing one never
    ''' changes the other.
    ''' </summary>
    Dim strTabIniSeg As String
    Dim strTabPagSeg As String
    Dim strLocSeg As String
    Dim strRutSeg As String
    Dim strNomComSeg As String
    Dim strNomPosSeg As String
    Dim strForNotSeg As String
    Dim strPosX As String
    Dim strPropInc As String
    Dim strProp As String
    Dim strEmp As String
    Dim strDes As String
    Dim intPanPreSeg As Integer
    Dim intBasculaSeg As Integer
    Dim intSum As Integer
    Dim intSeccion As Integer
    Dim intCmbBasculaSeg As Integer
    Dim intPos As Integer
    Dim intTpo As Integer

    Dim intCRI As Integer
    Dim intPosAut As Integer
    Dim intTabAut As Integer
    Dim intPosReg As Integer
    Dim intTabReg As Integer
    Dim intCelReg As Integer
    Dim intAut As Integer
    Dim intJ As Integer

    Dim intMaxOpc As Integer

    ''' <summary>
    ''' The four menu items Carga_controles puts in slots 1 to 4.
    ''' </summary>
    Dim ctrlMenu(4) As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Decimal holds base-10 fractions exactly; for example 0.1 + 0.2 gives exactly 0.3, which
    ''' Double does not guarantee.
    ''' </summary>
    Dim decLimCta As Decimal
    ''' <summary>
    ''' Decimal equality compares value, not scale, so 10.50 and 10.5 compare equal when decLimCta
    ''' is tested against this field.
    ''' </summary>
    Dim decLimCtaSeg As Decimal

#End Region

End Class
