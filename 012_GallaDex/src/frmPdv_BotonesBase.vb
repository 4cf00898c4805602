' Declares the controls and form-wide state for a Windows Forms window, with the designer's
' Dispose override releasing its component container. The fields set up three separate SQL Server
' connections. Two full data-access sets (adapter, dataset, reader, command, query string, view
' and table) carry the prefixes Bas and BotBas, and a lighter Datos command/adapter pair sits
' beside them. A group of 51-slot arrays of buttons and strings follows. All of these are instance
' fields created when the form is constructed, so every method of this partial class shares them
' rather than passing them as parameters.
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if disposing the container throws, so
        ' the base cleanup still happens.
        Try
            ' The container is disposed only on the explicit path (disposing True) and only if it
            ' was created. When called from a finalizer, disposing is False and managed objects
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses. Assigning a
    ''' new control to one of these fields moves its handlers to that control.
    ''' </summary>
    Friend WithEvents chkTxt As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pic0 As System.Windows.Forms.PictureBox
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDup As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fraInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Info As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fraNota As System.Windows.Forms.GroupBox
    Friend WithEvents btn0004 As System.Windows.Forms.Button
    Friend WithEvents btn0117 As System.Windows.Forms.Button
    Friend WithEvents chkBtnOrig As System.Windows.Forms.CheckBox
    Friend WithEvents cmbNegBla As System.Windows.Forms.ComboBox
    Friend WithEvents lblTamLet As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTamLet As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbNorNeg As System.Windows.Forms.ComboBox
    Friend WithEvents lblNorNeg As System.Windows.Forms.Label
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents btn0225 As System.Windows.Forms.Button
    Friend WithEvents BtnExp As System.Windows.Forms.Button
    Friend WithEvents btnImp As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TecladoNuméricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesCuentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesOrdenarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtrosBotonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Each connection starts with an empty connection string, so one must be assigned before Open
    ''' is called.
    ''' </summary>
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDBotBas As New SqlConnection

    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    ''' <summary>
    ''' SqlDataReader has no public constructor, so these stay Nothing until a command's
    ''' ExecuteReader supplies one.
    ''' </summary>
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapBotBas As New SqlDataAdapter
    Dim dasBotBas As New DataSet
    Dim darBotBas As SqlDataReader
    Dim cmdBotBas As New SqlCommand
    Dim strBotBas As String
    Dim davBotBas As New DataView
    Dim datBotBas As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter

    Dim ofd As New OpenFileDialog
    ''' <summary>
    ''' This is evaluated once, at construction. Mid takes the first two characters of the current
    ''' directory, so a current directory of C:\Apps\Pdv gives C:\KalvoraDocs\Pdv\Botones\Base on
    ''' that same drive. Changing the working directory later does not update it.
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir, 1, 2) & "\KalvoraDocs\Pdv\Botones\Base"
    Dim strAdj As String
    Dim strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"

    ''' <summary>
    ''' VB array bounds are upper limits, so each of these nine arrays has 51 slots numbered 0 to
    ''' 50. The Button and String slots all start as Nothing, not as empty strings.
    ''' </summary>
    Dim intB1(50) As Button
    Dim intB2(50) As Button
    Dim intB3(50) As Button
    Dim strIo1(50) As String
    Dim strIo2(50) As String
    Dim strIo3(50) As String
    Dim strTo1(50) As String
    Dim strTo2(50) As String
    Dim strTo3(50) As String
    Dim intBtn As Integer
    Dim intI As Integer
    Dim intPan As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim bolExisteBtn As Boolean
    Dim strAdjBtn As String
    Dim strImgX As String
    Dim strColx As String
    Dim strPdf As String
    Dim strPF As String
    ''' <summary>
    ''' Despite the str prefix, this holds a Color and starts as Color.Empty.
    ''' </summary>
    Dim strColor As System.Drawing.Color
    Dim strDirPdv As String = "\Sistemas KALVORA\Punto de Venta\Imagenes\"
    Dim proProc As New Process
    Dim strPsw As String
    Dim strLinea As String

    ''' <summary>
    ''' Declared with no type, so it is an Object and starts as Nothing.
    ''' </summary>
    Dim Respuesta
    Dim intMax As Integer
    Dim intJ As Integer
    Dim intK As Integer
    Dim intBasTab As Integer
    Dim intBasBtn As Integer
    Dim intBasExhTxt As Integer
    Dim intBasLet As Integer
    Dim intBasTamLet As Integer
    Dim intBasNorNeg As Integer
    Dim strBasTxt As String
    Dim strBasImg As String

    ''' <summary>
    ''' The field initializers above run before this body, so the connections, arrays and path
    ''' already exist when InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
