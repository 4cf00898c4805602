' Declares a Windows Forms window's controls and per-instance state: many labels, two group boxes,
' a tool strip, four tool strip buttons and a picture box. It also declares three groups of SQL
' Server objects, each with a connection, adapter, command, reader, dataset, view, table and query
' string, plus price, flag, counter and text fields. Construction runs every field initializer
' first, including strPathBtnCua, and then InitializeComponent. Dispose releases the components
' container and then the base form. Option Strict Off lets implicit narrowing conversions and late
' binding compile anywhere in this file.
Option Strict Off
Imports System.Data.SqlClient

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "
    ''' <summary>
    ''' Container for designer-registered components; Dispose only disposes it when disposing is
    ''' True and it is not Nothing, so a form that never got one still disposes cleanly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses; assigning a new control to one of
    ''' these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Field initializers, such as the New SqlConnection and DataSet objects below, run before this
    ''' body, so they already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With Just My Code enabled, the debugger steps over this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if components.Dispose throws.
        Try
            ' A False disposing means the call came from finalization, so other managed objects
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' All three connections are created without a connection string; each needs ConnectionString
    ''' set before Open succeeds.
    ''' </summary>
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPlu As New SqlConnection
    Private cnnBDTab As New SqlConnection

    ''' <summary>
    ''' darPdv starts as Nothing until a reader is assigned. A SqlConnection allows one open reader
    ''' at a time unless multiple active result sets are enabled, so a reader must be closed before
    ''' another command reads on the same connection.
    ''' </summary>
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable
    Private strPdv As String

    ''' <summary>
    ''' Same set of objects as the Pdv group, used with the Plu connection; darPlu also starts as
    ''' Nothing.
    ''' </summary>
    Private dapPlu As New SqlDataAdapter
    Private cmdPlu As New SqlCommand
    Private darPlu As SqlDataReader
    Private dasPlu As New DataSet
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private strPlu As String

    ''' <summary>
    ''' Same set of objects again, used with the Tab connection; darTab starts as Nothing.
    ''' </summary>
    Private dapTab As New SqlDataAdapter
    Private cmdTab As New SqlCommand
    Private darTab As SqlDataReader
    Private dasTab As New DataSet
    Private davTab As New DataView
    Private datTab As New DataTable
    Private strTab As String

    ''' <summary>
    ''' A command of its own, apart from the three groups, so it does not replace the CommandText of
    ''' cmdPdv, cmdPlu or cmdTab.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    ''' <summary>
    ''' Declared As Object, so under Option Strict Off it takes any value and converts implicitly
    ''' when assigned onward, failing only at run time if the conversion is impossible.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Booleans start False and Integers start 0 until code sets them.
    ''' </summary>
    Private bolExistePlu As Boolean
    Private bolExisteTab As Boolean
    Private bolStaTab As Boolean
    Private bolCamSeg As Boolean
    Private intI As Integer
    Private intK As Integer
    Private strCveBtn As String
    Private strMod As String
    Private strPanX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strModX As String
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    Private intInv As Integer
    Private intCRI As Integer
    Private intZ As Integer
    ''' <summary>
    ''' The only Boolean here that starts True.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' The nine decimals start at 0, not Nothing, so reading one before it is set yields 0.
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
    Private strVecPlu As String
    Private strMsg As String
    Private strVecSeg As String
    Private strNomLSeg As String
    Private strNomCSeg As String
    Private strTabSeg As String
    Private strInvSeg As String
    Private strModSeg As String
    Private strTabIvaSeg As String
    Private strTabMod As String
    Private strCvePlu As String
    Private strNomLx As String
    Private strNomCx As String
    Private strInvx As String
    Private strTabIva As String
    Private strVecPluDia As String
    ''' <summary>
    ''' String fields start as Nothing; string comparisons in Visual Basic treat Nothing as equal to
    ''' an empty string.
    ''' </summary>
    Private strP1Seg As String
    Private strP2Seg As String
    Private strP3Seg As String
    Private strP4Seg As String
    Private strP5Seg As String
    Private strP6Seg As String
    Private strP7Seg As String
    Private strP8Seg As String
    Private strP9Seg As String
    Private strP1 As String
    Private strP2 As String
    Private strP3 As String
    Private strP4 As String
    Private strP5 As String
    Private strP6 As String
    Private strP7 As String
    Private strP8 As String
    Private strP9 As String
    Private decP1 As Decimal
    Private decP2 As Decimal
    Private decP3 As Decimal
    Private decP4 As Decimal
    Private decP5 As Decimal
    Private decP6 As Decimal
    Private decP7 As Decimal
    Private decP8 As Decimal
    Private decP9 As Decimal
    Private decP1Seg As Decimal
    Private decP2Seg As Decimal
    Private decP3Seg As Decimal
    Private decP4Seg As Decimal
    Private decP5Seg As Decimal
    Private decP6Seg As Decimal
    Private decP7Seg As Decimal
    Private decP8Seg As Decimal
    Private decP9Seg As Decimal
    Private intInvSeg As Integer
    Private intPluDia As Integer
    Private intAut As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Starts at 3. It matches the upper bound of ctrlMenu below only because both are written as
    ''' 3; changing one does not change the other.
    ''' </summary>
    Private intMaxOpc As Integer = 3
    ''' <summary>
    ''' Visual Basic array bounds are upper indices, so ctrlMenu(3) holds four items, indices 0
    ''' through 3, and each starts as Nothing.
    ''' </summary>
    Private ctrlMenu(3) As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Evaluated once per form instance, while New runs and before InitializeComponent. It keeps
    ''' the first two characters of the current directory and appends the fixed folder. For example,
    ''' "D:\Apps\Pdv" gives "D:\SybeDex\Pdv\Botones\Cuadrados". A later change of the current
    ''' directory does not update this value. The result is only a drive root when the current
    ''' directory starts with a drive letter and colon.
    ''' </summary>
    Private strPathBtnCua As String = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Cuadrados"
End Class
