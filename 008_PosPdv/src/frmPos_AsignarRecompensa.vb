' Declares the designer-generated half of a Windows Forms dialog. It holds the on-screen keyboard
' and data-entry controls, the SQL Server connection, command, adapter and reader objects, and the
' form-level state fields that the form's handlers share. The constructor runs InitializeComponent
' to create and lay out the controls, and Dispose releases the designer's component container when
' the form is closed. Every field lives for the life of the form instance, so a value left by one
' operation stays visible to the next until it is reassigned.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_AsignarRecompensa
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Form disposal run even if releasing the component
        ' container throws, so the window handle and child controls are still torn down.
        Try
            ' The container is released only on an explicit Dispose (disposing True). When called
            ' from finalization, other managed objects may already be gone, so only the base class
            ' runs. The container is Nothing when no designer component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passes the same flag on so the base Form applies the same explicit-versus-finalizer
            ' rule to its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so event handlers can attach with Handles clauses. Each field is Nothing
    ''' until InitializeComponent creates the control.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnP As System.Windows.Forms.Button
    Friend WithEvents btnE As System.Windows.Forms.Button
    Friend WithEvents btnW As System.Windows.Forms.Button
    Friend WithEvents btnQ As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnR As System.Windows.Forms.Button
    Friend WithEvents btnO As System.Windows.Forms.Button
    Friend WithEvents btnI As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnH As System.Windows.Forms.Button
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents btnF As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnJ As System.Windows.Forms.Button
    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents btnV As System.Windows.Forms.Button
    Friend WithEvents btnBarra As System.Windows.Forms.Button
    Friend WithEvents btnNN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btnPunto As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnAro As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCveTar As System.Windows.Forms.TextBox
    Friend WithEvents btnCanc As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumCert As System.Windows.Forms.Label
    Friend WithEvents btnMail As System.Windows.Forms.Button
    Friend WithEvents btnNom As System.Windows.Forms.Button
    Friend WithEvents btnAct As System.Windows.Forms.Button
    Friend WithEvents lblSaldo As System.Windows.Forms.Label
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents btnTel As System.Windows.Forms.Button
    Friend WithEvents btnImp As System.Windows.Forms.Button
    Friend WithEvents lblTit As System.Windows.Forms.Label
    Friend WithEvents cmbWebColor As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

#Region " Declaracion de Variables "

    ''' <summary>
    ''' Seven separate connections are created along with the form, but they are neither opened nor
    ''' given a connection string here. Each must be configured and opened before any command that
    ''' uses it runs.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDImp As New SqlConnection
    Dim cnnBDCli As New SqlConnection
    Dim cnnBDVip As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim cnnBDBas As New SqlConnection
    ''' <summary>
    ''' Query objects for the Bas group, kept as fields and reused across queries rather than
    ''' created per query. The reader field is not instantiated and stays Nothing until a value is
    ''' assigned to it.
    ''' </summary>
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim strPdv As String

    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As New DataSet
    Dim davCli As New DataView
    Dim datCli As New DataTable
    Dim strCli As String

    Dim dapImp As New SqlDataAdapter
    Dim cmdImp As New SqlCommand
    Dim darImp As SqlDataReader
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable
    Dim strImp As String

    Dim dapVip As New SqlDataAdapter
    Dim dasVip As New DataSet
    Dim darVip As SqlDataReader
    Dim cmdVip As New SqlCommand
    Dim strVip As String
    Dim davVip As New DataView
    Dim datVip As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Both start at zero, as Decimal fields do, until the form's code sets them.
    ''' </summary>
    Private decCan, decImp As Decimal 'Cantidad de Código, Cantidad de Impresiones
    Private intSel As Integer
    Private intI As Integer
    Private intTam As Integer

    ''' <summary>
    ''' VB array bounds are upper indices, so these hold 29 and 12 Button references (0 to 28 and 0
    ''' to 11). Despite the int prefix they store buttons, and every slot is Nothing until filled.
    ''' </summary>
    Private intBtnLet(28), intBtnNum(11) As Button

    Private strCve As String 'Código del Cliente VIP
    Private strNom As String 'Nombre del Cliente VIP
    Private strDom As String 'Domicilio del Cliente VIP
    Private strCol As String 'Colonia del Cliente VIP
    Private strCiu As String 'Ciudad del Cliente VIP
    Private strEdo As String 'Estado del Cliente VIP
    Private strCp As String 'Codigo Postal del Cliente VIP
    Private strTel As String 'Telefono
    Private strCel As String
    Private strEma As String 'Email
    ''' <summary>
    ''' Three parallel four-slot arrays (indices 0 to 3) holding a string, a TextBox and a Button
    ''' per position. Keeping them aligned by index lets one index reach all three.
    ''' </summary>
    Private strTxt(3) As String
    Private txtTxt(3) As TextBox
    Private btnSel(3) As Button
    Private strLin1, strLin2, strLin3, strLin4 As String
    Private strFechaG As String
    Private strMsg As String

    ''' <summary>
    ''' Starts True so code can tell the form has not finished loading. It stays True until
    ''' something sets it to False.
    ''' </summary>
    Private Bload As Boolean = True 'Detecta que el formulario no esta cargado
    Private bolExiste As Boolean 'Define si el Cliente VIP Exite
    Private bolCamSeg As Boolean 'Detecta si el Cliente VIP pidio que se mande el ticket a un segundo correo
    Private bolTip As Boolean 'Detecta si las recompensas se entregan en promociones o normal
    Private bolExisteVip As Boolean
    Private bolInter As Boolean 'Detecta que la comunicacion se hace atraves de Internet
    Private bolSsl As Boolean 'Detecta que se envio el correo atraves de los servidores GMail
    Private bolEmail As Boolean 'Detecta si tiene opcion de que se envie al correo electronico el ticket generado

    Private strNomSeg As String
    Private strDomSeg As String
    Private strColSeg As String
    Private strCiuSeg As String
    Private strCpSeg As String
    Private strTelSeg As String
    Private strCelSeg As String
    Private strEmaSeg As String
    Private strVecSeg As String
    Private strInfoSeg As String
    Private strSuma As String
    Private strEmail As String 'Email
    Private strCodBar As String
    Private strNomVip As String

    ''' <summary>
    ''' A second set of four lines, parallel to strLin1 through strLin4 above, each Nothing until
    ''' assigned.
    ''' </summary>
    Private strLin1Seg, strLin2Seg, strLin3Seg, strLin4Seg As String

    Private strAdj As String
    Private strImg As String
    Private strCveTar As String
    Private strBanda As String
    Private strNumTarj As String
    Private strNip As String
    Private strCven As String
    Private intDig As Integer
    Private intSup As Integer 'Puntero del Arreglo Superior
    Private intSum As Integer 'Puntero de la suma del arreglos
    Private intK As Integer 'Puntero del arreglo del Segundo Correo
    Private intPc As Integer 'Se incrementa cuando se trabaja con los 5 puntos al dolar
    Private intSsl As Integer 'Puntero que acumula el pedido anterior y el pedido actual
    Private decSalPunt As Decimal
    Private datFec As Date
    '***** Variables Prueba Teclado *****
    Private intB7(5), intB3(13) As Button
    Private btn(31) As Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private intSta As Integer
    Private strTxt7 As String
    Private strImgX As String
    Private strTxtT As String
    ''' <summary>
    ''' Holds a Color value despite the str prefix. Because Color is a structure, it defaults to
    ''' Color.Empty rather than Nothing.
    ''' </summary>
    Private strColor As Color
    ''' <summary>
    ''' This initializer runs when the instance is created, before the constructor body calls
    ''' InitializeComponent, so the value is already 31 when any control event first fires.
    ''' </summary>
    Private intMaxRep As Integer = 31 'Maximo de recompensans en el Ticket

#End Region

    ''' <summary>
    ''' InitializeComponent must stay the first call, because it creates every WithEvents control
    ''' declared above. Code placed before it would find those fields still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
