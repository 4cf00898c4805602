' Declares the fields of a Windows Forms form: menu items and a toolbar, three tab pages, many
' text boxes, check boxes, combo boxes, numeric spinners and date pickers, and three DataGrids
' with their table and column styles. Below the controls, a region holds groups of ADO.NET objects
' that mostly follow one pattern per area (a connection, an adapter, a command, a reader, a
' DataSet, a DataView, a DataTable and the SQL text), followed by many scalar fields. Each field
' belongs to the form instance and is shared by every method of this partial class, so a value set
' while one handler runs is what the next handler reads. Connections and readers must be used in
' order: set the string on a closed connection, open it, and close each reader before that
' connection runs another command.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports ZXing
Imports ZXing.Datamatrix.Encoder

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to the field rather than to one object. Assigning a
    ''' different control to the field moves those handlers to the new control, and assigning
    ''' Nothing detaches them. Friend makes each control reachable from any code in the same
    ''' assembly, so other forms can read or change it directly.
    ''' </summary>
    Friend WithEvents TokenCashToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IniciaFolioSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramarHoraDeEnvíoDeReportesDeVentasYAuditoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramaciónDeImpresorasDeComandasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramarHorarioParaNoAplicarPuntosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificarVentasDelAñoAnteriorYMáximoDePersonasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignarMesasAZonasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ReservacionesToolStripMenuItem1 and ReservacionesToolStripMenuItem are two distinct fields.
    ''' A Handles clause on one does not fire for the other, so an edit must name the right one.
    ''' </summary>
    Friend WithEvents ReservacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeReservaciones2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReservacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResoluciónDePantallaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AuditarCertificadosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' TabPage1, TabPage2 and TabPage3 are separate fields. Declaration order sets neither the page
    ''' order nor which controls a page holds; both come from the Controls collections the controls
    ''' are added to.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Text on these boxes is always a String, while the rates and counts in the region below are
    ''' Decimal or Integer. Moving a value across needs a conversion, and CDec or CInt throw
    ''' InvalidCastException on text such as "abc", whereas Decimal.TryParse returns False instead
    ''' of throwing.
    ''' </summary>
    Friend WithEvents txtCmsDsc As System.Windows.Forms.TextBox
    Friend WithEvents txtSuc As System.Windows.Forms.TextBox
    Friend WithEvents txtImpSvr As System.Windows.Forms.TextBox
    Friend WithEvents txtFolSat As System.Windows.Forms.TextBox
    Friend WithEvents txtCmsGrl As System.Windows.Forms.TextBox
    Friend WithEvents txtQRCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCodSeg As System.Windows.Forms.TextBox
    Friend WithEvents txtCobExc As System.Windows.Forms.TextBox
    Friend WithEvents txtPunReq As System.Windows.Forms.TextBox
    Friend WithEvents txtHorCie As System.Windows.Forms.TextBox
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents txtCtaAut As System.Windows.Forms.TextBox
    Friend WithEvents txtSvrBak As System.Windows.Forms.TextBox
    Friend WithEvents txtTc As System.Windows.Forms.TextBox
    Friend WithEvents TxtHor1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHor2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents txtTkt As System.Windows.Forms.TextBox
    Friend WithEvents txtAbo As System.Windows.Forms.TextBox
    Friend WithEvents txtProPor As System.Windows.Forms.TextBox
    Friend WithEvents txtProDes As System.Windows.Forms.TextBox
    Friend WithEvents txtCar As System.Windows.Forms.TextBox
    Friend WithEvents txtDiaBak As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The suggestion boxes are declared out of number order (5, 4, 3, 2, 1) and interleaved with
    ''' txtP1 to txtP5. Declaration order does not set the tab order, which follows each control's
    ''' TabIndex.
    ''' </summary>
    Friend WithEvents txtProSug5 As System.Windows.Forms.TextBox
    Friend WithEvents txtProSug4 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtProSug3 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtP5 As System.Windows.Forms.TextBox
    Friend WithEvents txtProSug2 As System.Windows.Forms.TextBox
    Friend WithEvents txtP4 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtProSug1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtP2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen, so code that reads
    ''' this or the other combo boxes must allow for that case before indexing their items.
    ''' </summary>
    Friend WithEvents cmbTieAir As System.Windows.Forms.ComboBox
    Friend WithEvents fraModImp As System.Windows.Forms.GroupBox
    Friend WithEvents btnRem As System.Windows.Forms.Button
    Friend WithEvents btnPos As System.Windows.Forms.Button
    Friend WithEvents txtRutImp As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is Decimal and must stay within Minimum and Maximum. Assigning a value
    ''' outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents nupKio As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPswKio As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is a plain Boolean. CheckState adds Indeterminate only when ThreeState is True, and
    ''' in that state Checked still reads True.
    ''' </summary>
    Friend WithEvents chkSolo91Tc As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkAgrCB As System.Windows.Forms.CheckBox
    Friend WithEvents lblSuc As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' ValueChanged fires when Value is set from code as well as when the user spins the control,
    ''' so loading a value into nud1 or nud2 also runs any handler bound to it.
    ''' </summary>
    Friend WithEvents nud2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nud1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblS8 As System.Windows.Forms.Label
    Friend WithEvents lblS7 As System.Windows.Forms.Label
    Friend WithEvents lblS6 As System.Windows.Forms.Label
    Friend WithEvents lblS5 As System.Windows.Forms.Label
    Friend WithEvents lblS4 As System.Windows.Forms.Label
    Friend WithEvents lblS3 As System.Windows.Forms.Label
    Friend WithEvents lblS2 As System.Windows.Forms.Label
    Friend WithEvents lblS1 As System.Windows.Forms.Label
    ''' <summary>
    ''' btnS1 to btnS8 and lblS1 to lblS8 are sixteen separate fields, and nothing in their
    ''' declarations groups them. Code that walks them by number must first place them in something
    ''' like the ctrlBtnS and ctrlLblS arrays, where the ReDim bound is an upper index: ReDim
    ''' ctrlBtnS(7) gives the eight slots 0 to 7.
    ''' </summary>
    Friend WithEvents btnS8 As System.Windows.Forms.Button
    Friend WithEvents btnS7 As System.Windows.Forms.Button
    Friend WithEvents btnS6 As System.Windows.Forms.Button
    Friend WithEvents btnS5 As System.Windows.Forms.Button
    Friend WithEvents btnS4 As System.Windows.Forms.Button
    Friend WithEvents btnS3 As System.Windows.Forms.Button
    Friend WithEvents btnS2 As System.Windows.Forms.Button
    Friend WithEvents btnS1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtLicCer As System.Windows.Forms.TextBox
    Friend WithEvents txtLicPun As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well as the date. Comparing or storing it as a
    ''' plain date needs .Date to drop the time.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAcumPun As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents fraPunPor As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg3 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGridTableStyle only takes effect when its MappingName matches the name of the bound
    ''' table. If it does not match, the grid shows default columns and these styles are ignored.
    ''' </summary>
    Friend WithEvents grdPunPor As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A table style is used only after it is added to a grid's TableStyles collection. The numbers
    ''' in DataGridTableStyle1, 2 and 3 tie none of them to a particular grid; that link comes only
    ''' from the collection each one is added to.
    ''' </summary>
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtPun3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPor3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' With the default DropDown style, a ComboBox accepts typed text that matches no item, so its
    ''' Text can differ from SelectedItem. Only the DropDownList style limits it to the listed
    ''' items.
    ''' </summary>
    Friend WithEvents cmbPunPor As System.Windows.Forms.ComboBox
    Friend WithEvents fraCatPor As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg1 As System.Windows.Forms.Label
    Friend WithEvents grdCatPor As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtPor As System.Windows.Forms.TextBox
    Friend WithEvents cmbCatPor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCanjPun As System.Windows.Forms.ComboBox
    Friend WithEvents fraPunImp As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents grdPunImp As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtPun As System.Windows.Forms.TextBox
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents cmbPunImp As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Value must stay between MinDate and MaxDate or the assignment throws
    ''' ArgumentOutOfRangeException. Date's default value lies below DateTimePicker.MinDate, so
    ''' assigning an unset Date field such as datFecVta to Value throws.
    ''' </summary>
    Friend WithEvents dtpFecVta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is Decimal, and CInt rounds halves to the even neighbour, so 2.5 becomes 2 and 3.5
    ''' becomes 4 when this value is copied into an Integer field such as intMinImp.
    ''' </summary>
    Friend WithEvents nudMinImp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Setting Checked from code raises CheckedChanged just as a click does. Any Handles routine on
    ''' these check boxes therefore also runs while values are being loaded, unless it guards
    ''' against that.
    ''' </summary>
    Friend WithEvents ChkNoArq As System.Windows.Forms.CheckBox
    Friend WithEvents chkEfeCaj As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoImp09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorTab As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorGpo As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorIns As System.Windows.Forms.CheckBox
    Friend WithEvents chkActCto As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorRec As System.Windows.Forms.CheckBox
    Friend WithEvents chkCieAut As System.Windows.Forms.CheckBox
    Friend WithEvents chkReEnv As System.Windows.Forms.CheckBox
    Friend WithEvents chkIniFol As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoCieCtaAbi As System.Windows.Forms.CheckBox
    Friend WithEvents chkActLin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrgImp As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkTodEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolArq As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnvRep As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomSuc As System.Windows.Forms.CheckBox
    Friend WithEvents chkPorLoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEsTab As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoBakNotas As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoImp As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAbrCaj92 As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabEPT As System.Windows.Forms.CheckBox
    Friend WithEvents chkEpTip As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdi As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoIvaPun As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolDoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalVen As System.Windows.Forms.CheckBox
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents chkResMes As System.Windows.Forms.CheckBox
    Friend WithEvents lblImp2 As System.Windows.Forms.Label
    Friend WithEvents lblImp1 As System.Windows.Forms.Label
    Friend WithEvents chkImpCie As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnr2da As System.Windows.Forms.CheckBox
    Friend WithEvents chkCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkNip As System.Windows.Forms.CheckBox
    Friend WithEvents chkMskPun As System.Windows.Forms.CheckBox
    Friend WithEvents chkEstPun As System.Windows.Forms.CheckBox
    Friend WithEvents chkMskCer As System.Windows.Forms.CheckBox
    Friend WithEvents chkCtaAlfa As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolHueDig As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolEfeArq As System.Windows.Forms.CheckBox
    Friend WithEvents picTmr As System.Windows.Forms.PictureBox
    Friend WithEvents chkBakEsp As System.Windows.Forms.CheckBox
    Friend WithEvents chkValPun As System.Windows.Forms.CheckBox
    Friend WithEvents chkValCer As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoUno As System.Windows.Forms.CheckBox
    Friend WithEvents chkCmdCon As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkNoAgr As System.Windows.Forms.CheckBox
    Friend WithEvents chkNbRss As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhNotCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkIniSvrImp As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoActImg As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomCE As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhDatEnCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoDatGrl As System.Windows.Forms.CheckBox
    Friend WithEvents chkSvrCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoValRfc As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhNomAsig As System.Windows.Forms.CheckBox
    Friend WithEvents chkTodSuc As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlat As System.Windows.Forms.CheckBox
    Friend WithEvents chkCmdSepNot As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoCmdCons As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoSal As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoCms As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhTipEnCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkIvaNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkAgrCmb As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhTipEnNot As System.Windows.Forms.CheckBox
    Friend WithEvents chkBonCms As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpAdi As System.Windows.Forms.CheckBox
    Friend WithEvents chkIniEnrAlt As System.Windows.Forms.CheckBox
    Friend WithEvents chkBKnoVta As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhNomAsigCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnrAlt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlert As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnvRepAud As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhSuc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEyS As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkPdvC As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents chkExhBit As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdCnt As System.Windows.Forms.CheckBox
    Friend WithEvents chkCieMan As System.Windows.Forms.CheckBox
    Friend WithEvents chkBDCer As System.Windows.Forms.CheckBox
    Friend WithEvents chkLibCon As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhVta As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdCxp As System.Windows.Forms.CheckBox
    Friend WithEvents chkBDRec As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkBDRfc As System.Windows.Forms.CheckBox
    Friend WithEvents chkBDAvt As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdOpe As System.Windows.Forms.CheckBox
    Friend WithEvents chkBDAnv As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkBdCxc As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A column style applies only when its MappingName equals a column name in the bound table.
    ''' ImpPI, PunPI and CvePI; Porc and Cve; and PorPP, PunPP and CvePP are three groups of such
    ''' styles, all of the same type.
    ''' </summary>
    Friend WithEvents ImpPI As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PunPI As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvePI As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Porc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorPP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PunPP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvePP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkNoDocZro As System.Windows.Forms.CheckBox
    Friend WithEvents MensajesEnOperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DataGridTextBoxColumn1 to DataGridTextBoxColumn8 are eight more columns of that same type.
    ''' Their numbers say nothing about which grid or table style they belong to.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn3 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn4 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn5 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn6 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn7 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn8 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkResEys As System.Windows.Forms.CheckBox

#Region "Declaraciones"
    ''' <summary>
    ''' Each name in this list is its own SqlConnection, and all are typed by the single trailing
    ''' As. Class-level Dim makes them Private to each form instance, so a new instance starts with
    ''' every one of these Nothing.
    ''' </summary>
    Dim cnnBDPdv, cnnBDEmp, cnnBDTab, cnnBDTip, cnnBDmr As SqlConnection
    ''' <summary>
    ''' Connections with an identical connection string draw from one pool, which holds 100 by
    ''' default. Close returns the underlying link to that pool, while a connection left open keeps
    ''' its slot, so many of these fields open at once can exhaust the pool and make Open time out.
    ''' </summary>
    Dim cnnBDSuc, cnnBDCatPor, cnnBDPunImp, cnnBDPunPor, cnnBDCer As SqlConnection
    Dim cnnBDVip, cnnBDRfc, cnnBDOpe, cnnBDNom, cnnBDCxc, cnnBDAnv, cnnBDAvt, cnnBDPos As SqlConnection
    Dim cnnBDSum, cnnBDWeb As SqlConnection
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. Running another command on the
    ''' same connection while a reader is open fails unless the connection string enables MARS.
    ''' </summary>
    Dim dapPdv As SqlDataAdapter, cmdPdv As SqlCommand, darPdv As SqlDataReader, dasPdv As DataSet, davPdv As DataView
    ''' <summary>
    ''' A DataView is a live view over one DataTable: rows added to or deleted from the table appear
    ''' in the view. RowFilter and Sort on the view change only what the view exposes, never the
    ''' table itself.
    ''' </summary>
    Dim datPdv As DataTable, strPdv As String
    ''' <summary>
    ''' cmdSum and strSum pair a command with its SQL text and have no adapter, reader or table of
    ''' their own.
    ''' </summary>
    Dim cmdSum As SqlCommand, strSum As String
    ''' <summary>
    ''' SqlDataAdapter.Fill opens a closed connection and closes it afterwards, but leaves an
    ''' already open connection open. Calling Fill twice into the same table without clearing it
    ''' adds the rows again, unless the table has a primary key to merge on.
    ''' </summary>
    Dim dapCatPor As SqlDataAdapter, cmdCatPor As SqlCommand, darCatPor As SqlDataReader, dasCatPor As DataSet, davCatPor As DataView
    Dim datCatPor As DataTable, strCatPor As String

    Dim dapEmp As SqlDataAdapter, cmdEmp As SqlCommand, darEmp As SqlDataReader, dasEmp As DataSet, davEmp As DataView
    Dim datEmp As DataTable, strEmp As String

    Dim dapPunImp As SqlDataAdapter, cmdPunImp As SqlCommand, darPunImp As SqlDataReader, dasPunImp As DataSet, davPunImp As DataView
    Dim datPunImp As DataTable, strPunImp As String

    Dim dapPunPor As SqlDataAdapter, cmdPunPor As SqlCommand, darPunPor As SqlDataReader, dasPunPor As DataSet, davPunPor As DataView
    Dim datPunPor As DataTable, strPunPor As String
    Dim dapTip As SqlDataAdapter, cmdTip As SqlCommand, darTip As SqlDataReader, dasTip As DataSet, davTip As DataView
    Dim datTip As DataTable, strTip As String

    Dim dapTab As SqlDataAdapter, cmdTab As SqlCommand, darTab As SqlDataReader, dasTab As DataSet, davTab As DataView
    Dim datTab As DataTable, strTab As String

    Dim dapSuc As SqlDataAdapter, cmdSuc As SqlCommand, darSuc As SqlDataReader, dasSuc As DataSet, davSuc As DataView
    Dim datSuc As DataTable, strSuc As String

    ''' <summary>
    ''' Unlike the neighbouring groups, the Alm group has no DataView or DataTable field, so its
    ''' results are held only in dasAlm or read through darAlm.
    ''' </summary>
    Dim dapAlm As SqlDataAdapter, cmdAlm As SqlCommand, darAlm As SqlDataReader, dasAlm As DataSet
    Dim strAlm As String
    Dim dapPos As SqlDataAdapter, cmdPos As SqlCommand, darPos As SqlDataReader, dasPos As DataSet, davPos As DataView
    Dim datPos As DataTable, strPos As String
    Dim strPrm As String, dapPrm As SqlDataAdapter
    ''' <summary>
    ''' A SqlConnection only accepts a new ConnectionString while it is closed. Changing the target
    ''' of an open connection throws InvalidOperationException, so close it before reassigning from
    ''' these strings.
    ''' </summary>
    Dim StrCnx1 As String, StrCnx2 As String, strCnxBDmr As String
    ''' <summary>
    ''' ExecuteReader needs an open connection. Passing CommandBehavior.CloseConnection makes
    ''' closing darDatos also close that connection.
    ''' </summary>
    Dim cmdDatos As SqlCommand, darDatos As SqlDataReader, strDatos As String
    ''' <summary>
    ''' ExecuteScalar returns only the first column of the first row. It gives Nothing when no row
    ''' comes back and DBNull.Value when that cell is NULL, so casting its result straight to a
    ''' number fails in both cases.
    ''' </summary>
    Dim dapVersion As SqlDataAdapter, dasVersion As DataSet, cmdVersion As SqlCommand, darVersion As SqlDataReader, strVersion As String

    ''' <summary>
    ''' Boolean fields start False and Decimal and Integer fields start at 0 on each new form
    ''' instance. String fields start as Nothing, not as an empty string.
    ''' </summary>
    Dim bolExiste As Boolean, bolExisteTab As Boolean, bolCamSeg As Boolean, bolPsw As Boolean
    Dim bolExisteSuc As Boolean, bolCatPor As Boolean, bolPunImp As Boolean, bolError As Boolean
    Dim strPf As String, strMsg As String, strVecSeg As String, strCveTab As String
    ''' <summary>
    ''' Rates, amounts and percentages are kept as Decimal, which holds base-ten fractions exactly.
    ''' For example, 0.1 + 0.2 equals 0.3 in Decimal but not in Double.
    ''' </summary>
    Dim strTabPagA As String, strNotA As String, strArchivo As String, strForNotA As String, decTcA As Decimal, decCobExc As Decimal
    ''' <summary>
    ''' Math.Round on a Decimal rounds halves to even by default: 2.345 rounded to two places gives
    ''' 2.34, while MidpointRounding.AwayFromZero gives 2.35.
    ''' </summary>
    Dim decCobExcSeg As Decimal, decPorIva As Decimal, decPorIvaSeg As Decimal, decCobExcA As Decimal
    Dim decPor As Decimal, decImp As Decimal
    Dim strDirZalvirio As String, strDirRep As String
    ''' <summary>
    ''' Only Respuesta is Object. In a VB declarator list a name without its own As takes the type
    ''' of the next As, so intCtaAut, intCtaAutA and intColor are all Integer.
    ''' </summary>
    Dim Respuesta As Object, intCtaAut, intCtaAutA, intColor As Integer
    ''' <summary>
    ''' intJ and intI are form-level fields, not locals. A loop in one method that calls another
    ''' method using the same counter finds its index changed when that call returns.
    ''' </summary>
    Dim bolExisteAlm As Boolean, bolExistePos As Boolean, intJ As Integer, intCtaAutSeg As Integer
    ''' <summary>
    ''' These Integers are 32-bit, with a ceiling of 2,147,483,647. With VB's default overflow
    ''' checking, going past it throws OverflowException instead of wrapping around.
    ''' </summary>
    Dim intI As Integer, intFolSat As Integer, intFolSatSeg As Integer, intPun As Integer, intTktSeg As Integer, intCnxAvt As Integer
    ''' <summary>
    ''' The / operator returns Double even for two Integers, so 7 / 2 is 3.5, and storing that in an
    ''' Integer field rounds it to 4. The \ operator divides and truncates, giving 3.
    ''' </summary>
    Dim intMinImp As Integer, intMax As Integer

    Dim strVecSup As String, strVecSupA As String
    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until assigned or ReDim'd.
    ''' Indexing them before that throws NullReferenceException.
    ''' </summary>
    Dim ctrlBtnS() As Control, ctrlLblS() As Control
    ''' <summary>
    ''' These are kept as String, so = and &lt; compare text character by character: "10" &lt; "9"
    ''' is True. Numeric order needs a conversion first.
    ''' </summary>
    Dim strHor As String, strMin As String, strHorCie As String, strPsw As String
    ''' <summary>
    ''' Many fields here come in pairs whose names differ only by a Seg or A suffix, such as decTcA
    ''' and decTcSeg, or strCar and strCarSeg. The pairing is by name only; nothing in the
    ''' declarations ties one to the other.
    ''' </summary>
    Dim strPorcPropInc As String, strImpSvrSeg As String, strLicZalvirio As String, decTcSeg As Decimal
    Dim decPor3 As Decimal, strTabPagSeg As String, strForNotSeg As String, strVecSupSeg As String
    Dim strNomTip As String, strFolSat As String, strHorCieSeg As String, strPorcPropIncSeg As String
    Dim strAdmMin1Seg As String, strAdmMin2Seg As String, strCodSegSeg As String
    Dim strMetCanjPunSeg As String, strMetAcumPunSeg As String, strFechaG As String
    ''' <summary>
    ''' Multiplying a Decimal by a Double literal such as 0.15 makes the whole expression Double.
    ''' Keeping every operand Decimal, as in 250D * 15D / 100D, gives exactly 37.5.
    ''' </summary>
    Dim strTabPag As String, strForNot As String, decCmsGrl As Decimal, decCms1 As Decimal, decCms2 As Decimal, decCms3 As Decimal
    Dim decCmsDsc As Decimal, decCmsGrlSeg As Decimal, decPorPro As Decimal, decPropPorcSeg As Decimal, decCmsDscSeg As Decimal
    Dim strCmsGrlSeg As String, strCms1Seg As String, strCms2Seg As String, strCms3Seg As String
    Dim strCmsDscSeg As String, strNumSucSeg As String, strSvrCerSeg As String, strSvrRecSeg As String, strSvrOpeSeg As String
    Dim strSvrBakSeg As String, strSvrAnvSeg As String, strSvrAvtSeg As String, strHor1Seg As String, strHor2Seg As String
    Dim strFueSeg As String, strRutImp As String, strSvrNomSeg As String, strSvrCxcSeg As String, strLicBd As String
    Dim strPosSeg As String, strCvePos As String, strPath As String, strVecPos As String, strVecEmp As String, strCve As String
    Dim strSvrRfcSeg As String, strPs1Seg As String, strPs2Seg As String, strPs3Seg As String, strPs4Seg As String, strPs5Seg As String
    Dim strPropDesSeg As String, strCar As String, strAbo As String, strCarSeg As String, strAboSeg As String, strMinImpSeg As String
    ''' <summary>
    ''' strQRcode is typed Object despite its prefix. Whatever is assigned is stored as is, and a
    ''' String is only produced when something converts it.
    ''' </summary>
    Dim strLicCer As String, strLicPun As String, strQRcode As Object, strFuente As String
    Dim intPunReqSeg As Integer, intDiaBakSeg As Integer, intPos As Integer, intRem As Integer
    ''' <summary>
    ''' These start at 0, which is neither a valid day nor a valid month. Building a Date from them
    ''' before they are set throws ArgumentOutOfRangeException.
    ''' </summary>
    Dim intDia As Integer, intMes As Integer, intAno As Integer, intPun3 As Integer, intSeg As Integer
    ''' <summary>
    ''' Date is a value type, so datFecVtaSeg can never hold Nothing. Assigning Nothing to it stores
    ''' the type's default value instead.
    ''' </summary>
    Dim datFecVtaSeg As Date, bolPunPor As Boolean, bolMsg As Boolean, intAut As Integer, intMaxOpc As Integer
    ''' <summary>
    ''' ctrlMenu has no bounds here either and stays Nothing until it is assigned or ReDim'd.
    ''' datFecVta and datFecVtaSeg start at Date's default of 1/1/0001 until something sets them.
    ''' </summary>
    Dim ctrlMenu() As ToolStripMenuItem, datFecVta As Date
#End Region

End Class
