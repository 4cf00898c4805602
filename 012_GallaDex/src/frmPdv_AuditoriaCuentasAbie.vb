' A Windows Forms window that holds the state for an audit of open accounts: label, logo picture
' and grid-column controls, plus a set of SQL Server objects and working variables that live as
' long as the form. The other partial parts of the class use these fields. The constructor runs
' the designer setup. Dispose releases the designer's component container and then the base form.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AuditoriaCuentasAbie
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. The container is also Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of the class bind to these controls' events.
    ''' </summary>
    Friend WithEvents lblTit As System.Windows.Forms.Label
    ''' <summary>
    ''' Text columns for a DataGridView; their order and binding are set by the designer setup, not
    ''' here.
    ''' </summary>
    Friend WithEvents Can As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HorOrd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomPluL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotVta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ptr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Modif As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblCan As System.Windows.Forms.Label
    Friend WithEvents lblLin As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

#Region "Variables"
    ''' <summary>
    ''' Each connection is created with no connection string, so one must be assigned before Open.
    ''' Keeping separate connections, such as cnnBDCta and cnnBDCta2, allows two data readers to be
    ''' open at once, because one SqlConnection without MARS serves a single open reader.
    ''' </summary>
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDCta2 As New SqlConnection
    Dim cnnBDCdx2 As New SqlConnection
    Dim cnnBDPag2 As New SqlConnection

    Dim cnnBDPtr As New SqlConnection

    Dim cnnBDCdx As New SqlConnection
    Dim cnnBDPag As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDProSug As New SqlConnection
    Dim cnnBDDsc As New SqlConnection
    Dim cnnBDCla As New SqlConnection
    Dim cnnBDEmp As New SqlConnection
    Dim cnnBDCdxC As New SqlConnection
    ''' <summary>
    ''' The commands, adapters and the strSum SQL text are created empty here; their CommandText and
    ''' Connection must be set before they run.
    ''' </summary>
    Dim cmdSum As New SqlCommand
    Dim dapSum As New SqlDataAdapter

    Dim strSum As String

    Dim dapPtr As New SqlDataAdapter

    Dim cmdPtr As New SqlCommand
    ''' <summary>
    ''' The SqlDataReader fields have no New because a reader can only come from ExecuteReader. Each
    ''' reader stays tied to its connection until it is closed.
    ''' </summary>
    Dim darPtr As SqlDataReader
    Dim dasPtr As New DataSet
    Dim davPtr As New DataView
    Dim datPtr As New DataTable
    Dim strPtr As String

    ''' <summary>
    ''' Each suffix has the same set: adapter, command, reader, dataset, view, table and SQL text.
    ''' The DataSet, DataView and DataTable start empty and only fill when code loads them.
    ''' </summary>
    Dim dapCta As New SqlDataAdapter
    Dim cmdCta As New SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String

    ''' <summary>
    ''' The second set keeps its own objects, so filling it does not overwrite datCta or davCta.
    ''' </summary>
    Dim dapCta2 As New SqlDataAdapter
    Dim cmdCta2 As New SqlCommand
    Dim darCta2 As SqlDataReader
    Dim dasCta2 As New DataSet
    Dim davCta2 As New DataView
    Dim datCta2 As New DataTable
    Dim strCta2 As String

    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String

    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As New DataSet
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String

    Dim dapCdxC As New SqlDataAdapter
    Dim cmdCdxC As New SqlCommand
    Dim darCdxC As SqlDataReader
    Dim dasCdxC As New DataSet
    Dim davCdxC As New DataView
    Dim datCdxC As New DataTable
    Dim strCdxC As String

    Dim dapPag As New SqlDataAdapter
    Dim cmdPag As New SqlCommand
    Dim darPag As SqlDataReader
    Dim dasPag As New DataSet
    Dim davPag As New DataView
    Dim datPag As New DataTable
    Dim strPag As String

    Dim dapPag2 As New SqlDataAdapter
    Dim cmdPag2 As New SqlCommand
    Dim darPag2 As SqlDataReader
    Dim dasPag2 As New DataSet
    Dim davPag2 As New DataView
    Dim datPag2 As New DataTable
    Dim strPag2 As String

    Dim dapProSug As New SqlDataAdapter
    Dim cmdProSug As New SqlCommand
    Dim darProSug As SqlDataReader
    Dim dasProSug As New DataSet
    Dim davProSug As New DataView
    Dim datProSug As New DataTable
    Dim strProSug As String

    Dim dapDsc As New SqlDataAdapter
    Dim cmdDsc As New SqlCommand
    Dim darDsc As SqlDataReader
    Dim dasDsc As New DataSet
    Dim davDsc As New DataView
    Dim datDsc As New DataTable
    Dim strDsc As String

    Dim dapCla As New SqlDataAdapter
    Dim cmdCla As New SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As New DataSet
    Dim davCla As New DataView
    Dim datCla As New DataTable
    Dim strCla As String

    Dim dapEmp As New SqlDataAdapter
    Dim cmdEmp As New SqlCommand
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim strEmpX As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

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
    ''' Decimal keeps base-10 totals exact where Double would round, so sums of many amounts do not
    ''' drift.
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

    ''' <summary>
    ''' This is the only string here with a starting value; the others are Nothing until assigned.
    ''' </summary>
    Dim strDirZalvirio As String = "\BraveMex"

    Dim intPs1 As Integer
    Dim intPs2 As Integer
    Dim intPs3 As Integer
    Dim intPs4 As Integer
    Dim intPs5 As Integer
    Dim intI As Integer
    Dim intS As Integer
    Dim intPSup As Integer
    Dim intK As Integer
    Dim intPtr As Integer
    Dim intPtrNvo As Integer
    Dim intPtrPag As Integer
    Dim intSsl As Integer
    Dim decSubTot As Decimal
    Dim decProSug As Decimal

    Dim decTotDeb As Decimal
    Dim decTotDscCalc As Decimal
    Dim decTotClasif As Decimal
    Dim decPor As Decimal
    Dim strDes As String
    Dim strTot As String
    Dim strPluX As String
    Dim strPor As String
    Dim strFolTxt As String
    Dim strFechaG As String
    Dim strPluPagAnt As String
    Dim strNomC As String

    ''' <summary>
    ''' In VB the number gives the upper bound, so decTotCla(8) has 9 slots, indexes 0 through 8. An
    ''' index of 9 throws IndexOutOfRangeException.
    ''' </summary>
    Dim decTotCla(8) As Decimal
    Dim decTotSup(8) As Decimal

    ''' <summary>
    ''' With no As clause the variable is typed Object, so it can hold any result, such as a MsgBox
    ''' reply.
    ''' </summary>
    Dim Respuesta
    Dim decX As Decimal
    Dim strX As String
    Dim intX As String
    Dim intFolio As Integer
    Dim intPer As Integer
    Dim strPos As String
    Dim strLoc As String

    Dim strHor As String
    Dim strAbr As String
    Dim strCaj As String
    Dim strPlu1 As String
    Dim strNo1 As String
    Dim strPlu2 As String
    Dim strNo2 As String
    Dim strNumCta As String
    Dim strPath1 As String
    Dim decImp As Decimal
    Dim datFec As DateTime
    Dim dr1 As DataRow
    Dim dr3 As DataRow
    Dim bolInter As Boolean
    Dim bolSsl As Boolean
    Dim bolEmail As Boolean

#End Region

    ''' <summary>
    ''' Declared outside the Variables region but created with the form like the others, so it
    ''' starts as an empty table with no columns.
    ''' </summary>
    Dim datTabla As New DataTable

    ''' <summary>
    ''' InitializeComponent has to run first so the WithEvents controls exist before any code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
