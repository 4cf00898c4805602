' Declares the Windows Forms form frmPdv_AuditoriaCuentasCerr and the fields its code works with,
' spread across partial class parts. The designer region holds a constructor that runs the
' designer's InitializeComponent, a Dispose override that releases the components container, and
' the grid columns, labels and picture box as WithEvents fields. After that come repeated groups
' of ADO.NET objects: a SqlConnection per group, and an adapter, command, reader, DataSet,
' DataView, DataTable and query string for each. Loose decimals, integers, strings, arrays and
' flags act as shared scratch state between calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AuditoriaCuentasCerr
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base Form constructor runs first, so the window exists before InitializeComponent
    ''' assigns the control fields; until that call returns, every WithEvents field below is still
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when components.Dispose throws, so the base
        ' form is always released.
        Try
            ' When disposing is False the call comes from finalization, and other managed objects
            ' must not be touched then, so only the base class is disposed.
            If disposing Then
                ' The components container may never have been created, so it is checked before
                ' use.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' The base Form releases its window handle and child controls here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets the form's methods attach to column events through Handles
    ''' clauses; the field is assigned when InitializeComponent creates the column.
    ''' </summary>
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
    ''' <summary>
    ''' Labels on the form; like the columns, they stay Nothing until InitializeComponent runs.
    ''' </summary>
    Friend WithEvents lblFolio As System.Windows.Forms.Label
    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents Can As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HorOrd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomPluL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotVta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ptr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Plu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Modif As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The unqualified PictureBox type needs System.Windows.Forms to be imported at project level.
    ''' </summary>
    Friend WithEvents PicLogo As PictureBox

#End Region

    ''' <summary>
    ''' Each connection starts closed and has no ConnectionString, so one must be set before Open.
    ''' Separate connections matter because an open SqlDataReader keeps its connection busy unless
    ''' multiple active result sets are enabled, so two groups can read at the same time only on
    ''' different connections.
    ''' </summary>
    Private cnnBDCta As New System.Data.SqlClient.SqlConnection
    Private cnnBDCta2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDPag2 As New System.Data.SqlClient.SqlConnection
    Private cnnBDPtr As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDPag As New System.Data.SqlClient.SqlConnection
    Private cnnBDSum As New System.Data.SqlClient.SqlConnection
    Private cnnBDProSug As New System.Data.SqlClient.SqlConnection
    Private cnnBDDsc As New System.Data.SqlClient.SqlConnection
    Private cnnBDCla As New System.Data.SqlClient.SqlConnection
    Private cnnBDEmp As New System.Data.SqlClient.SqlConnection
    Private cnnBDCdxC As New System.Data.SqlClient.SqlConnection

    ''' <summary>
    ''' This group has a command, an adapter and a query string, but no reader, DataSet or DataView
    ''' like the later groups.
    ''' </summary>
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private dapSum As New System.Data.SqlClient.SqlDataAdapter
    Private strSum As String

    ''' <summary>
    ''' Every group from here follows one layout. The reader has no New because SqlDataReader can
    ''' only come from ExecuteReader. The DataView holds no rows until its Table is set. The adapter
    ''' fills only the DataSet or DataTable it is given.
    ''' </summary>
    Private dapPtr As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPtr As New System.Data.SqlClient.SqlCommand
    Private darPtr As System.Data.SqlClient.SqlDataReader
    Private dasPtr As New System.Data.DataSet
    Private davPtr As New System.Data.DataView
    Private datPtr As New System.Data.DataTable
    Private strPtr As String

    Private dapCta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta As New System.Data.SqlClient.SqlCommand
    Private darCta As System.Data.SqlClient.SqlDataReader
    Private dasCta As New System.Data.DataSet
    Private davCta As New System.Data.DataView
    Private datCta As New System.Data.DataTable
    Private strCta As String

    Private dapCta2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta2 As New System.Data.SqlClient.SqlCommand
    Private darCta2 As System.Data.SqlClient.SqlDataReader
    Private dasCta2 As New System.Data.DataSet
    Private davCta2 As New System.Data.DataView
    Private datCta2 As New System.Data.DataTable
    Private strCta2 As String

    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private dasCdx As New System.Data.DataSet
    Private davCdx As New System.Data.DataView
    Private datCdx As New System.Data.DataTable
    Private strCdx As String

    Private dapCdx2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx2 As New System.Data.SqlClient.SqlCommand
    Private darCdx2 As System.Data.SqlClient.SqlDataReader
    Private dasCdx2 As New System.Data.DataSet
    Private davCdx2 As New System.Data.DataView
    Private datCdx2 As New System.Data.DataTable
    Private strCdx2 As String

    Private dapCdxC As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdxC As New System.Data.SqlClient.SqlCommand
    Private darCdxC As System.Data.SqlClient.SqlDataReader
    Private dasCdxC As New System.Data.DataSet
    Private davCdxC As New System.Data.DataView
    Private datCdxC As New System.Data.DataTable
    Private strCdxC As String

    Private dapPag As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPag As New System.Data.SqlClient.SqlCommand
    Private darPag As System.Data.SqlClient.SqlDataReader
    Private dasPag As New System.Data.DataSet
    Private davPag As New System.Data.DataView
    Private datPag As New System.Data.DataTable
    Private strPag As String

    Private dapPag2 As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPag2 As New System.Data.SqlClient.SqlCommand
    Private darPag2 As System.Data.SqlClient.SqlDataReader
    Private dasPag2 As New System.Data.DataSet
    Private davPag2 As New System.Data.DataView
    Private datPag2 As New System.Data.DataTable
    Private strPag2 As String

    Private dapProSug As New System.Data.SqlClient.SqlDataAdapter
    Private cmdProSug As New System.Data.SqlClient.SqlCommand
    Private darProSug As System.Data.SqlClient.SqlDataReader
    Private dasProSug As New System.Data.DataSet
    Private davProSug As New System.Data.DataView
    Private datProSug As New System.Data.DataTable
    Private strProSug As String

    Private dapDsc As New System.Data.SqlClient.SqlDataAdapter
    Private cmdDsc As New System.Data.SqlClient.SqlCommand
    Private darDsc As System.Data.SqlClient.SqlDataReader
    Private dasDsc As New System.Data.DataSet
    Private davDsc As New System.Data.DataView
    Private datDsc As New System.Data.DataTable
    Private strDsc As String

    Private dapCla As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCla As New System.Data.SqlClient.SqlCommand
    Private darCla As System.Data.SqlClient.SqlDataReader
    Private dasCla As New System.Data.DataSet
    Private davCla As New System.Data.DataView
    Private datCla As New System.Data.DataTable
    Private strCla As String

    Private dapEmp As New System.Data.SqlClient.SqlDataAdapter
    Private cmdEmp As New System.Data.SqlClient.SqlCommand
    Private darEmp As System.Data.SqlClient.SqlDataReader
    Private dasEmp As New System.Data.DataSet
    Private davEmp As New System.Data.DataView
    Private datEmp As New System.Data.DataTable
    ''' <summary>
    ''' The query string for this group is named strEmpX, not strEmp, so search for that name when
    ''' tracing it.
    ''' </summary>
    Private strEmpX As String

    ''' <summary>
    ''' This command is not tied to a connection; its Connection must be assigned before it
    ''' executes.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand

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
    ''' Decimal fields start at 0, so running totals built here keep values from earlier use unless
    ''' they are reset.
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
    Private intTem As Integer
    Private intJ As Integer
    ''' <summary>
    ''' This is the only string here with a starting value; every other String field starts as
    ''' Nothing.
    ''' </summary>
    Private strDirZalvirio As String = "\Ejemplo Software"
    Private intPs1 As Integer
    Private intPs2 As Integer
    Private intPs3 As Integer
    Private intPs4 As Integer
    Private intPs5 As Integer
    Private intI As Integer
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
    ''' In VB the 8 is the upper bound, so each array has 9 elements, indexed 0 through 8.
    ''' </summary>
    Private decTotCla(8) As Decimal
    Private decTotSup(8) As Decimal
    ''' <summary>
    ''' Declared As Object, so anything stored here is late-bound.
    ''' </summary>
    Private Respuesta As Object
    Private decX As Decimal
    Private strX As String
    ''' <summary>
    ''' Typed String, so despite its prefix this field holds text, not an Integer.
    ''' </summary>
    Private intX As String
    Private intFolio As Integer
    Private intPer As Integer
    Private strPos As String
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
    Private decImp As Decimal
    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue, the first day of year 1.
    ''' </summary>
    Private datFec As DateTime
    ''' <summary>
    ''' Both row fields start as Nothing and must be given a row from an existing table before any
    ''' column is read.
    ''' </summary>
    Private dr1 As System.Data.DataRow
    Private dr3 As System.Data.DataRow
    ''' <summary>
    ''' Boolean flags start as False.
    ''' </summary>
    Private bolInter As Boolean
    Private bolSsl As Boolean
    Private bolEmail As Boolean
    ''' <summary>
    ''' This table starts with no columns or rows; columns must be added or filled in before rows
    ''' can be stored.
    ''' </summary>
    Private datTabla As New System.Data.DataTable
End Class
